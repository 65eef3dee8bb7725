''' <summary>
''' Represents one row of the dbo.ProbableFathers table for LINQ to SQL, pairing a mother identifier
''' with a father identifier and an optional event date. Each setter compares the incoming value
''' with the stored field and does nothing when they match. Otherwise it raises PropertyChanging,
''' writes the field, then raises PropertyChanged with the property name. A DataContext or a bound
''' UI can use these events to track edits. The class never assigns Id itself, so callers must set
''' it before the row is inserted.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProbableFathers")>  _
Public Class ProbableFather
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared by every instance because the changing event carries no property name, so one
    ''' empty-named argument object serves for all properties.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _Id As System.Guid
    
    Private _MotherId As System.Guid
    
    Private _FatherId As System.Guid
    
    Private _EventDate As System.Nullable(Of Date)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Only this column has IsPrimaryKey, so it is the key LINQ to SQL uses to tell rows apart.
    ''' IsDbGenerated is not set, so the Guid held here is the one written on insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set
            ' Setting the same Guid again raises no events, so listeners hear only of real
            ' changes.
            If ((Me._Id = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MotherId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property MotherId() As System.Guid
        Get
            Return Me._MotherId
        End Get
        Set
            If ((Me._MotherId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MotherId = value
                Me.SendPropertyChanged("MotherId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FatherId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property FatherId() As System.Guid
        Get
            Return Me._FatherId
        End Get
        Set
            If ((Me._FatherId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._FatherId = value
                Me.SendPropertyChanged("FatherId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventDate", DbType:="Date")>  _
    Public Property EventDate() As System.Nullable(Of Date)
        Get
            Return Me._EventDate
        End Get
        Set
            ' VB's = on two Nullable values gives Nothing when either side is empty, so Equals is
            ' used to get a plain True or False. Two empty dates count as equal and raise nothing.
            ' An empty date against a set one counts as a change.
            If (Me._EventDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._EventDate = value
                Me.SendPropertyChanged("EventDate")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raised before the field is written, so a listener still sees the old value when it reads the
    ''' property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' The Nothing check means no event argument object is allocated when nothing is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
