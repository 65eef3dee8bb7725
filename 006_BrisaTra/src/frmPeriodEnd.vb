''' <summary>
''' Period End.
''' </summary>
Public Class frmPeriodEnd
    Inherits System.Windows.Forms.Form

End Class
