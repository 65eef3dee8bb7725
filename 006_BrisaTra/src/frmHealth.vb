''' <summary>
''' Health.
''' </summary>
Public Class frmHealth
    Inherits System.Windows.Forms.Form

End Class
