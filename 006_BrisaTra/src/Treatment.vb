' Maps rows of dbo.Treatments to Treatment objects for LINQ to SQL. The columns cover identifiers
' of related records, a start and end date, several SmallInt counts and codes, a dosage, an
' optional text number and three optional decimal periods. Each setter compares the new value with
' its backing field using a comparison suited to the type. Only on a difference does it raise
' PropertyChanging, assign, then raise PropertyChanged with the property's own name. The order
' matters because the change tracker copies the entity on PropertyChanging, so raising it after
' the assignment would record the new value as the original.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

<Table(Name:="dbo.Treatments")> _
Public Class Treatment
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Private Fields"
    ''' <summary>
    ''' Fields mirror the column list: value types for NOT NULL columns, Nullable for columns that
    ''' allow NULL, and String for the VarChar column, which can hold Nothing.
    ''' </summary>
    Private _Id As Guid
    Private _EventsId As Global.System.Nullable(Of Guid)
    Private _BreedingSpeciesId As Guid
    Private _PackagingId As Guid
    Private _PrescriptionId As Guid?
    Private _AdministrationWayId As Short
    Private _StartDate As Date
    Private _EndDate As Date
    Private _StartOnMorning As Short
    Private _EndOnMorning As Short
    Private _FirstDayInputNumber As Short
    Private _InputsNumber As Short
    Private _DailyFrequency As Short
    Private _InputDosage As Decimal
    Private _Booster As Short
    Private _OrdinanceNumber As String
    Private _MilkPeriod As Decimal?
    Private _MilkPeriodAfterParturition As Decimal?
    Private _MeatPeriod As Decimal?
#End Region

#Region "Public Properties"
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As Guid
        Get
            Return Me._Id
        End Get
        Set
            ' Guid compares with <> directly; the Guid? properties use Equals instead because <>
            ' with a Nothing operand yields Nothing, which If treats as False.
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_EventsId", DbType:="UniqueIdentifier")> _
    Public Property EventsId() As Guid?
        Get
            Return Me._EventsId
        End Get
        Set
            If (Not Me._EventsId.Equals(value)) Then
                Me.SendPropertyChanging()
                Me._EventsId = value
                Me.SendPropertyChanged("EventsId")
            End If
        End Set
    End Property

    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")> _
    Public Property BreedingSpeciesId() As Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set
            If (Me._BreedingSpeciesId <> value) Then
                Me.SendPropertyChanging()
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property

    <Column(Storage:="_PackagingId", DbType:="UniqueIdentifier NOT NULL")> _
    Public Property PackagingId() As Guid
        Get
            Return Me._PackagingId
        End Get
        Set
            If (Me._PackagingId <> value) Then
                Me.SendPropertyChanging()
                Me._PackagingId = value
                Me.SendPropertyChanged("PackagingId")
            End If
        End Set
    End Property

    <Column(Storage:="_PrescriptionId", DbType:="UniqueIdentifier")> _
    Public Property PrescriptionId() As Guid?
        Get
            Return Me._PrescriptionId
        End Get
        Set(value As Guid?)
            If (Not Me._PrescriptionId.Equals(value)) Then
                Me.SendPropertyChanging()
                Me._PrescriptionId = value
                Me.SendPropertyChanged("PrescriptionId")
            End If
        End Set
    End Property

    <Column(Storage:="_AdministrationWayId", DbType:="SmallInt NOT NULL")> _
    Public Property AdministrationWayId() As Short
        Get
            Return Me._AdministrationWayId
        End Get
        Set(value As Short)
            ' Only the numeric value is compared and no range check applies, so any Short from
            ' -32768 to 32767 is stored as given, matching the SmallInt column range.
            If (Me._AdministrationWayId <> value) Then
                Me.SendPropertyChanging()
                Me._AdministrationWayId = value
                Me.SendPropertyChanged("AdministrationWayId")
            End If
        End Set
    End Property

    <Column(Storage:="_StartDate", DbType:="Date NOT NULL")> _
    Public Property StartDate() As Date
        Get
            Return Me._StartDate
        End Get
        Set(ByVal value As Date)
            ' Date.Compare compares ticks only, so two values for the same instant with different
            ' Kind count as equal and raise nothing; the Date column keeps no time of day, so a
            ' time-only change fires events yet saves the same date.
            If Not (Date.Compare(Me._StartDate, value) = 0) Then
                Me.SendPropertyChanging()
                Me._StartDate = value
                Me.SendPropertyChanged("StartDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setters keep no ordering between StartDate and EndDate; each is compared and stored on
    ''' its own.
    ''' </summary>
    <Column(Storage:="_EndDate", DbType:="Date NOT NULL")> _
    Public Property EndDate() As Date
        Get
            Return Me._EndDate
        End Get
        Set(ByVal value As Date)
            If Not (Date.Compare(Me._EndDate, value) = 0) Then
                Me.SendPropertyChanging()
                Me._EndDate = value
                Me.SendPropertyChanged("EndDate")
            End If
        End Set
    End Property

    <Column(Storage:="_StartOnMorning", DbType:="SmallInt NOT NULL")> _
    Public Property StartOnMorning() As Short
        Get
            Return Me._StartOnMorning
        End Get
        Set(value As Short)
            If (Me._StartOnMorning <> value) Then
                Me.SendPropertyChanging()
                Me._StartOnMorning = value
                Me.SendPropertyChanged("StartOnMorning")
            End If
        End Set
    End Property

    <Column(Storage:="_EndOnMorning", DbType:="SmallInt NOT NULL")> _
    Public Property EndOnMorning() As Short
        Get
            Return Me._EndOnMorning
        End Get
        Set(value As Short)
            If (Me._EndOnMorning <> value) Then
                Me.SendPropertyChanging()
                Me._EndOnMorning = value
                Me.SendPropertyChanged("EndOnMorning")
            End If
        End Set
    End Property

    ''' <summary>
    ''' FirstDayInputNumber, InputsNumber and DailyFrequency are independent; no setter derives or
    ''' checks one against another.
    ''' </summary>
    <Column(Storage:="_FirstDayInputNumber", DbType:="SmallInt NOT NULL")> _
    Public Property FirstDayInputNumber() As Short
        Get
            Return Me._FirstDayInputNumber
        End Get
        Set(value As Short)
            If (Me._FirstDayInputNumber <> value) Then
                Me.SendPropertyChanging()
                Me._FirstDayInputNumber = value
                Me.SendPropertyChanged("FirstDayInputNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_InputsNumber", DbType:="SmallInt NOT NULL")> _
    Public Property InputsNumber() As Short
        Get
            Return Me._InputsNumber
        End Get
        Set(value As Short)
            If (Me._InputsNumber <> value) Then
                Me.SendPropertyChanging()
                Me._InputsNumber = value
                Me.SendPropertyChanged("InputsNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_DailyFrequency", DbType:="SmallInt NOT NULL")> _
    Public Property DailyFrequency() As Short
        Get
            Return Me._DailyFrequency
        End Get
        Set(value As Short)
            If (Me._DailyFrequency <> value) Then
                Me.SendPropertyChanging()
                Me._DailyFrequency = value
                Me.SendPropertyChanged("DailyFrequency")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(8,3) allows five digits before the point and three after, up to 99999.999;
    ''' Decimal.Compare treats 1.5 and 1.500 as equal, so changing only the scale fires no events.
    ''' </summary>
    <Column(Storage:="_InputDosage", DbType:="Decimal(8,3) NOT NULL")> _
    Public Property InputDosage() As Decimal
        Get
            Return Me._InputDosage
        End Get
        Set(ByVal value As Decimal)
            If Not (Decimal.Compare(Me._InputDosage, value) = 0) Then
                Me.SendPropertyChanging()
                Me._InputDosage = value
                Me.SendPropertyChanged("InputDosage")
            End If
        End Set
    End Property

    <Column(Storage:="_Booster", DbType:="SmallInt NOT NULL")> _
    Public Property Booster() As Short
        Get
            Return Me._Booster
        End Get
        Set(value As Short)
            If (Me._Booster <> value) Then
                Me.SendPropertyChanging()
                Me._Booster = value
                Me.SendPropertyChanged("Booster")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(20) holds at most 20 characters, and the column allows NULL, so Nothing is a valid
    ''' value.
    ''' </summary>
    <Column(Storage:="_OrdinanceNumber", DbType:="VarChar(20)")> _
    Public Property OrdinanceNumber() As String
        Get
            Return Me._OrdinanceNumber
        End Get
        Set(value As String)
            ' Shared String.Equals is ordinal and case-sensitive, so "ab" and "AB" differ and
            ' raise events, while two Nothing values count as equal.
            If Not (String.Equals(Me._OrdinanceNumber, value)) Then
                Me.SendPropertyChanging()
                Me._OrdinanceNumber = value
                Me.SendPropertyChanged("OrdinanceNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(4,1) keeps three digits before the point and one after, so the largest storable
    ''' value is 999.9; all three period properties use this type.
    ''' </summary>
    <Column(Storage:="_MilkPeriod", DbType:="Decimal(4,1)")> _
    Public Property MilkPeriod() As Decimal?
        Get
            Return Me._MilkPeriod
        End Get
        Set(ByVal value As Decimal?)
            ' Example: with _MilkPeriod holding 3.0, assigning 3 is equal under Equals because
            ' Decimal equality ignores scale, so no events fire; assigning Nothing fires both.
            If (Not Me._MilkPeriod.Equals(value)) Then
                Me.SendPropertyChanging()
                Me._MilkPeriod = value
                Me.SendPropertyChanged("MilkPeriod")
            End If
        End Set
    End Property

    <Column(Storage:="_MilkPeriodAfterParturition", DbType:="Decimal(4,1)")> _
    Public Property MilkPeriodAfterParturition() As Decimal?
        Get
            Return Me._MilkPeriodAfterParturition
        End Get
        Set(ByVal value As Decimal?)
            If (Not Me._MilkPeriodAfterParturition.Equals(value)) Then
                Me.SendPropertyChanging()
                Me._MilkPeriodAfterParturition = value
                Me.SendPropertyChanged("MilkPeriodAfterParturition")
            End If
        End Set
    End Property

    <Column(Storage:="_MeatPeriod", DbType:="Decimal(4,1)")> _
    Public Property MeatPeriod() As Decimal?
        Get
            Return Me._MeatPeriod
        End Get
        Set(ByVal value As Decimal?)
            If (Not Me._MeatPeriod.Equals(value)) Then
                Me.SendPropertyChanging()
                Me._MeatPeriod = value
                Me.SendPropertyChanged("MeatPeriod")
            End If
        End Set
    End Property
#End Region

#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Private Shared emptyChangingEventArgs As New ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Overridable so a subclass can add behaviour; because the args carry an empty name, handlers
    ''' cannot tell which property is about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If Not (Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region

#Region "INotifyPropertyChanged Members"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Receives the literal name passed by each setter; these strings must match the property names
    ''' for bindings that filter on PropertyName to react.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If Not (Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class
