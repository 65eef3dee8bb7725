''' <summary>
''' Graphics Milk Yields Quota.
''' </summary>
Public Class frmGraphicsMilkYieldsQuota
    Inherits System.Windows.Forms.Form

End Class
