''' <summary>
''' Feed Plan.
''' </summary>
Public Class frmFeedPlan
    Inherits System.Windows.Forms.Form

End Class
