''' <summary>
''' Copy Data.
''' </summary>
Public Class frmCopyData
    Inherits System.Windows.Forms.Form

End Class
