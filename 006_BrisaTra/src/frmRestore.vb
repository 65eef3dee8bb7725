''' <summary>
''' Restore.
''' </summary>
Public Class frmRestore
    Inherits System.Windows.Forms.Form

End Class
