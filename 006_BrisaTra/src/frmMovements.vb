''' <summary>
''' Movements.
''' </summary>
Public Class frmMovements
    Inherits System.Windows.Forms.Form

End Class
