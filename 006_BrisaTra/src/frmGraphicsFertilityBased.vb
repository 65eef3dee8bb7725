''' <summary>
''' Graphics Fertility Based.
''' </summary>
Public Class frmGraphicsFertilityBased
    Inherits System.Windows.Forms.Form

End Class
