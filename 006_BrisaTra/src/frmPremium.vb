''' <summary>
''' Premium.
''' </summary>
Public Class frmPremium
    Inherits System.Windows.Forms.Form

End Class
