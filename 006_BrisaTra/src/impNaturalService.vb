' Maps one row of dbo.impNaturalServices to a LINQ to SQL entity that reports its edits through
' INotifyPropertyChanging and INotifyPropertyChanged. Every setter compares first, then raises the
' changing event, stores the value and raises the changed event with its own property name. Only
' real changes reach subscribers.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.impNaturalServices")>
Public Class impNaturalService
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    ''' <summary>
    ''' AffectedAnimalId is required and RelatedAnimalId is optional, so a row may name one animal
    ''' alone; an unset AffectedAnimalId is Guid.Empty, not NULL.
    ''' </summary>
    Private _AffectedAnimalId As System.Guid

    Private _RelatedAnimalId As System.Nullable(Of System.Guid)

    Private _EventDate As Date

    Private _RemarkId As String

    Private _Comment As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As System.Guid
        Get
            Return Me._Id
        End Get
        Set(value As System.Guid)
            If Not _Id = value Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_AffectedAnimalId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property AffectedAnimalId As System.Guid
        Get
            Return Me._AffectedAnimalId
        End Get
        Set(value As System.Guid)
            If Not _AffectedAnimalId = value Then
                Me.SendPropertyChanging()
                Me._AffectedAnimalId = value
                Me.SendPropertyChanged("AffectedAnimalId")
            End If
        End Set
    End Property

    <Column(Storage:="_RelatedAnimalId", DbType:="UniqueIdentifier")>
    Public Property RelatedAnimalId As System.Nullable(Of System.Guid)
        Get
            Return Me._RelatedAnimalId
        End Get
        Set(value As System.Nullable(Of System.Guid))
            ' An unset RelatedAnimalId is Nothing and is written as SQL NULL; assigning Nothing
            ' again raises no events, because Nullable.Equals finds both values empty.
            If Not Nullable.Equals(_RelatedAnimalId, value) Then
                Me.SendPropertyChanging()
                Me._RelatedAnimalId = value
                Me.SendPropertyChanged("RelatedAnimalId")
            End If
        End Set
    End Property

    <Column(Storage:="_EventDate", DbType:="Date NOT NULL")>
    Public Property EventDate As Date
        Get
            Return Me._EventDate
        End Get
        Set(value As Date)
            ' The guard compares time of day as well, so values that differ only in time still
            ' raise events; passing values with the time at midnight keeps the guard in line with
            ' what the Date column stores.
            If Not _EventDate = value Then
                Me.SendPropertyChanging()
                Me._EventDate = value
                Me.SendPropertyChanged("EventDate")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkId", DbType:="VarChar(30)")>
    Public Property RemarkId As String
        Get
            Return Me._RemarkId
        End Get
        Set(value As String)
            If Not String.Equals(_RemarkId, value) Then
                Me.SendPropertyChanging()
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comment allows up to 250 characters in the column, far more than the 30 of RemarkId; the
    ''' setter checks neither limit.
    ''' </summary>
    <Column(Storage:="_Comment", DbType:="VarChar(250)")>
    Public Property Comment As String
        Get
            Return Me._Comment
        End Get
        Set(value As String)
            If Not String.Equals(_Comment, value) Then
                Me.SendPropertyChanging()
                Me._Comment = value
                Me.SendPropertyChanged("Comment")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Both Send methods read the hidden event fields at the moment they are called, so a handler
    ''' added or removed between the changing and changed calls of one assignment can receive only
    ''' one of the two.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
