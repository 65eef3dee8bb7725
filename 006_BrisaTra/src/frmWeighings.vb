''' <summary>
''' Weighings.
''' </summary>
Public Class frmWeighings
    Inherits System.Windows.Forms.Form

End Class
