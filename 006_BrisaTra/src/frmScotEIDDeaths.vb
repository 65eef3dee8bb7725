''' <summary>
''' Scot EID Deaths.
''' </summary>
Public Class frmScotEIDDeaths
    Inherits System.Windows.Forms.Form

End Class
