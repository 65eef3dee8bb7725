''' <summary>
''' Castration.
''' </summary>
Public Class frmCastration
    Inherits System.Windows.Forms.Form

End Class
