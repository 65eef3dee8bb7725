''' <summary>
''' Scot EID Disposals.
''' </summary>
Public Class frmScotEIDDisposals
    Inherits System.Windows.Forms.Form

End Class
