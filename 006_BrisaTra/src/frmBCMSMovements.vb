''' <summary>
''' BCMS Movements. The movements sent to BCMS as a return.
''' </summary>
Public Class frmBCMSMovements
    Inherits frmNotify

    Public Sub New()
        MyBase.New("BCMS Movements", "Movements", "")
    End Sub

End Class
