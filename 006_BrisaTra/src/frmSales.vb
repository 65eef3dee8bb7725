''' <summary>
''' Sales.
''' </summary>
Public Class frmSales
    Inherits System.Windows.Forms.Form

End Class
