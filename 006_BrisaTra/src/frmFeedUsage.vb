''' <summary>
''' Feed Usage.
''' </summary>
Public Class frmFeedUsage
    Inherits System.Windows.Forms.Form

End Class
