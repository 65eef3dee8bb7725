''' <summary>
''' Statutory Reports.
''' </summary>
Public Class frmStatutoryReports
    Inherits System.Windows.Forms.Form

End Class
