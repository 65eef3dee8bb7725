''' <summary>
''' Graphics Q Graph.
''' </summary>
Public Class frmGraphicsQGraph
    Inherits System.Windows.Forms.Form

End Class
