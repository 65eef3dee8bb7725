''' <summary>
''' Scot EID Movements.
''' </summary>
Public Class frmScotEIDMovements
    Inherits System.Windows.Forms.Form

End Class
