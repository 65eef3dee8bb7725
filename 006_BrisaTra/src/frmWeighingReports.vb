''' <summary>
''' Weighing Reports.
''' </summary>
Public Class frmWeighingReports
    Inherits System.Windows.Forms.Form

End Class
