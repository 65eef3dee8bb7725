''' <summary>
''' Milk Recording.
''' </summary>
Public Class frmMilkRecording
    Inherits System.Windows.Forms.Form

End Class
