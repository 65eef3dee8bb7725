''' <summary>
''' Deaths.
''' </summary>
Public Class frmDeaths
    Inherits System.Windows.Forms.Form

End Class
