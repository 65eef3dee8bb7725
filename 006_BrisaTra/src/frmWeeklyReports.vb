''' <summary>
''' Weekly Reports.
''' </summary>
Public Class frmWeeklyReports
    Inherits System.Windows.Forms.Form

End Class
