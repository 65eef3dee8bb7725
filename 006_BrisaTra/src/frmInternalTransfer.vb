''' <summary>
''' Internal Transfer.
''' </summary>
Public Class frmInternalTransfer
    Inherits System.Windows.Forms.Form

End Class
