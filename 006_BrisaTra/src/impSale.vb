' Maps one row of the dbo.impSales table to the impSale class for LINQ to SQL, with a property per
' column that notifies listeners before and after each real change. Setters skip equal values, so
' no events fire when a value is reassigned unchanged. On a difference they call
' SendPropertyChanging, store the value, then call SendPropertyChanged with the property's name.
' LINQ to SQL fills the backing fields named in each Column Storage directly when reading rows, so
' loading raises no events.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.impSales")>
Public Class impSale
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared across all instances. Its empty name means PropertyChanging handlers cannot tell
    ''' which column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _MovDate As Date

    Private _RegisterNumber As String

    Private _AnimalId As System.Guid

    Private _RemarkId As String

    Private _ThirdId As String

    Private _Comment As String

    Private _KillingDate As Date?

    Private _SaleCauseId As String

    Private _ClientId As String

    Private _UnitPrice As Decimal?

    Private _InvoiceId As System.Nullable(Of System.Guid)

    Private _WeighingId? As System.Guid

    ''' <summary>
    ''' Leaves every field at its default: MovDate at Date.MinValue, and the strings, KillingDate,
    ''' UnitPrice and the nullable IDs at Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Primary key that LINQ to SQL uses to identify the row this object updates or deletes.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set(ByVal value As System.Guid)
            If ((Me._Id = value) = False) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_MovDate", DbType:="Date NOT NULL")>
    Public Property MovDate() As Date
        Get
            Return Me._MovDate
        End Get
        Set(ByVal value As Date)
            ' Compares date and time together, so a MovDate that differs only in time of day
            ' counts as a change, although the Date column keeps only the day.
            If (Me._MovDate = value) = False Then
                Me.SendPropertyChanging()
                Me._MovDate = value
                Me.SendPropertyChanged("MovDate")
            End If
        End Set
    End Property

    <Column(Storage:="_RegisterNumber", DbType:="VarChar(20)")>
    Public Property RegisterNumber() As String
        Get
            Return Me._RegisterNumber
        End Get
        Set(ByVal value As String)
            ' String.Equals here is case-sensitive and handles Nothing on either side; a value
            ' longer than the VarChar(20) column is not rejected here.
            If (String.Equals(Me._RegisterNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._RegisterNumber = value
                Me.SendPropertyChanged("RegisterNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property AnimalId() As System.Guid
        Get
            Return Me._AnimalId
        End Get
        Set(ByVal value As System.Guid)
            ' A plain Guid, unlike the nullable InvoiceId and WeighingId, so it has no Nothing
            ' state and the column is NOT NULL.
            If ((Me._AnimalId = value) = False) Then
                Me.SendPropertyChanging()
                Me._AnimalId = value
                Me.SendPropertyChanged("AnimalId")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkId", DbType:="VarChar(30)")>
    Public Property RemarkId() As String
        Get
            Return Me._RemarkId
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._RemarkId, value) = False) Then
                Me.SendPropertyChanging()
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    <Column(Storage:="_ThirdId", DbType:="VarChar(40)")>
    Public Property ThirdId() As String
        Get
            Return Me._ThirdId
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ThirdId, value) = False) Then
                Me.SendPropertyChanging()
                Me._ThirdId = value
                Me.SendPropertyChanged("ThirdId")
            End If
        End Set
    End Property

    <Column(Storage:="_Comment", DbType:="VarChar(250)")>
    Public Property Comment() As String
        Get
            Return Me._Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._Comment = value
                Me.SendPropertyChanged("Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_KillingDate", DbType:="Date")>
    Public Property KillingDate() As Date?
        Get
            Return Me._KillingDate
        End Get
        Set(ByVal value As Date?)
            ' Nullable Equals: Nothing to Nothing is no change, while Nothing to a date, or a date
            ' to Nothing, raises both events.
            If (Me._KillingDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._KillingDate = value
                Me.SendPropertyChanged("KillingDate")
            End If
        End Set
    End Property

    <Column(Storage:="_SaleCauseId", DbType:="VarChar(30)")>
    Public Property SaleCauseId() As String
        Get
            Return Me._SaleCauseId
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SaleCauseId, value) = False) Then
                Me.SendPropertyChanging()
                Me._SaleCauseId = value
                Me.SendPropertyChanged("SaleCauseId")
            End If
        End Set
    End Property

    <Column(Storage:="_ClientId", DbType:="VarChar(40)")>
    Public Property ClientId() As String
        Get
            Return Me._ClientId
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ClientId, value) = False) Then
                Me.SendPropertyChanging()
                Me._ClientId = value
                Me.SendPropertyChanged("ClientId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(19,4) gives fifteen digits before the point and four after. Equality is numeric, so
    ''' assigning 12.5000 over 12.5 raises nothing.
    ''' </summary>
    <Column(Storage:="_UnitPrice", DbType:="Decimal(19,4)")>
    Public Property UnitPrice() As Decimal?
        Get
            Return Me._UnitPrice
        End Get
        Set(ByVal value As Decimal?)
            If (Me._UnitPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._UnitPrice = value
                Me.SendPropertyChanged("UnitPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_InvoiceId", DbType:="UniqueIdentifier")>
    Public Property InvoiceId() As System.Nullable(Of System.Guid)
        Get
            Return Me._InvoiceId
        End Get
        Set(ByVal value As System.Nullable(Of System.Guid))
            If (Me._InvoiceId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._InvoiceId = value
                Me.SendPropertyChanged("InvoiceId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Guid? and the Nullable(Of Guid) used by InvoiceId are the same type, so this setter follows
    ''' the same Nothing rules.
    ''' </summary>
    <Column(Storage:="_WeighingId", DbType:="UniqueIdentifier")>
    Public Property WeighingId() As Guid?
        Get
            Return Me._WeighingId
        End Get
        Set(ByVal value As Guid?)
            If (Me._WeighingId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._WeighingId = value
                Me.SendPropertyChanged("WeighingId")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises only when a handler is attached, and the same shared args object goes out for every
    ''' property. Overridable.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates args with the property name on each call; this is the only place a listener learns
    ''' which column changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
