''' <summary>
''' Anidata Export.
''' </summary>
Public Class frmAnidataExport
    Inherits System.Windows.Forms.Form

End Class
