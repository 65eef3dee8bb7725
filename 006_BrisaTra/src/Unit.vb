''' <summary>
''' Maps rows of dbo.Units to objects for LINQ to SQL, each holding a Label, an optional Symbol, an
''' optional ConvertionRate and an optional Filter, keyed by a SmallInt Id. Each setter compares the
''' old and new values and, only when they differ, raises PropertyChanging, stores the field, then
''' raises PropertyChanged with the property name. This is the same pattern the Animal mapping uses.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Units")> _
Public Class Unit
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' A Short matching SmallInt, so keys range from -32768 to 32767; a new instance holds 0.
    ''' </summary>
    Private _Id As Short
    
    Private _UnitKindId As Integer
    
    Private _Label As String
    
    Private _ConvertionRate As System.Nullable(Of Decimal)
    
    Private _Filter As System.Nullable(Of Short)
    
    Private _Symbol As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="SmallInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Short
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitKindId", DbType:="Int NOT NULL")>  _
    Public Property UnitKindId() As Integer
        Get
            Return Me._UnitKindId
        End Get
        Set
            If ((Me._UnitKindId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UnitKindId = value
                Me.SendPropertyChanged("UnitKindId")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CanBeNull False tells the mapping that Label must not be NULL, but the setter itself accepts
    ''' Nothing and raises the events like any other change.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Label", DbType:="VarChar(30) NOT NULL", CanBeNull:=false)>  _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(19,12) allows 7 digits before the point and 12 after. The setter neither rounds nor
    ''' range-checks, so 12345678.5, with 8 integer digits, is held here even though it exceeds the
    ''' column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConvertionRate", DbType:="Decimal(19,12)")>  _
    Public Property ConvertionRate() As System.Nullable(Of Decimal)
        Get
            Return Me._ConvertionRate
        End Get
        Set
            ' Decimal equality ignores scale, so changing 1.0 to 1.00 raises no events and the
            ' field keeps 1.0.
            If (_ConvertionRate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ConvertionRate = value
                Me.SendPropertyChanged("ConvertionRate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Filter", DbType:="SmallInt")>  _
    Public Property Filter() As System.Nullable(Of Short)
        Get
            Return Me._Filter
        End Get
        Set
            ' Compared through Nullable.Equals: Nothing to Nothing is no change, but Nothing to 0
            ' is.
            If (_Filter.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Filter = value
                Me.SendPropertyChanged("Filter")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Symbol", DbType:="VarChar(30)")>  _
    Public Property Symbol() As String
        Get
            Return Me._Symbol
        End Get
        Set
            If (String.Equals(Me._Symbol, value) = false) Then
                Me.SendPropertyChanging
                Me._Symbol = value
                Me.SendPropertyChanged("Symbol")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' One shared args object serves every property, so listeners learn only that this Unit is
    ''' about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' The check reads the hidden delegate field, which is Nothing until a handler is attached,
        ' so with no listener nothing is allocated or raised.
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
