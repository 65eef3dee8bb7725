' Maps rows of dbo.impObservations to LINQ to SQL objects: a Guid key, the Guid of the affected
' animal, an event date and two optional text columns. Every setter follows the same guard,
' skipping unchanged values and otherwise raising PropertyChanging, assigning, then raising
' PropertyChanged with the property's name. SendPropertyChanging and SendPropertyChanged are the
' only places these events are raised, so every notification passes through them.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.impObservations")> _
Public Class impObservation
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances and raised with no property name, so PropertyChanging listeners
    ''' learn that the object is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _AffectedAnimalId As System.Guid

    Private _EventDate As Date

    Private _RemarkId As String

    Private _Comment As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Global.System.Guid
        Get
            Return Me._Id
        End Get
        Set
            ' Guid equality compares all 16 bytes, so reassigning the same key is silent, while a
            ' changed key is reported like any other column.
            If ((Me._Id = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AffectedAnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property AffectedAnimalId() As Global.System.Guid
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventDate", DbType:="Date NOT NULL")>  _
    Public Property EventDate() As Date
        Get
            Return Me._EventDate
        End Get
        Set
            If (Date.Compare(Me._EventDate, value) <> 0) Then
                Me.SendPropertyChanging
                Me._EventDate = value
                Me.SendPropertyChanged("EventDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column has no NOT NULL, so Nothing is a valid value here. The String.Equals check below
    ''' is ordinal and case-sensitive, and Nothing and an empty string count as different values.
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

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The check on the implicit PropertyChangingEvent delegate skips raising when no handler is
    ''' attached. Because the method is Overridable, a derived class that overrides it without
    ''' raising the event leaves listeners unaware of every later change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = false) Then
            ' A new args object is created per call, so each PropertyChanged carries the exact
            ' property name passed by the setter.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
