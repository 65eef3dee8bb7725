' Maps one row of the dbo.Events table to an object that LINQ to SQL can load, track and write
' back. Each column property reads its private storage field. Its setter raises PropertyChanging,
' stores the value and raises PropertyChanged with the property name, and it does none of this
' when the new value equals the old one. Because each column names its field as Storage, rows
' loaded from the database fill the fields directly and raise no events; only later assignments
' through the setters announce changes.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Events")>  _
Public Class [Event]
	Implements Global.System.ComponentModel.INotifyPropertyChanging
	Implements Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared argument object with an empty property name serves every PropertyChanging
	''' notification of every instance, so a listener learns only that this object is about to
	''' change, not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id As System.Guid
	
	Private _RelatedAnimalId As System.Nullable(Of System.Guid)
	
	Private _RemarkId As System.Nullable(Of System.Guid)
	
	Private _EventKindId As Short
	
	Private _ThirdId As System.Nullable(Of System.Guid)
	
	Private _AffectedAnimalId As System.Guid
	
	Private _BreedingSpeciesId As System.Guid
	
	Private _EventDate As System.DateTime
	
	Private _OrderNum As Short
	
	Private _Comment As String
	
	Private _Remark2Id As System.Nullable(Of System.Guid)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' This is the primary key: LINQ to SQL uses this value as the object's identity when it tracks
	''' the object and when it writes updates and deletes.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property Id() As System.Guid
		Get
			Return Me._Id
		End Get
		Set
			' Guids compare by value, so assigning the same identifier again raises no events and
			' leaves the object unmarked.
			If ((Me._Id = value)  _
						= false) Then
				' Changing is raised before the store so that a listener, such as a tracking
				' DataContext, can still read the old value; Changed follows the store so
				' listeners see the new one.
				Me.SendPropertyChanging
				Me._Id = value
				Me.SendPropertyChanged("Id")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RelatedAnimalId", DbType:="UniqueIdentifier")>  _
	Public Property RelatedAnimalId() As System.Nullable(Of System.Guid)
		Get
			Return Me._RelatedAnimalId
		End Get
		Set
			' Nullable Equals counts two Nothing values as equal, so clearing an already empty id
			' does nothing, while clearing a set id or setting an empty one raises both events.
			If (Me._RelatedAnimalId.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RelatedAnimalId = value
				Me.SendPropertyChanged("RelatedAnimalId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RemarkId", DbType:="UniqueIdentifier")>  _
	Public Property RemarkId() As System.Nullable(Of System.Guid)
		Get
			Return Me._RemarkId
		End Get
		Set
			If (Me._RemarkId.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RemarkId = value
				Me.SendPropertyChanged("RemarkId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventKindId", DbType:="SmallInt NOT NULL")>  _
	Public Property EventKindId() As Short
		Get
			Return Me._EventKindId
		End Get
		Set
			If ((Me._EventKindId = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._EventKindId = value
				Me.SendPropertyChanged("EventKindId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ThirdId", DbType:="UniqueIdentifier")>  _
	Public Property ThirdId() As System.Nullable(Of System.Guid)
		Get
			Return Me._ThirdId
		End Get
		Set
			If (Me._ThirdId.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ThirdId = value
				Me.SendPropertyChanged("ThirdId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AffectedAnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
	Public Property AffectedAnimalId() As System.Guid
		Get
			Return Me._AffectedAnimalId
		End Get
		Set
			If ((Me._AffectedAnimalId = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._AffectedAnimalId = value
				Me.SendPropertyChanged("AffectedAnimalId")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>  _
	Public Property BreedingSpeciesId() As System.Guid
		Get
			Return Me._BreedingSpeciesId
		End Get
		Set
			If ((Me._BreedingSpeciesId = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._BreedingSpeciesId = value
				Me.SendPropertyChanged("BreedingSpeciesId")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The SQL Date type keeps no time of day, so a value of 14:30 on some day is saved as that day
	''' and reads back at midnight.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventDate", DbType:="Date NOT NULL")>  _
	Public Property EventDate() As System.DateTime
		Get
			Return Me._EventDate
		End Get
		Set
			If ((Me._EventDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._EventDate = value
				Me.SendPropertyChanged("EventDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderNum", DbType:="SmallInt NOT NULL")>  _
	Public Property OrderNum() As Short
		Get
			Return Me._OrderNum
		End Get
		Set
			If ((Me._OrderNum = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._OrderNum = value
				Me.SendPropertyChanged("OrderNum")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comment", DbType:="VarChar(250)")>  _
	Public Property Comment() As String
		Get
			Return Me._Comment
		End Get
		Set
			' String.Equals is ordinal and case-sensitive and accepts Nothing on either side: "ok"
			' to "OK" counts as a change, Nothing to Nothing does not, and Nothing to an empty
			' string does.
			If (String.Equals(Me._Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._Comment = value
				Me.SendPropertyChanged("Comment")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remark2Id", DbType:="UniqueIdentifier")>  _
	Public Property Remark2Id() As System.Nullable(Of System.Guid)
		Get
			Return Me._Remark2Id
		End Get
		Set
			If (Me._Remark2Id.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Remark2Id = value
				Me.SendPropertyChanged("Remark2Id")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' Notifications are sent only when at least one handler is attached; the method is
		' Overridable so a derived class can extend it.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
