''' <summary>
''' Scot EID Movements. The menu sets LiveFlag before it opens: "A" allocates the live cattle to their holdings
''' (CreateSMCattleAllocations), "M" notifies the movements to ScotMoves (CreateSMCattleMovements), "" to ScotMoves+
''' (CreateSMECattleMovements).
''' </summary>
Public Class frmScotEIDMovements
    Inherits frmNotify

    Public Sub New()
        MyBase.New(If(LiveFlag = "A", "ScotMoves Allocate Cattle", If(LiveFlag = "M", "ScotMoves Movements", "ScotMoves+ Movements")),
                   If(LiveFlag = "A", "Allocations", "Movements"),
                   If(LiveFlag = "A", "CreateSMCattleAllocations", If(LiveFlag = "M", "CreateSMCattleMovements", "CreateSMECattleMovements")))
    End Sub

End Class
