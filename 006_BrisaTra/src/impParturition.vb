' Maps one row of the dbo.impParturitions table for LINQ to SQL, using the same notify-on-change
' setters as the other entity classes. The events table holds its remark and third-party ids as
' nullable Guids, but this table keeps RemarkId, Remark2Id and ThirdId as text columns. These
' values are therefore compared and stored as strings, not as identifiers.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.impParturitions")>  _
Public Class impParturition
	Implements Global.System.ComponentModel.INotifyPropertyChanging
	Implements Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' This object is shared by all instances; the blank property name tells a PropertyChanging
	''' listener only that something on this row is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _Id As System.Guid
	
	Private _AffectedAnimalId As System.Guid
	
	Private _RelatedAnimalId As System.Nullable(Of System.Guid)
	
	Private _EventDate As System.DateTime
	
	Private _RemarkId As String
	
	Private _Comment As String
	
	Private _ThirdId As String
	
	Private _Rank As Short
	
	Private _KinshipDeclarationKind As Short
	
	Private _Remark2Id As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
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
	''' This column is required, and the Guid type cannot hold Nothing, which matches the NOT NULL
	''' declaration.
	''' </summary>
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
	
	''' <summary>
	''' This column is optional: Nothing is written as NULL, and setting Nothing when the value is
	''' already Nothing raises no events.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RelatedAnimalId", DbType:="UniqueIdentifier")>  _
	Public Property RelatedAnimalId() As System.Nullable(Of System.Guid)
		Get
			Return Me._RelatedAnimalId
		End Get
		Set
			If (Me._RelatedAnimalId.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RelatedAnimalId = value
				Me.SendPropertyChanged("RelatedAnimalId")
			End If
		End Set
	End Property
	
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
	
	''' <summary>
	''' Here the id is text of up to 30 characters, and String.Equals compares ordinally, so two
	''' values that differ only in letter case count as a change.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RemarkId", DbType:="VarChar(30)")>  _
	Public Property RemarkId() As String
		Get
			Return Me._RemarkId
		End Get
		Set
			If (String.Equals(Me._RemarkId, value) = false) Then
				Me.SendPropertyChanging
				Me._RemarkId = value
				Me.SendPropertyChanged("RemarkId")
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
	
	''' <summary>
	''' The column takes text of up to 40 characters, wider than the two remark columns; the setter
	''' does not enforce this limit.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ThirdId", DbType:="VarChar(40)")>  _
	Public Property ThirdId() As String
		Get
			Return Me._ThirdId
		End Get
		Set
			If (String.Equals(Me._ThirdId, value) = false) Then
				Me.SendPropertyChanging
				Me._ThirdId = value
				Me.SendPropertyChanged("ThirdId")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Rank and KinshipDeclarationKind are NOT NULL SmallInt values held as Short; a new object
	''' carries 0 in both until they are assigned.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Rank", DbType:="SmallInt NOT NULL")>  _
	Public Property Rank() As Short
		Get
			Return Me._Rank
		End Get
		Set
			If ((Me._Rank = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Rank = value
				Me.SendPropertyChanged("Rank")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KinshipDeclarationKind", DbType:="SmallInt NOT NULL")>  _
	Public Property KinshipDeclarationKind() As Short
		Get
			Return Me._KinshipDeclarationKind
		End Get
		Set
			' Setting 0 on a new object matches the default, so no events are raised.
			If ((Me._KinshipDeclarationKind = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._KinshipDeclarationKind = value
				Me.SendPropertyChanged("KinshipDeclarationKind")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remark2Id", DbType:="VarChar(30)")>  _
	Public Property Remark2Id() As String
		Get
			Return Me._Remark2Id
		End Get
		Set
			If (String.Equals(Me._Remark2Id, value) = false) Then
				Me.SendPropertyChanging
				Me._Remark2Id = value
				Me.SendPropertyChanged("Remark2Id")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' The check on the event's delegate field skips raising the event when nothing is
		' subscribed.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		' This is called after the field is written, so a handler that reads the property through
		' the sender sees the new value.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
