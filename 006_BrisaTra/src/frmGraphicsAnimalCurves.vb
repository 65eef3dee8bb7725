''' <summary>
''' Graphics Animal Curves.
''' </summary>
Public Class frmGraphicsAnimalCurves
    Inherits System.Windows.Forms.Form

End Class
