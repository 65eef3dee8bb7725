''' <summary>
''' Milk Quota.
''' </summary>
Public Class frmMilkQuota
    Inherits System.Windows.Forms.Form

End Class
