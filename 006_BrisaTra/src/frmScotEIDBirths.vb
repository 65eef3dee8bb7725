''' <summary>
''' Scot EID Births. The BES births: the calvings notified to ScotEID (CreateBESCalving), the dam and her calves.
''' </summary>
Public Class frmScotEIDBirths
    Inherits frmNotify

    Public Sub New()
        MyBase.New("BES Births", "Calvings", "CreateBESCalving")
    End Sub

End Class
