''' <summary>
''' Mobile Download.
''' </summary>
Public Class frmMobileDownload
    Inherits System.Windows.Forms.Form

End Class
