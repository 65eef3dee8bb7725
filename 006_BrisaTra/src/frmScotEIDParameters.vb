''' <summary>
''' Scot EID Parameters.
''' </summary>
Public Class frmScotEIDParameters
    Inherits System.Windows.Forms.Form

End Class
