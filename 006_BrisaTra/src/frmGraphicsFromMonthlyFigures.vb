''' <summary>
''' Graphics From Monthly Figures.
''' </summary>
Public Class frmGraphicsFromMonthlyFigures
    Inherits System.Windows.Forms.Form

End Class
