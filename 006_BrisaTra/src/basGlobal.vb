''' <summary>
''' Code numbers the mobile-app sync writes into the CattleSync tables (basTPOImpExp.8).
''' </summary>
Public Module basGlobal

    ''' <summary>RelatedInfo.DataTypeId: the dbo.DataTypes numbers.</summary>
    Public Enum TipoDatoTiv As Short
        InfString = 0
        InfBool = 1
        InfData = 2
        InfInteroSenzaSegno = 3
        InfDecimal = 4
        InfDouble = 5
        InfGuid = 6
        InfShort = 7
    End Enum

    Public Enum TipoCampoInfoAgg As Short
        InfData = TipoDatoTiv.InfData
        InfInteroSenzaSegno = TipoDatoTiv.InfInteroSenzaSegno
        InfDouble = TipoDatoTiv.InfDouble
    End Enum

    ''' <summary>Event.EventKindId: the numbers import_EventKinds writes.</summary>
    Public Enum EventKinds As Short
        Parturition = 12
        SanitaryEvent = 18
    End Enum

    ''' <summary>DataUnit.DataKindId: the dbo.DataKinds numbers import_DataKinds writes; the kinds
    ''' it has no row for follow on after them.</summary>
    Public Enum DataKindsTiv As Short
        Weight = 4
        Milk = 5
        Temperature = 9
        Height = 16
        StockMovement = 17
        ControlWeighing = 18
        ControlSamplingMilk = 19
        ThirdOut = 20
        ThirdIn = 21
        Meat = 22
    End Enum

    Public Enum SeverityLevels As Short
        Lieve = 1
    End Enum

End Module
