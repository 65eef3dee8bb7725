''' <summary>
''' Cows In Milk.
''' </summary>
Public Class frmCowsInMilk
    Inherits System.Windows.Forms.Form

End Class
