''' <summary>
''' Oestrus.
''' </summary>
Public Class frmOestrus
    Inherits System.Windows.Forms.Form

End Class
