''' <summary>
''' Weaning.
''' </summary>
Public Class frmWeaning
    Inherits System.Windows.Forms.Form

End Class
