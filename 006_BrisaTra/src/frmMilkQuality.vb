''' <summary>
''' Milk Quality.
''' </summary>
Public Class frmMilkQuality
    Inherits System.Windows.Forms.Form

End Class
