''' <summary>
''' Other Sales Returns.
''' </summary>
Public Class frmOtherSalesReturns
    Inherits System.Windows.Forms.Form

End Class
