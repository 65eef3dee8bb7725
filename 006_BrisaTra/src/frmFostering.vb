''' <summary>
''' Fostering.
''' </summary>
Public Class frmFostering
    Inherits System.Windows.Forms.Form

End Class
