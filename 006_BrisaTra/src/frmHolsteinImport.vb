''' <summary>
''' Holstein Import.
''' </summary>
Public Class frmHolsteinImport
    Inherits System.Windows.Forms.Form

End Class
