''' <summary>
''' Feed Reports.
''' </summary>
Public Class frmFeedReports
    Inherits System.Windows.Forms.Form

End Class
