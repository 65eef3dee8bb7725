' Maps rows of dbo.Notes to Note objects for LINQ to SQL, holding a key, a BreedingSpeciesId, a
' nullable Comment and a database-maintained rowversion exposed as NoteDate. Every column opts out
' of per-field update checks, so optimistic concurrency on update rests on the NoteDate version
' column alone. Setters notify before and after a real change, and because of AutoSync.Always,
' LINQ to SQL reads NoteDate back after each insert or update.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.Notes")> _
Public Class Note
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As New  _
    System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _BreedingSpeciesId As System.Guid

    Private _NoteDate As System.Data.Linq.Binary

    Private _Comment As String

    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true, UpdateCheck:=UpdateCheck.Never)>  _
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

    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set  
            If ((Me._BreedingSpeciesId = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The server assigns this rowversion; IsVersion makes LINQ to SQL put the value loaded with
    ''' the row into the update's WHERE clause, so if another writer changed the row in between, no
    ''' row matches and SubmitChanges raises a ChangeConflictException.
    ''' </summary>
    <Column(Storage:="_NoteDate", AutoSync:=AutoSync.Always, DbType:="rowversion NOT NULL", CanBeNull:=false, IsDbGenerated:=true, IsVersion:=true, UpdateCheck:=UpdateCheck.Never)> _
    Public Property NoteDate() As System.Data.Linq.Binary
        Get
            Return Me._NoteDate
        End Get
        Set  
            ' Object.Equals handles Nothing on either side and compares Binary contents byte by
            ' byte, so a new Binary holding the same bytes raises no events.
            If (Object.Equals(Me._NoteDate, value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._NoteDate = value
                Me.SendPropertyChanged("NoteDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column allows NULL, so Nothing is stored as NULL; String.Equals still treats Nothing and
    ''' "" as distinct, so switching between them counts as a change.
    ''' </summary>
    <Column(Storage:="_Comment", DbType:="VarChar(200)", UpdateCheck:=UpdateCheck.Never)>  _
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
