''' <summary>
''' Predictions Against Actuals.
''' </summary>
Public Class frmPredictionsAgainstActuals
    Inherits System.Windows.Forms.Form

End Class
