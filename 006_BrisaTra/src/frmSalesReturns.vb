''' <summary>
''' Sales Returns.
''' </summary>
Public Class frmSalesReturns
    Inherits System.Windows.Forms.Form

End Class
