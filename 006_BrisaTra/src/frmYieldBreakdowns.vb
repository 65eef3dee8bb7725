''' <summary>
''' Yield Breakdowns.
''' </summary>
Public Class frmYieldBreakdowns
    Inherits System.Windows.Forms.Form

End Class
