''' <summary>
''' BCMS Registrations. The calves' births registered with BCMS as a return.
''' </summary>
Public Class frmBCMSRegistrations
    Inherits frmNotify

    Public Sub New()
        MyBase.New("BCMS Registrations", "Registrations", "")
    End Sub

End Class
