''' <summary>
''' Scot EID Weighings. The BES weighings notified to ScotEID (CreateBESWeighing).
''' </summary>
Public Class frmScotEIDWeighings
    Inherits frmNotify

    Public Sub New()
        MyBase.New("BES Weighings", "Weighings", "CreateBESWeighing")
    End Sub

End Class
