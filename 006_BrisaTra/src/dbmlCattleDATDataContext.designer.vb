
<System.Data.Linq.Mapping.DatabaseAttribute(Name:="CattleDAT")>  _
Partial Public Class dbmlCattleDATDataContext
	Inherits System.Data.Linq.DataContext
	
	Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New System.Data.Linq.Mapping.AttributeMappingSource
	
   #Region "Metodos de extensibilidad"
   Partial Private Sub OnCreated()
   End Sub
   #End Region
	
	Public Sub New()
		MyBase.New(Global.BrisaTra.My.MySettings.Default.CattleDATConnectionString, mappingSource)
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
	
   Public ReadOnly Property tpoHerdLists() As System.Data.Linq.Table(Of tpoHerdList)
       Get
           Return Me.GetTable(Of tpoHerdList)
       End Get
   End Property
	
   Public ReadOnly Property tpoAnXrefs() As System.Data.Linq.Table(Of tpoAnXref)
       Get
           Return Me.GetTable(Of tpoAnXref)
       End Get
   End Property
End Class

<System.Data.Linq.Mapping.Table(Name:="dbo.tpoHerdList")>  _
Partial Public Class tpoHerdList
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id As System.Guid
	
	Private _Name As String
	
	Private _Radical As String
	
	Private _DBVersion As String
	
	Private _LastSynchroDate As System.Nullable(Of Date)
	
	Private _ExploitationName As String
	
	Private _DomainName As String
	
	Private _BreedingNumber As String
	
	Private _Species As Integer
	
	Private _Organism As Boolean
	
	Private _cdHerdNo As Integer
	
   #Region "Métodos de extensibilidad"
   Partial Private Sub OnLoaded()
   End Sub
	
   Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
   End Sub
	
   Partial Private Sub OnCreated()
   End Sub
	
   Partial Private Sub OnIdChanging(ByVal value As System.Guid)
   End Sub
	
   Partial Private Sub OnIdChanged()
   End Sub
	
   Partial Private Sub OnNameChanging(ByVal value As String)
   End Sub
	
   Partial Private Sub OnNameChanged()
   End Sub
	
   Partial Private Sub OnRadicalChanging(ByVal value As String)
   End Sub
	
   Partial Private Sub OnRadicalChanged()
   End Sub
	
   Partial Private Sub OnDBVersionChanging(ByVal value As String)
   End Sub
	
   Partial Private Sub OnDBVersionChanged()
   End Sub
	
   Partial Private Sub OnLastSynchroDateChanging(ByVal value As System.Nullable(Of Date))
   End Sub
	
   Partial Private Sub OnLastSynchroDateChanged()
   End Sub
	
   Partial Private Sub OnExploitationNameChanging(ByVal value As String)
   End Sub
	
   Partial Private Sub OnExploitationNameChanged()
   End Sub
	
   Partial Private Sub OnDomainNameChanging(ByVal value As String)
   End Sub
	
   Partial Private Sub OnDomainNameChanged()
   End Sub
	
   Partial Private Sub OnBreedingNumberChanging(ByVal value As String)
   End Sub
	
   Partial Private Sub OnBreedingNumberChanged()
   End Sub
	
   Partial Private Sub OnSpeciesChanging(ByVal value As Integer)
   End Sub
	
   Partial Private Sub OnSpeciesChanged()
   End Sub
	
   Partial Private Sub OnOrganismChanging(ByVal value As Boolean)
   End Sub
	
   Partial Private Sub OnOrganismChanged()
   End Sub
	
   Partial Private Sub OncdHerdNoChanging(ByVal value As Integer)
   End Sub
	
   Partial Private Sub OncdHerdNoChanged()
   End Sub
   #End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property Id() As System.Guid
		Get
			Return Me._Id
		End Get
		Set
			If ((Me._Id = value)  _
						= false) Then
				Me.OnIdChanging(value)
				Me.SendPropertyChanging
				Me._Id = value
				Me.SendPropertyChanged("Id")
				Me.OnIdChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property Name() As String
		Get
			Return Me._Name
		End Get
		Set
			If (String.Equals(Me._Name, value) = false) Then
				Me.OnNameChanging(value)
				Me.SendPropertyChanging
				Me._Name = value
				Me.SendPropertyChanged("Name")
				Me.OnNameChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Radical", DbType:="NChar(2) NOT NULL", CanBeNull:=false)>  _
	Public Property Radical() As String
		Get
			Return Me._Radical
		End Get
		Set
			If (String.Equals(Me._Radical, value) = false) Then
				Me.OnRadicalChanging(value)
				Me.SendPropertyChanging
				Me._Radical = value
				Me.SendPropertyChanged("Radical")
				Me.OnRadicalChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DBVersion", DbType:="NChar(10) NOT NULL", CanBeNull:=false)>  _
	Public Property DBVersion() As String
		Get
			Return Me._DBVersion
		End Get
		Set
			If (String.Equals(Me._DBVersion, value) = false) Then
				Me.OnDBVersionChanging(value)
				Me.SendPropertyChanging
				Me._DBVersion = value
				Me.SendPropertyChanged("DBVersion")
				Me.OnDBVersionChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastSynchroDate", DbType:="DateTime")>  _
	Public Property LastSynchroDate() As System.Nullable(Of Date)
		Get
			Return Me._LastSynchroDate
		End Get
		Set
			If (Me._LastSynchroDate.Equals(value) = false) Then
				Me.OnLastSynchroDateChanging(value)
				Me.SendPropertyChanging
				Me._LastSynchroDate = value
				Me.SendPropertyChanged("LastSynchroDate")
				Me.OnLastSynchroDateChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExploitationName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property ExploitationName() As String
		Get
			Return Me._ExploitationName
		End Get
		Set
			If (String.Equals(Me._ExploitationName, value) = false) Then
				Me.OnExploitationNameChanging(value)
				Me.SendPropertyChanging
				Me._ExploitationName = value
				Me.SendPropertyChanged("ExploitationName")
				Me.OnExploitationNameChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DomainName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property DomainName() As String
		Get
			Return Me._DomainName
		End Get
		Set
			If (String.Equals(Me._DomainName, value) = false) Then
				Me.OnDomainNameChanging(value)
				Me.SendPropertyChanging
				Me._DomainName = value
				Me.SendPropertyChanged("DomainName")
				Me.OnDomainNameChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingNumber", DbType:="NVarChar(20) NOT NULL", CanBeNull:=false)>  _
	Public Property BreedingNumber() As String
		Get
			Return Me._BreedingNumber
		End Get
		Set
			If (String.Equals(Me._BreedingNumber, value) = false) Then
				Me.OnBreedingNumberChanging(value)
				Me.SendPropertyChanging
				Me._BreedingNumber = value
				Me.SendPropertyChanged("BreedingNumber")
				Me.OnBreedingNumberChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Species", DbType:="Int NOT NULL")>  _
	Public Property Species() As Integer
		Get
			Return Me._Species
		End Get
		Set
			If ((Me._Species = value)  _
						= false) Then
				Me.OnSpeciesChanging(value)
				Me.SendPropertyChanging
				Me._Species = value
				Me.SendPropertyChanged("Species")
				Me.OnSpeciesChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Organism", DbType:="Bit NOT NULL")>  _
	Public Property Organism() As Boolean
		Get
			Return Me._Organism
		End Get
		Set
			If ((Me._Organism = value)  _
						= false) Then
				Me.OnOrganismChanging(value)
				Me.SendPropertyChanging
				Me._Organism = value
				Me.SendPropertyChanged("Organism")
				Me.OnOrganismChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_cdHerdNo", DbType:="Int NOT NULL")>  _
	Public Property cdHerdNo() As Integer
		Get
			Return Me._cdHerdNo
		End Get
		Set
			If ((Me._cdHerdNo = value)  _
						= false) Then
				Me.OncdHerdNoChanging(value)
				Me.SendPropertyChanging
				Me._cdHerdNo = value
				Me.SendPropertyChanged("cdHerdNo")
				Me.OncdHerdNoChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<System.Data.Linq.Mapping.Table(Name:="dbo.tpoAnXref")>  _
Partial Public Class tpoAnXref
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _axHerdId As System.Guid
	
	Private _axAnimalId As System.Guid
	
	Private _axAnimalNoCD As Integer
	
	Private _axCurAnGrp As Integer
	
   #Region "Métodos de extensibilidad"
   Partial Private Sub OnLoaded()
   End Sub
	
   Partial Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
   End Sub
	
   Partial Private Sub OnCreated()
   End Sub
	
   Partial Private Sub OnaxHerdIdChanging(ByVal value As System.Guid)
   End Sub
	
   Partial Private Sub OnaxHerdIdChanged()
   End Sub
	
   Partial Private Sub OnaxAnimalIdChanging(ByVal value As System.Guid)
   End Sub
	
   Partial Private Sub OnaxAnimalIdChanged()
   End Sub
	
   Partial Private Sub OnaxAnimalNoCDChanging(ByVal value As Integer)
   End Sub
	
   Partial Private Sub OnaxAnimalNoCDChanged()
   End Sub
	
   Partial Private Sub OnaxCurAnGrpChanging(ByVal value As Integer)
   End Sub
	
   Partial Private Sub OnaxCurAnGrpChanged()
   End Sub
   #End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_axHerdId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property axHerdId() As System.Guid
		Get
			Return Me._axHerdId
		End Get
		Set
			If ((Me._axHerdId = value)  _
						= false) Then
				Me.OnaxHerdIdChanging(value)
				Me.SendPropertyChanging
				Me._axHerdId = value
				Me.SendPropertyChanged("axHerdId")
				Me.OnaxHerdIdChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_axAnimalId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property axAnimalId() As System.Guid
		Get
			Return Me._axAnimalId
		End Get
		Set
			If ((Me._axAnimalId = value)  _
						= false) Then
				Me.OnaxAnimalIdChanging(value)
				Me.SendPropertyChanging
				Me._axAnimalId = value
				Me.SendPropertyChanged("axAnimalId")
				Me.OnaxAnimalIdChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_axAnimalNoCD", DbType:="Int NOT NULL")>  _
	Public Property axAnimalNoCD() As Integer
		Get
			Return Me._axAnimalNoCD
		End Get
		Set
			If ((Me._axAnimalNoCD = value)  _
						= false) Then
				Me.OnaxAnimalNoCDChanging(value)
				Me.SendPropertyChanging
				Me._axAnimalNoCD = value
				Me.SendPropertyChanged("axAnimalNoCD")
				Me.OnaxAnimalNoCDChanged
			End If
		End Set
	End Property
	
	<System.Data.Linq.Mapping.ColumnAttribute(Storage:="_axCurAnGrp", DbType:="Int NOT NULL")>  _
	Public Property axCurAnGrp() As Integer
		Get
			Return Me._axCurAnGrp
		End Get
		Set
			If ((Me._axCurAnGrp = value)  _
						= false) Then
				Me.OnaxCurAnGrpChanging(value)
				Me.SendPropertyChanging
				Me._axCurAnGrp = value
				Me.SendPropertyChanged("axCurAnGrp")
				Me.OnaxCurAnGrpChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
