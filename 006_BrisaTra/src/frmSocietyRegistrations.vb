''' <summary>
''' Society Registrations.
''' </summary>
Public Class frmSocietyRegistrations
    Inherits System.Windows.Forms.Form

End Class
