''' <summary>
''' Reader Download.
''' </summary>
Public Class frmReaderDownload
    Inherits System.Windows.Forms.Form

End Class
