''' <summary>
''' Cow Reports.
''' </summary>
Public Class frmCowReports
    Inherits System.Windows.Forms.Form

End Class
