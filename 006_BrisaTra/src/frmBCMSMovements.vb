''' <summary>
''' BCMS Movements.
''' </summary>
Public Class frmBCMSMovements
    Inherits System.Windows.Forms.Form

End Class
