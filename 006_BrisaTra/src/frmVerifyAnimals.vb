''' <summary>
''' Verify Animals.
''' </summary>
Public Class frmVerifyAnimals
    Inherits System.Windows.Forms.Form

End Class
