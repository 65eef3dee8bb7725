''' <summary>
''' Re Tagging.
''' </summary>
Public Class frmReTagging
    Inherits System.Windows.Forms.Form

End Class
