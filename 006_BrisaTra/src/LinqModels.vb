' Four LINQ to SQL entity classes map rows of four dbo tables to objects, each column bound
' through ColumnAttribute to a private field named in Storage. A DataContext fills those fields
' directly when it loads rows, so loading raises no events. Code that later assigns a property
' goes through a setter that compares the old and new values. Only on a real change does it raise
' PropertyChanging before storing and PropertyChanged after. The classes share no state with each
' other, and each keeps one shared changing-args instance for all its objects.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
'''Gestione delle informazioni collegate alle bovine
''' <summary>
''' Maps one row of dbo.RelatedInfos, a coded string value attached to an animal. Every setter
''' raises PropertyChanging, assigns, then raises PropertyChanged, and only when the value really
''' differs.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RelatedInfos")>  _
Public Class RelatedInfo
	
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One args object is shared by every RelatedInfo and carries an empty property name, so
	''' raising PropertyChanging allocates nothing. Listeners therefore learn which property changed
	''' only from the PropertyChanged that follows.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id As System.Guid
	
	Private _AnimalId As System.Guid
	
	Private _DataTypeId As Short
	
	Private _Code As String
	
	Private _StringValue As String
	
	''' <summary>
	''' LINQ to SQL needs a public parameterless constructor to create an entity before it fills the
	''' fields from a row.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Id is the primary key. LINQ to SQL does not let the identity member of an object it tracks
	''' change, so assign it before the object is attached or inserted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property Id() As System.Guid
		Get
			Return Me._Id
		End Get
		Set
			' Guid equality is by value, so assigning an identical Guid raises neither event.
			If ((Me._Id = Value)  _
						= false) Then
				' Changing is raised before the store so a listener still reads the old value. At
				' that moment LINQ to SQL change tracking can copy the object's original state.
				Me.SendPropertyChanging
				Me._Id = Value
				Me.SendPropertyChanged("Id")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
	Public Property AnimalId() As System.Guid
		Get
			Return Me._AnimalId
		End Get
		Set
			If ((Me._AnimalId = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._AnimalId = Value
				Me.SendPropertyChanged("AnimalId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DataTypeId", DbType:="SmallInt NOT NULL")>  _
	Public Property DataTypeId() As Short
		Get
			Return Me._DataTypeId
		End Get
		Set
			If ((Me._DataTypeId = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._DataTypeId = Value
				Me.SendPropertyChanged("DataTypeId")
			End If
		End Set
	End Property
	
	''' <summary>
	''' CanBeNull false together with NOT NULL means the mapping expects a value here, and
	''' VarChar(30) limits the stored text to 30 characters.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Code", DbType:="VarChar(30) NOT NULL", CanBeNull:=false)>  _
	Public Property Code() As String
		Get
			Return Me._Code
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side. Going from Nothing to
			' Nothing raises nothing, but Nothing to "" counts as a change. The comparison is
			' ordinal and case-sensitive, so changing "ab" to "AB" raises both events.
			If (String.Equals(Me._Code, Value) = false) Then
				Me.SendPropertyChanging
				Me._Code = Value
				Me.SendPropertyChanged("Code")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Unlike Code, this column allows NULL, so Nothing is a valid stored value.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StringValue", DbType:="VarChar(30)")>  _
	Public Property StringValue() As String
		Get
			Return Me._StringValue
		End Get
		Set
			If (String.Equals(Me._StringValue, Value) = false) Then
				Me.SendPropertyChanging
				Me._StringValue = Value
				Me.SendPropertyChanged("StringValue")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the delegate field VB generates behind the PropertyChanging
		' event. It is Nothing until a handler is attached, and in that case nothing is raised.
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' A new args object is built on each call because, unlike the changing case, it carries the
	''' property name. The names passed by the setters must match the property names exactly for
	''' bindings to react.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

''' <summary>
''' Maps one row of dbo.DataUnits with the same notification pattern as RelatedInfo. Id and
''' BreedingSpeciesId are Guid, DataKindId is Integer for an Int column, and UnitId and Precision
''' are Short for SmallInt columns.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.DataUnits")>  _
Public Class DataUnit
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' The field is shared per class, not per object, so every DataUnit instance passes the same
	''' empty-name args to its PropertyChanging listeners.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id As System.Guid
	
	Private _DataKindId As Integer
	
	Private _UnitId As Short

	Private _BreedingSpeciesId As System.Guid

	Private _Precision As Short
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property Id() As System.Guid
		Get
			Return Me._Id
		End Get
		Set
			If ((Me._Id = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Id = Value
                Me.SendPropertyChanged("Id")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Int maps to a 32-bit Integer. UnitId and Precision below are Short, with range -32768 to
	''' 32767, so a wider value cannot be stored in them.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DataKindId", DbType:="Int NOT NULL")>  _
	Public Property DataKindId() As Integer
		Get
			Return Me._DataKindId
		End Get
		Set
			If ((Me._DataKindId = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._DataKindId = Value
                Me.SendPropertyChanged("DataKindId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitId", DbType:="SmallInt NOT NULL")>  _
	Public Property UnitId() As Short
		Get
			Return Me._UnitId
		End Get
		Set
			If ((Me._UnitId = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UnitId = Value
                Me.SendPropertyChanged("UnitId")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set
            If ((Me._BreedingSpeciesId = Value) _
                        = False) Then
                ' The order matches the other setters: changing notification, then the store, then
                ' the changed notification with the property name.
                Me.SendPropertyChanging()
                Me._BreedingSpeciesId = Value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property


    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Precision", DbType:="SmallInt NOT NULL")> _
    Public Property Precision() As Short
        Get
            Return Me._Precision
        End Get
        Set
            If ((Me._Precision = Value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Precision = Value
                Me.SendPropertyChanged("Precision")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' This is the same guard as in RelatedInfo, written without the comparison to true, and it
        ' behaves the same way.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Maps one row of dbo.HealthEvents keyed by EventsId. HealthId is a plain Guid column here, and
''' this mapping declares no association for it.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.HealthEvents")>  _
Public Class HealthEvent
	
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _EventsId As System.Guid
	
	Private _HealthId As System.Guid
	
	Private _Severity As Short
	
	Private _Relapse As Short
	
	Private _Localization As Short
	
	''' <summary>
	''' Temperature is nullable because its column allows NULL. The Short columns are NOT NULL and
	''' start at 0 in a new object.
	''' </summary>
	Private _Temperature As System.Nullable(Of Decimal)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventsId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property EventsId() As System.Guid
		Get
			Return Me._EventsId
		End Get
		Set
			If ((Me._EventsId = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._EventsId = Value
				Me.SendPropertyChanged("EventsId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HealthId", DbType:="UniqueIdentifier NOT NULL")>  _
	Public Property HealthId() As System.Guid
		Get
			Return Me._HealthId
		End Get
		Set
			If ((Me._HealthId = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._HealthId = Value
				Me.SendPropertyChanged("HealthId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Severity", DbType:="SmallInt NOT NULL")>  _
	Public Property Severity() As Short
		Get
			Return Me._Severity
		End Get
		Set
			If ((Me._Severity = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Severity = Value
				Me.SendPropertyChanged("Severity")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Relapse", DbType:="SmallInt NOT NULL")>  _
	Public Property Relapse() As Short
		Get
			Return Me._Relapse
		End Get
		Set
			If ((Me._Relapse = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Relapse = Value
				Me.SendPropertyChanged("Relapse")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Localization", DbType:="SmallInt NOT NULL")>  _
	Public Property Localization() As Short
		Get
			Return Me._Localization
		End Get
		Set
			If ((Me._Localization = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Localization = Value
				Me.SendPropertyChanged("Localization")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Decimal(4,2) keeps two digits before the point and two after it, so the column holds values
	''' up to 99.99. That range is enforced by the column, not by the setter.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Temperature", DbType:="Decimal(4,2)")>  _
	Public Property Temperature() As System.Nullable(Of Decimal)
		Get
			Return Me._Temperature
		End Get
		Set
			' Equals is used instead of = because = on nullables yields Nothing when either side
			' is Nothing, while Equals treats two Nothing values as equal. Decimal equality
			' ignores scale, so replacing 38.5 with 38.50 raises no events.
			If (Me._Temperature.Equals(Value) = false) Then
				Me.SendPropertyChanging
				Me._Temperature = Value
				Me.SendPropertyChanged("Temperature")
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
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

''' <summary>
''' Maps one row of dbo.InBreedings, made of a key EventsId and an optional EndDate, with the same
''' notification pattern as the other entities.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.InBreedings")>  _
Public Class InBreeding
	
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _EventsId As System.Guid
	
	''' <summary>
	''' Nothing stands for a row whose EndDate column is NULL.
	''' </summary>
	Private _EndDate As System.Nullable(Of Date)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventsId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property EventsId() As System.Guid
		Get
			Return Me._EventsId
		End Get
		Set
			If ((Me._EventsId = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._EventsId = Value
				Me.SendPropertyChanged("EventsId")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The Date column type stores only the day, so a time part assigned here does not survive a
	''' round trip through the database.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EndDate", DbType:="Date")>  _
	Public Property EndDate() As System.Nullable(Of Date)
		Get
			Return Me._EndDate
		End Get
		Set
			' Equals compares the full DateTime, including the time. Changing only the time of day
			' still raises both events, even though the stored day stays the same.
			If (Me._EndDate.Equals(Value) = false) Then
				Me.SendPropertyChanging
				Me._EndDate = Value
				Me.SendPropertyChanged("EndDate")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Protected Overridable lets a derived class change how the notification is raised. The
	''' setters call it without arguments, so an override gets no property name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Every setter in this class ends with this call, and with no PropertyChanged handler attached
	''' it does nothing.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
