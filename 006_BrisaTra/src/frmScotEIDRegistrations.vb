''' <summary>
''' Scot EID Registrations. The calves' births registered with ScotMoves+ (CreateSMECattleRegistrations).
''' </summary>
Public Class frmScotEIDRegistrations
    Inherits frmNotify

    Public Sub New()
        MyBase.New("ScotMoves+ Registrations", "Registrations", "CreateSMECattleRegistrations")
    End Sub

End Class
