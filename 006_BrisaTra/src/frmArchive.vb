''' <summary>
''' Archive.
''' </summary>
Public Class frmArchive
    Inherits System.Windows.Forms.Form

End Class
