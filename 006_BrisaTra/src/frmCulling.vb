''' <summary>
''' Culling.
''' </summary>
Public Class frmCulling
    Inherits System.Windows.Forms.Form

End Class
