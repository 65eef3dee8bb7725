''' <summary>
''' Graphics Lactation Curves.
''' </summary>
Public Class frmGraphicsLactationCurves
    Inherits System.Windows.Forms.Form

End Class
