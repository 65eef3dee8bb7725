''' <summary>
''' Import from DAIRYdata.
''' </summary>
Public Class frmDAIRYImport
    Inherits System.Windows.Forms.Form

End Class
