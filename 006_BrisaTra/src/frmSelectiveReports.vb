''' <summary>
''' Selective Reports.
''' </summary>
Public Class frmSelectiveReports
    Inherits System.Windows.Forms.Form

End Class
