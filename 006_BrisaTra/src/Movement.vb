' Maps one row of the dbo.Movements table for LINQ to SQL, with the same property pattern as the
' other entity classes. Every setter compares the incoming value with its field and, only when
' they differ, announces the coming change, stores the value and announces the completed change by
' name. The class holds no logic beyond this, so a DataContext that listens to the two events
' learns which objects were modified before changes are submitted.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Movements")>  _
Public Class Movement
	Implements Global.System.ComponentModel.INotifyPropertyChanging
	Implements Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' This object is created once for the type, so passing the same instance on every change
	''' avoids a new allocation per assignment and leaves the property name blank.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id As System.Guid
	
	Private _AnimalId As System.Guid
	
	Private _BreedingSpeciesId As System.Guid
	
	Private _ThirdId As System.Nullable(Of System.Guid)
	
	Private _WeighingId As System.Nullable(Of System.Guid)
	
	Private _RemarkId As System.Nullable(Of System.Guid)
	
	Private _MovDate As System.DateTime
	
	Private _OrderNum As Short
	
	Private _Kind As Short
	
	Private _RegisterNumber As String
	
	Private _Comment As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' This is the primary key; an assignment equal to the current value leaves change tracking
	''' untouched because the setter skips both events.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
	Public Property Id() As System.Guid
		Get
			Return Me._Id
		End Get
		Set
			If ((Me._Id = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Id = value
				Me.SendPropertyChanged("Id")
			End If
		End Set
	End Property
	
	''' <summary>
	''' AnimalId and BreedingSpeciesId are plain Guids mapped to NOT NULL columns, so neither can
	''' hold a database NULL; the Nullable ids below can.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
	Public Property AnimalId() As System.Guid
		Get
			Return Me._AnimalId
		End Get
		Set
			If ((Me._AnimalId = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._AnimalId = value
				Me.SendPropertyChanged("AnimalId")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WeighingId", DbType:="UniqueIdentifier")>  _
	Public Property WeighingId() As System.Nullable(Of System.Guid)
		Get
			Return Me._WeighingId
		End Get
		Set
			' Nullable(Of Guid).Equals looks at HasValue first and then at the Guid, so Nothing
			' against a value is a change and two equal Guids are not.
			If (Me._WeighingId.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._WeighingId = value
				Me.SendPropertyChanged("WeighingId")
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
	
	''' <summary>
	''' Only the date part survives a round trip through the Date column; any time of day is dropped
	''' on save.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MovDate", DbType:="Date NOT NULL")>  _
	Public Property MovDate() As System.DateTime
		Get
			Return Me._MovDate
		End Get
		Set
			If ((Me._MovDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._MovDate = value
				Me.SendPropertyChanged("MovDate")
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
	
	''' <summary>
	''' Kind and OrderNum are Short, which spans exactly the SmallInt range of -32768 to 32767, so
	''' no value set here can overflow the column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Kind", DbType:="SmallInt NOT NULL")>  _
	Public Property Kind() As Short
		Get
			Return Me._Kind
		End Get
		Set
			If ((Me._Kind = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Kind = value
				Me.SendPropertyChanged("Kind")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The column allows at most 20 characters; the setter does not check length, so a longer
	''' number is accepted here and only the database limit applies.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegisterNumber", DbType:="VarChar(20)")>  _
	Public Property RegisterNumber() As String
		Get
			Return Me._RegisterNumber
		End Get
		Set
			' The comparison is ordinal, so a number that differs only in letter case is treated
			' as a new value and raises both events.
			If (String.Equals(Me._RegisterNumber, value) = false) Then
				Me.SendPropertyChanging
				Me._RegisterNumber = value
				Me.SendPropertyChanged("RegisterNumber")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comment", DbType:="VarChar(250)")>  _
	Public Property Comment() As String
		Get
			Return Me._Comment
		End Get
		Set
			If (String.Equals(Me._Comment, value) = false) Then
				Me.SendPropertyChanging
				Me._Comment = value
				Me.SendPropertyChanged("Comment")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the delegate field VB declares for the event; Nothing means
		' there is no handler, and then nothing is raised.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		' Each call builds a fresh argument carrying the literal the setter passes, which matches
		' that setter's property name.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
