''' <summary>
''' Reader Upload.
''' </summary>
Public Class frmReaderUpload
    Inherits System.Windows.Forms.Form

End Class
