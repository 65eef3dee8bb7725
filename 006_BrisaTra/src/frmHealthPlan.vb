''' <summary>
''' Health Plan.
''' </summary>
Public Class frmHealthPlan
    Inherits System.Windows.Forms.Form

End Class
