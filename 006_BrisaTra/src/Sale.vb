' Maps rows of dbo.Sales for LINQ to SQL, where a sale is keyed by MovementId and records a
' ThirdId, a SaleCauseId, a UnitPrice and an optional InvoiceId and KillingDate. Each of the six
' setters compares the new value with its private field. When they differ, it raises
' PropertyChanging, stores the value and raises PropertyChanged with the property name, the
' sequence a DataContext relies on to capture the old state before an edit. Rows read from the
' database fill the Storage fields directly and raise nothing.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.Sales")>
Public Class Sale
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _MovementId As System.Guid
    
    Private _InvoiceId As System.Nullable(Of System.Guid)
    
    Private _SaleCauseId As Short
    
    Private _ThirdId As System.Guid
    
    ''' <summary>
    ''' Mapped to Decimal(19,4), so the column keeps four decimal places, and a value with more
    ''' digits after the point does not come back from a save unchanged.
    ''' </summary>
    Private _UnitPrice As Decimal
    
    Private _KillingDate As System.Nullable(Of Date)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MovementId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property MovementId() As System.Guid
        Get
            Return Me._MovementId
        End Get
        Set
            If ((Me._MovementId = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MovementId = Value
                Me.SendPropertyChanged("MovementId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceId", DbType:="UniqueIdentifier")>  _
    Public Property InvoiceId() As System.Nullable(Of System.Guid)
        Get
            Return Me._InvoiceId
        End Get
        Set
            If (Me._InvoiceId.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._InvoiceId = Value
                Me.SendPropertyChanged("InvoiceId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SaleCauseId", DbType:="SmallInt NOT NULL")>  _
    Public Property SaleCauseId() As Short
        Get
            Return Me._SaleCauseId
        End Get
        Set
            If ((Me._SaleCauseId = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SaleCauseId = Value
                Me.SendPropertyChanged("SaleCauseId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ThirdId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property ThirdId() As System.Guid
        Get
            Return Me._ThirdId
        End Get
        Set
            If ((Me._ThirdId = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ThirdId = Value
                Me.SendPropertyChanged("ThirdId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitPrice", DbType:="Decimal(19,4) NOT NULL")>  _
    Public Property UnitPrice() As Decimal
        Get
            Return Me._UnitPrice
        End Get
        Set
            ' Decimal equality is numeric, so changing 2.5 to 2.50 raises no events and keeps the
            ' old scale, and only a different amount marks the sale as changed.
            If ((Me._UnitPrice = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UnitPrice = Value
                Me.SendPropertyChanged("UnitPrice")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KillingDate", DbType:="Date")>  _
    Public Property KillingDate() As System.Nullable(Of Date)
        Get
            Return Me._KillingDate
        End Get
        Set
            ' With a Nullable(Of Date), Equals is true for two Nothing values and for two equal
            ' dates. Setting a KillingDate that was empty raises both events, and setting the same
            ' date again afterwards raises none.
            If (Me._KillingDate.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._KillingDate = Value
                Me.SendPropertyChanged("KillingDate")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Raised after the field is written, so handlers that read the property see the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
