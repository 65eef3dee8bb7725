''' <summary>
''' Scot EID Weighings.
''' </summary>
Public Class frmScotEIDWeighings
    Inherits System.Windows.Forms.Form

End Class
