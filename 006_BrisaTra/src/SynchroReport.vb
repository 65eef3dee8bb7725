''' <summary>
''' Maps one row of the dbo.SynchroReports table for LINQ to SQL. Each row holds an integer key, a
''' breeding-species Guid and a required date. Setters raise PropertyChanging, store the value, then
''' raise PropertyChanged, and only when the new value differs from the stored one. Change tracking
''' and UI binding can follow edits through these two events.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SynchroReports")>  _
Public Class SynchroReport
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _Id As Integer
    
    Private _BreedingSpeciesId As System.Guid
    
    Private _EventDate As Date
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Int primary key without IsDbGenerated, so whatever integer the caller puts here is what gets
    ''' inserted. An unassigned instance carries 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Integer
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
    ''' The column type is SQL date, which keeps no time of day. A time part set here stays on the
    ''' object but does not survive a round trip through the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventDate", DbType:="Date NOT NULL")>  _
    Public Property EventDate() As Date
        Get
            Return Me._EventDate
        End Get
        Set
            ' A plain Date cannot be Nothing, so = is enough here, unlike the nullable dates
            ' elsewhere.
            If ((Me._EventDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._EventDate = value
                Me.SendPropertyChanged("EventDate")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Fires with an empty property name before any field is overwritten.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
