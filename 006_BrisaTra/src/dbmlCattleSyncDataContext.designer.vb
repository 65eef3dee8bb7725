
<System.Data.Linq.Mapping.DatabaseAttribute(Name:="CattleSync")>  _
Partial Public Class dbmlCattleSyncDataContext
	Inherits System.Data.Linq.DataContext
	
	Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New System.Data.Linq.Mapping.AttributeMappingSource
	
   #Region "Metodos de extensibilidad"
   Partial Private Sub OnCreated()
   End Sub
   #End Region
	
	Public Sub New()
		MyBase.New(Global.BrisaTra.My.MySettings.Default.CattleSyncConnectionString, mappingSource)
		OnCreated
	End Sub
	
   Public Sub New(ByVal connection As String)
       MyBase.New(connection, mappingSource)
       OnCreated
   End Sub
	
   Public Sub New(ByVal connection As System.Data.IDbConnection)
       MyBase.New(connection, mappingSource)
       OnCreated
   End Sub
	
   Public Sub New(ByVal connection As String, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
       MyBase.New(connection, mappingSource)
       OnCreated
   End Sub
	
   Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
       MyBase.New(connection, mappingSource)
       OnCreated
   End Sub
	
   Public ReadOnly Property BreedingSpecies() As System.Data.Linq.Table(Of BreedingSpecies)
       Get
           Return Me.GetTable(Of BreedingSpecies)
       End Get
   End Property
	
   Public ReadOnly Property Breeds() As System.Data.Linq.Table(Of Breed)
       Get
           Return Me.GetTable(Of Breed)
       End Get
   End Property
	
   Public ReadOnly Property Places() As System.Data.Linq.Table(Of Place)
       Get
           Return Me.GetTable(Of Place)
       End Get
   End Property
	
   Public ReadOnly Property ManualGroups() As System.Data.Linq.Table(Of ManualGroup)
       Get
           Return Me.GetTable(Of ManualGroup)
       End Get
   End Property
	
   Public ReadOnly Property Thirds() As System.Data.Linq.Table(Of Third)
       Get
           Return Me.GetTable(Of Third)
       End Get
   End Property
	
   Public ReadOnly Property UserRights() As System.Data.Linq.Table(Of UserRight)
       Get
           Return Me.GetTable(Of UserRight)
       End Get
   End Property
	
   Public ReadOnly Property AdministrationWays() As System.Data.Linq.Table(Of AdministrationWay)
       Get
           Return Me.GetTable(Of AdministrationWay)
       End Get
   End Property
	
   Public ReadOnly Property Concepts() As System.Data.Linq.Table(Of Concept)
       Get
           Return Me.GetTable(Of Concept)
       End Get
   End Property
	
   Public ReadOnly Property ControlBoundaries() As System.Data.Linq.Table(Of ControlBoundary)
       Get
           Return Me.GetTable(Of ControlBoundary)
       End Get
   End Property
	
   Public ReadOnly Property CustomCategories() As System.Data.Linq.Table(Of CustomCategory)
       Get
           Return Me.GetTable(Of CustomCategory)
       End Get
   End Property
	
   Public ReadOnly Property DataKinds() As System.Data.Linq.Table(Of DataKind)
       Get
           Return Me.GetTable(Of DataKind)
       End Get
   End Property
	
   Public ReadOnly Property tpoDataTypes() As System.Data.Linq.Table(Of tpoDataType)
       Get
           Return Me.GetTable(Of tpoDataType)
       End Get
   End Property
	
   Public ReadOnly Property DiagnosisKinds() As System.Data.Linq.Table(Of DiagnosisKind)
       Get
           Return Me.GetTable(Of DiagnosisKind)
       End Get
   End Property
	
   Public ReadOnly Property EarringKinds() As System.Data.Linq.Table(Of EarringKind)
       Get
           Return Me.GetTable(Of EarringKind)
       End Get
   End Property
	
   Public ReadOnly Property EarringSides() As System.Data.Linq.Table(Of EarringSide)
       Get
           Return Me.GetTable(Of EarringSide)
       End Get
   End Property
	
   Public ReadOnly Property EventKinds() As System.Data.Linq.Table(Of EventKind)
       Get
           Return Me.GetTable(Of EventKind)
       End Get
   End Property
	
   Public ReadOnly Property HealthFamilies() As System.Data.Linq.Table(Of HealthFamily)
       Get
           Return Me.GetTable(Of HealthFamily)
       End Get
   End Property
	
   Public ReadOnly Property MedicineCategories() As System.Data.Linq.Table(Of MedicineCategory)
       Get
           Return Me.GetTable(Of MedicineCategory)
       End Get
   End Property
	
   Public ReadOnly Property NationalNumberSettings() As System.Data.Linq.Table(Of NationalNumberSetting)
       Get
           Return Me.GetTable(Of NationalNumberSetting)
       End Get
   End Property
	
   Public ReadOnly Property RemarksFamilies() As System.Data.Linq.Table(Of RemarksFamily)
       Get
           Return Me.GetTable(Of RemarksFamily)
       End Get
   End Property
	
   Public ReadOnly Property ReplacementCauses() As System.Data.Linq.Table(Of ReplacementCause)
       Get
           Return Me.GetTable(Of ReplacementCause)
       End Get
   End Property
	
   Public ReadOnly Property WorkFunctions() As System.Data.Linq.Table(Of WorkFunction)
       Get
           Return Me.GetTable(Of WorkFunction)
       End Get
   End Property
	
   Public ReadOnly Property WorkShops() As System.Data.Linq.Table(Of WorkShop)
       Get
           Return Me.GetTable(Of WorkShop)
       End Get
   End Property
	
   Public ReadOnly Property BoundaryValues() As System.Data.Linq.Table(Of BoundaryValue)
       Get
           Return Me.GetTable(Of BoundaryValue)
       End Get
   End Property
	
   Public ReadOnly Property Healths() As System.Data.Linq.Table(Of Health)
       Get
           Return Me.GetTable(Of Health)
       End Get
   End Property
	
   Public ReadOnly Property Remarks() As System.Data.Linq.Table(Of Remark)
       Get
           Return Me.GetTable(Of Remark)
       End Get
   End Property
	
   Public ReadOnly Property RemarkKinds() As System.Data.Linq.Table(Of RemarkKind)
       Get
           Return Me.GetTable(Of RemarkKind)
       End Get
   End Property
	
   Public ReadOnly Property UnitKinds() As System.Data.Linq.Table(Of UnitKind)
       Get
           Return Me.GetTable(Of UnitKind)
       End Get
   End Property
	
   Public ReadOnly Property Diagnoses() As System.Data.Linq.Table(Of Diagnose)
       Get
           Return Me.GetTable(Of Diagnose)
       End Get
   End Property
	
   Public ReadOnly Property Parturitions() As System.Data.Linq.Table(Of Parturition)
       Get
           Return Me.GetTable(Of Parturition)
       End Get
   End Property
	
   Public ReadOnly Property Medicines() As System.Data.Linq.Table(Of Medicine)
       Get
           Return Me.GetTable(Of Medicine)
       End Get
   End Property
	
   Public ReadOnly Property PlacesHistories() As System.Data.Linq.Table(Of PlacesHistory)
       Get
           Return Me.GetTable(Of PlacesHistory)
       End Get
   End Property
	
   Public ReadOnly Property RelatedInfos() As System.Data.Linq.Table(Of RelatedInfo)
       Get
           Return Me.GetTable(Of RelatedInfo)
       End Get
   End Property
	
   Public ReadOnly Property DataUnits() As System.Data.Linq.Table(Of DataUnit)
       Get
           Return Me.GetTable(Of DataUnit)
       End Get
   End Property
	
   Public ReadOnly Property HealthEvents() As System.Data.Linq.Table(Of HealthEvent)
       Get
           Return Me.GetTable(Of HealthEvent)
       End Get
   End Property
	
   Public ReadOnly Property InBreedings() As System.Data.Linq.Table(Of InBreeding)
       Get
           Return Me.GetTable(Of InBreeding)
       End Get
   End Property
	
   Public ReadOnly Property Inseminations() As System.Data.Linq.Table(Of Insemination)
       Get
           Return Me.GetTable(Of Insemination)
       End Get
   End Property
	
   Public ReadOnly Property Remanences() As System.Data.Linq.Table(Of Remanence)
       Get
           Return Me.GetTable(Of Remanence)
       End Get
   End Property
	
   Public ReadOnly Property Prescriptions() As System.Data.Linq.Table(Of Prescription)
       Get
           Return Me.GetTable(Of Prescription)
       End Get
   End Property
	
   Public ReadOnly Property PackagingLots() As System.Data.Linq.Table(Of PackagingLot)
       Get
           Return Me.GetTable(Of PackagingLot)
       End Get
   End Property
	
   Public ReadOnly Property HealthPrescriptions() As System.Data.Linq.Table(Of HealthPrescription)
       Get
           Return Me.GetTable(Of HealthPrescription)
       End Get
   End Property
	
   Public ReadOnly Property PrescriptionEventKinds() As System.Data.Linq.Table(Of PrescriptionEventKind)
       Get
           Return Me.GetTable(Of PrescriptionEventKind)
       End Get
   End Property
	
   Public ReadOnly Property Losses() As System.Data.Linq.Table(Of Loss)
       Get
           Return Me.GetTable(Of Loss)
       End Get
   End Property
	
   Public ReadOnly Property Sales() As System.Data.Linq.Table(Of Sale)
       Get
           Return Me.GetTable(Of Sale)
       End Get
   End Property
	
   Public ReadOnly Property Ordinances() As System.Data.Linq.Table(Of Ordinance)
       Get
           Return Me.GetTable(Of Ordinance)
       End Get
   End Property
	
   Public ReadOnly Property OrdinancePackagingLots() As System.Data.Linq.Table(Of OrdinancePackagingLot)
       Get
           Return Me.GetTable(Of OrdinancePackagingLot)
       End Get
   End Property
	
   Public ReadOnly Property AnimalMilkControls() As System.Data.Linq.Table(Of AnimalMilkControl)
       Get
           Return Me.GetTable(Of AnimalMilkControl)
       End Get
   End Property
	
   Public ReadOnly Property Coats() As System.Data.Linq.Table(Of Coat)
       Get
           Return Me.GetTable(Of Coat)
       End Get
   End Property
	
   Public ReadOnly Property EarringStocks() As System.Data.Linq.Table(Of EarringStock)
       Get
           Return Me.GetTable(Of EarringStock)
       End Get
   End Property
	
   Public ReadOnly Property Invoices() As System.Data.Linq.Table(Of Invoice)
       Get
           Return Me.GetTable(Of Invoice)
       End Get
   End Property
	
   Public ReadOnly Property MatingSchemes() As System.Data.Linq.Table(Of MatingScheme)
       Get
           Return Me.GetTable(Of MatingScheme)
       End Get
   End Property
	
   Public ReadOnly Property MatingSchemeAnimals() As System.Data.Linq.Table(Of MatingSchemeAnimal)
       Get
           Return Me.GetTable(Of MatingSchemeAnimal)
       End Get
   End Property
	
   Public ReadOnly Property MilkControls() As System.Data.Linq.Table(Of MilkControl)
       Get
           Return Me.GetTable(Of MilkControl)
       End Get
   End Property
	
   Public ReadOnly Property Names() As System.Data.Linq.Table(Of Name)
       Get
           Return Me.GetTable(Of Name)
       End Get
   End Property
	
   Public ReadOnly Property NameSettings() As System.Data.Linq.Table(Of NameSetting)
       Get
           Return Me.GetTable(Of NameSetting)
       End Get
   End Property
	
   Public ReadOnly Property Notes() As System.Data.Linq.Table(Of Note)
       Get
           Return Me.GetTable(Of Note)
       End Get
   End Property
	
   Public ReadOnly Property Packagings() As System.Data.Linq.Table(Of Packaging)
       Get
           Return Me.GetTable(Of Packaging)
       End Get
   End Property
	
   Public ReadOnly Property ProbableFathers() As System.Data.Linq.Table(Of ProbableFather)
       Get
           Return Me.GetTable(Of ProbableFather)
       End Get
   End Property
	
   Public ReadOnly Property Settings() As System.Data.Linq.Table(Of Setting)
       Get
           Return Me.GetTable(Of Setting)
       End Get
   End Property
	
   Public ReadOnly Property SynchroReportDetails() As System.Data.Linq.Table(Of SynchroReportDetail)
       Get
           Return Me.GetTable(Of SynchroReportDetail)
       End Get
   End Property
	
   Public ReadOnly Property SynchroReports() As System.Data.Linq.Table(Of SynchroReport)
       Get
           Return Me.GetTable(Of SynchroReport)
       End Get
   End Property
	
   Public ReadOnly Property EarringLosses() As System.Data.Linq.Table(Of EarringLoss)
       Get
           Return Me.GetTable(Of EarringLoss)
       End Get
   End Property
	
   Public ReadOnly Property Treatments() As System.Data.Linq.Table(Of Treatment)
       Get
           Return Me.GetTable(Of Treatment)
       End Get
   End Property
	
   Public ReadOnly Property Births() As System.Data.Linq.Table(Of Birth)
       Get
           Return Me.GetTable(Of Birth)
       End Get
   End Property
	
   Public ReadOnly Property ThirdFunctions() As System.Data.Linq.Table(Of ThirdFunction)
       Get
           Return Me.GetTable(Of ThirdFunction)
       End Get
   End Property
	
   Public ReadOnly Property Weighings() As System.Data.Linq.Table(Of Weighing)
       Get
           Return Me.GetTable(Of Weighing)
       End Get
   End Property
	
   Public ReadOnly Property AnimalManualGroups() As System.Data.Linq.Table(Of AnimalManualGroup)
       Get
           Return Me.GetTable(Of AnimalManualGroup)
       End Get
   End Property
	
   Public ReadOnly Property impAnimals() As System.Data.Linq.Table(Of impAnimal)
       Get
           Return Me.GetTable(Of impAnimal)
       End Get
   End Property
	
   Public ReadOnly Property impBirths() As System.Data.Linq.Table(Of impBirth)
       Get
           Return Me.GetTable(Of impBirth)
       End Get
   End Property
	
   Public ReadOnly Property impNaturalServices() As System.Data.Linq.Table(Of impNaturalService)
       Get
           Return Me.GetTable(Of impNaturalService)
       End Get
   End Property
	
   Public ReadOnly Property impWeighings() As System.Data.Linq.Table(Of impWeighing)
       Get
           Return Me.GetTable(Of impWeighing)
       End Get
   End Property
	
   Public ReadOnly Property impDiagnoses() As System.Data.Linq.Table(Of impDiagnose)
       Get
           Return Me.GetTable(Of impDiagnose)
       End Get
   End Property
	
   Public ReadOnly Property impLosses() As System.Data.Linq.Table(Of impLoss)
       Get
           Return Me.GetTable(Of impLoss)
       End Get
   End Property
	
   Public ReadOnly Property impOestruses() As System.Data.Linq.Table(Of impOestruse)
       Get
           Return Me.GetTable(Of impOestruse)
       End Get
   End Property
	
   Public ReadOnly Property impObservations() As System.Data.Linq.Table(Of impObservation)
       Get
           Return Me.GetTable(Of impObservation)
       End Get
   End Property
	
   Public ReadOnly Property impPlacesHistories() As System.Data.Linq.Table(Of impPlacesHistory)
       Get
           Return Me.GetTable(Of impPlacesHistory)
       End Get
   End Property
	
   Public ReadOnly Property impInvoices() As System.Data.Linq.Table(Of impInvoice)
       Get
           Return Me.GetTable(Of impInvoice)
       End Get
   End Property
	
   Public ReadOnly Property impAnimalsToReforms() As System.Data.Linq.Table(Of impAnimalsToReform)
       Get
           Return Me.GetTable(Of impAnimalsToReform)
       End Get
   End Property
	
   Public ReadOnly Property impProphylaxis() As System.Data.Linq.Table(Of impProphylaxi)
       Get
           Return Me.GetTable(Of impProphylaxi)
       End Get
   End Property
	
   Public ReadOnly Property impEarringLosses() As System.Data.Linq.Table(Of impEarringLoss)
       Get
           Return Me.GetTable(Of impEarringLoss)
       End Get
   End Property
	
   Public ReadOnly Property impMedicines() As System.Data.Linq.Table(Of impMedicine)
       Get
           Return Me.GetTable(Of impMedicine)
       End Get
   End Property
	
   Public ReadOnly Property impTreatments() As System.Data.Linq.Table(Of impTreatment)
       Get
           Return Me.GetTable(Of impTreatment)
       End Get
   End Property
	
   Public ReadOnly Property impSales() As System.Data.Linq.Table(Of impSale)
       Get
           Return Me.GetTable(Of impSale)
       End Get
   End Property
	
   Public ReadOnly Property ImpAbortions() As System.Data.Linq.Table(Of ImpAbortion)
       Get
           Return Me.GetTable(Of ImpAbortion)
       End Get
   End Property
	
   Public ReadOnly Property impParturitions() As System.Data.Linq.Table(Of impParturition)
       Get
           Return Me.GetTable(Of impParturition)
       End Get
   End Property
	
   Public ReadOnly Property Events() As System.Data.Linq.Table(Of [Event])
       Get
           Return Me.GetTable(Of [Event])
       End Get
   End Property
	
   Public ReadOnly Property Movements() As System.Data.Linq.Table(Of Movement)
       Get
           Return Me.GetTable(Of Movement)
       End Get
   End Property
	
   Public ReadOnly Property Units() As System.Data.Linq.Table(Of Unit)
       Get
           Return Me.GetTable(Of Unit)
       End Get
   End Property
	
   Public ReadOnly Property Animals() As System.Data.Linq.Table(Of Animal)
       Get
           Return Me.GetTable(Of Animal)
       End Get
   End Property
	
   Public ReadOnly Property impInseminations() As System.Data.Linq.Table(Of impInsemination)
       Get
           Return Me.GetTable(Of impInsemination)
       End Get
   End Property
	
   Public ReadOnly Property Oestruses() As System.Data.Linq.Table(Of Oestruse)
       Get
           Return Me.GetTable(Of Oestruse)
       End Get
   End Property
End Class
