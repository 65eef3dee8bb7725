''' <summary>
''' BCMS Registrations.
''' </summary>
Public Class frmBCMSRegistrations
    Inherits System.Windows.Forms.Form

End Class
