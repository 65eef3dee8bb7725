''' <summary>
''' Health Reports.
''' </summary>
Public Class frmHealthReports
    Inherits System.Windows.Forms.Form

End Class
