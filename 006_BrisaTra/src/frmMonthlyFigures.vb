''' <summary>
''' Monthly Figures.
''' </summary>
Public Class frmMonthlyFigures
    Inherits System.Windows.Forms.Form

End Class
