''' <summary>
''' BCMS Import.
''' </summary>
Public Class frmBCMSImport
    Inherits System.Windows.Forms.Form

End Class
