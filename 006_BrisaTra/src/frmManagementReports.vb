''' <summary>
''' Management Reports.
''' </summary>
Public Class frmManagementReports
    Inherits System.Windows.Forms.Form

End Class
