''' <summary>
''' Startup Checks.
''' </summary>
Public Class frmStartupChecks
    Inherits System.Windows.Forms.Form

End Class
