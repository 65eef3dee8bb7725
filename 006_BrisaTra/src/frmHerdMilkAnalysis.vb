''' <summary>
''' Herd Milk Analysis.
''' </summary>
Public Class frmHerdMilkAnalysis
    Inherits System.Windows.Forms.Form

End Class
