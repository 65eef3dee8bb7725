''' <summary>
''' Download Update.
''' </summary>
Public Class frmDownloadUpdate
    Inherits System.Windows.Forms.Form

End Class
