''' <summary>
''' Milk Yields.
''' </summary>
Public Class frmMilkYields
    Inherits System.Windows.Forms.Form

End Class
