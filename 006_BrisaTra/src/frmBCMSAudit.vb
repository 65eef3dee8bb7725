''' <summary>
''' BCMS Audit.
''' </summary>
Public Class frmBCMSAudit
    Inherits System.Windows.Forms.Form

End Class
