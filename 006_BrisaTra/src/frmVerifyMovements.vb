''' <summary>
''' Verify Movements.
''' </summary>
Public Class frmVerifyMovements
    Inherits System.Windows.Forms.Form

End Class
