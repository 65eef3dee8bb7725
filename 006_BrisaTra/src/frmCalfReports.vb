''' <summary>
''' Calf Reports.
''' </summary>
Public Class frmCalfReports
    Inherits System.Windows.Forms.Form

End Class
