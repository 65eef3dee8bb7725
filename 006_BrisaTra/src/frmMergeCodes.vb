''' <summary>
''' Merge Codes.
''' </summary>
Public Class frmMergeCodes
    Inherits System.Windows.Forms.Form

End Class
