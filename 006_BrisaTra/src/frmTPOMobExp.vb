''' <summary>
''' TPO Mob Exp.
''' </summary>
Public Class frmTPOMobExp
    Inherits System.Windows.Forms.Form

End Class
