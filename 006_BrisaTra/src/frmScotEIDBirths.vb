''' <summary>
''' Scot EID Births.
''' </summary>
Public Class frmScotEIDBirths
    Inherits System.Windows.Forms.Form

End Class
