''' <summary>
''' Bull Reports.
''' </summary>
Public Class frmBullReports
    Inherits System.Windows.Forms.Form

End Class
