''' <summary>
''' BCMS Deaths. The deaths sent to BCMS as a return.
''' </summary>
Public Class frmBCMSDeaths
    Inherits frmNotify

    Public Sub New()
        MyBase.New("BCMS Deaths", "Deaths", "")
    End Sub

End Class
