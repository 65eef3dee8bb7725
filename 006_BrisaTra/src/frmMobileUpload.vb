''' <summary>
''' Mobile Upload.
''' </summary>
Public Class frmMobileUpload
    Inherits System.Windows.Forms.Form

End Class
