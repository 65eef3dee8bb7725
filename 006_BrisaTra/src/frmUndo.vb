''' <summary>
''' Undo.
''' </summary>
Public Class frmUndo
    Inherits System.Windows.Forms.Form

End Class
