''' <summary>
''' Scot EID Registrations.
''' </summary>
Public Class frmScotEIDRegistrations
    Inherits System.Windows.Forms.Form

End Class
