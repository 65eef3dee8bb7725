''' <summary>
''' Scot EID Disposals. The BES disposals: the animals that have left, notified to ScotEID (CreateBESDisposal).
''' </summary>
Public Class frmScotEIDDisposals
    Inherits frmNotify

    Public Sub New()
        MyBase.New("BES Disposals", "Disposals", "CreateBESDisposal")
    End Sub

End Class
