' Holds one list of records per entity kind, and the class is split across two partial
' declarations. The other declaration adds three strings, a BreedingSpecies value and a Concepts
' list. Every list here is created empty when an instance is built, so a new instance can be
' filled by calling Add on any property without first assigning a list. The constructor takes no
' arguments and needs none, since the property initializers do all the setup.
Partial Public Class dumpDetail
    ''' <summary>
    ''' The body is empty because the As New initializers on the properties run as part of
    ''' construction, after the implicit base call and before this body, so every list already
    ''' exists here.
    ''' </summary>
    Public Sub New()

    End Sub

#Region "Properties"
    ''' <summary>
    ''' Each As New auto-property creates its own list per instance, but the setter still allows
    ''' swapping in another list or Nothing, so a reference read earlier can stop matching the
    ''' property.
    ''' </summary>
    Public Property AdministrationWays As New List(Of AdministrationWay)
    Public Property AnimalManualGroups As New List(Of AnimalManualGroup)
    Public Property AnimalMilkControls As New List(Of AnimalMilkControl)

#Region "Animal - start"

    ''' <summary>
    ''' Animals, Events and Births sit in one #Region only for editor grouping; regions do not
    ''' affect compilation or the order in which the lists are created.
    ''' </summary>
    Public Property Animals As New List(Of Animal)

    ''' <summary>
    ''' Event is a Visual Basic keyword, so the element type name is bracketed to be usable as an
    ''' identifier.
    ''' </summary>
    Public Property Events As New List(Of [Event])

    Public Property Births As New List(Of Birth)

#End Region

    Public Property BoundaryValues As New List(Of BoundaryValue)
    Public Property Breeds As New List(Of Breed)
    Public Property Coats As New List(Of Coat)
    Public Property ControlBoundaries As New List(Of ControlBoundary)
    Public Property CustomCategories As New List(Of CustomCategory)
    Public Property DataKinds As New List(Of DataKind)
    ''' <summary>
    ''' The element type here is tpoDataType, unlike most lists, whose element type is the singular
    ''' of the property name.
    ''' </summary>
    Public Property DataTypes As New List(Of tpoDataType)
    Public Property DataUnits As New List(Of DataUnit)
    Public Property Diagnoses As New List(Of Diagnose)
    Public Property DiagnosisKinds As New List(Of DiagnosisKind)
    Public Property EarringKinds As New List(Of EarringKind)
    Public Property EarringLosses As New List(Of EarringLoss)
    Public Property EarringSides As New List(Of EarringSide)
    Public Property EarringStocks As New List(Of EarringStock)
    Public Property EventKinds As New List(Of EventKind)
    Public Property HealthEvents As New List(Of HealthEvent)
    Public Property HealthFamilies As New List(Of HealthFamily)
    Public Property HealthPrescriptions As New List(Of HealthPrescription)
    Public Property Healths As New List(Of Health)
    Public Property InBreedings As New List(Of InBreeding)
    Public Property Inseminations As New List(Of Insemination)
    Public Property Invoices As New List(Of Invoice)
    Public Property Losses As New List(Of Loss)
    Public Property ManualGroups As New List(Of ManualGroup)
    Public Property MatingSchemes As New List(Of MatingScheme)
    Public Property MatingSchemeAnimals As New List(Of MatingSchemeAnimal)
    Public Property MedicineCategories As New List(Of MedicineCategory)
    Public Property Medicines As New List(Of Medicine)
    Public Property MilkControls As New List(Of MilkControl)
    Public Property Movements As New List(Of Movement)

#Region "Name - start"

    Public Property Names As New List(Of Name)
    Public Property NameSettings As New List(Of NameSetting)
    Public Property NationalNumberSettings As New List(Of NationalNumberSetting)

#End Region

    Public Property Notes As New List(Of Note)
    Public Property Oestruses As New List(Of Oestruse)
    Public Property Ordinances As New List(Of Ordinance)
    Public Property OrdinancePackagingLots As New List(Of OrdinancePackagingLot)
    Public Property Packagings As New List(Of Packaging)
    Public Property PackagingLots As New List(Of PackagingLot)
    Public Property Parturitions As New List(Of Parturition)

#Region "Places - start"
    Public Property PlacesHistories As New List(Of PlacesHistory)

    Public Property Places As New List(Of Place)

#End Region

    Public Property PrescriptionEventKinds As New List(Of PrescriptionEventKind)
    Public Property Prescriptions As New List(Of Prescription)
    Public Property ProbableFathers As New List(Of ProbableFather)
    Public Property RelatedInfos As New List(Of RelatedInfo)
    Public Property Remanences As New List(Of Remanence)
    Public Property RemarksFamilies As New List(Of RemarksFamily)
    Public Property RemarkKinds As New List(Of RemarkKind)
    Public Property Remarks As New List(Of Remark)
    Public Property ReplacementCauses As New List(Of ReplacementCause)
    Public Property Sales As New List(Of Sale)
    Public Property Settings As New List(Of Setting)

#Region "SynchroReport - start"

    Public Property SynchroReportDetails As New List(Of SynchroReportDetail)

    Public Property SynchroReports As New List(Of SynchroReport)

#End Region
    Public Property Thirds As New List(Of Third)
    Public Property ThirdFunctions As New List(Of ThirdFunction)
    Public Property Treatments As New List(Of Treatment)
    Public Property UnitKinds As New List(Of UnitKind)
    Public Property Units As New List(Of Unit)
    Public Property UserRights As New List(Of UserRight)
    Public Property Weighings As New List(Of Weighing)
    Public Property WorkFunctions As New List(Of WorkFunction)
    Public Property Workshops As New List(Of WorkShop)
#End Region

End Class
