''' <summary>
''' Scot EID Audit2021.
''' </summary>
Public Class frmScotEIDAudit2021
    Inherits System.Windows.Forms.Form

End Class
