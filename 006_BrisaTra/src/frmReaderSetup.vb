''' <summary>
''' Reader Setup.
''' </summary>
Public Class frmReaderSetup
    Inherits System.Windows.Forms.Form

End Class
