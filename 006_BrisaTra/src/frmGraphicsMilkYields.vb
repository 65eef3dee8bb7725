''' <summary>
''' Graphics Milk Yields.
''' </summary>
Public Class frmGraphicsMilkYields
    Inherits System.Windows.Forms.Form

End Class
