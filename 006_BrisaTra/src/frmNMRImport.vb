''' <summary>
''' NMR Import.
''' </summary>
Public Class frmNMRImport
    Inherits System.Windows.Forms.Form

End Class
