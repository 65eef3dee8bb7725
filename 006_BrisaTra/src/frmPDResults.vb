''' <summary>
''' PD Results.
''' </summary>
Public Class frmPDResults
    Inherits System.Windows.Forms.Form

End Class
