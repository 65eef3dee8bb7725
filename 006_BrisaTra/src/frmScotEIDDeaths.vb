''' <summary>
''' Scot EID Deaths. The deaths notified to ScotMoves+ (CreateSMECattleDeaths).
''' </summary>
Public Class frmScotEIDDeaths
    Inherits frmNotify

    Public Sub New()
        MyBase.New("ScotMoves+ Deaths", "Deaths", "CreateSMECattleDeaths")
    End Sub

End Class
