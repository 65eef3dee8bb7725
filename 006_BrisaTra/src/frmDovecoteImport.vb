''' <summary>
''' Dovecote Import.
''' </summary>
Public Class frmDovecoteImport
    Inherits System.Windows.Forms.Form

End Class
