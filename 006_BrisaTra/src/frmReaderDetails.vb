''' <summary>
''' Reader Details.
''' </summary>
Public Class frmReaderDetails
    Inherits System.Windows.Forms.Form

End Class
