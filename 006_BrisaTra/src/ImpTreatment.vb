' Maps one row of the dbo.impTreatments table to the impTreatment class for LINQ to SQL, exposing
' each column as a property that raises change notifications. A setter that receives a value equal
' to its backing field does nothing. Otherwise it calls SendPropertyChanging, overwrites the
' field, and calls SendPropertyChanged with the property's name, in that order. Rows loaded from
' the database bypass the setters because each Column attribute names its backing field as
' Storage. Nullable members are declared both with the ? suffix and with Nullable(Of ...), which
' are the same type.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.impTreatments")>
Public Class impTreatment
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One args object with an empty property name, shared by every instance and by every
    ''' PropertyChanging raise in this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _StartDate As Date

    Private _StartOnMorning As System.Nullable(Of Boolean)

    Private _FirstDayInputNumber As System.Nullable(Of Short)

    Private _InputsNumber As System.Nullable(Of Short)

    Private _DailyFrequency As System.Nullable(Of Short)

    ''' <summary>
    ''' The ? after the field name makes this Nullable(Of Decimal), the same type that InputDosage
    ''' returns.
    ''' </summary>
    Private _InputDosage? As Decimal

    Private _Booster As System.Nullable(Of Short)

    Private _OrdinanceNumber As String

    Private _MilkPeriod As System.Nullable(Of Decimal)

    Private _MilkPeriodAfterParturition As Decimal?

    Private _MeatPeriod As System.Nullable(Of Decimal)

    Private _PackagingId? As System.Guid

    Private _AdministrationWayId? As Short

    Private _EventId As System.Guid

    Private _MedicineId As String

    ''' <summary>
    ''' Sets no values: StartDate starts at Date.MinValue and every nullable or string member starts
    ''' at Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Marked IsPrimaryKey, so LINQ to SQL uses it to match this object to its row for updates and
    ''' deletes.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set(value As System.Guid)
            If ((Me._Id = value) _
                        = False) Then
                ' Notifies before the assignment so an observer that snapshots current values
                ' records the old Id.
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_StartDate", DbType:="Date NOT NULL")>
    Public Property StartDate() As Date
        Get
            Return Me._StartDate
        End Get
        Set(value As Date)
            ' Equality here is on the full Date value, time included, even though the column
            ' stores only a date.
            If (Me._StartDate = value) = False Then
                Me.SendPropertyChanging()
                Me._StartDate = value
                Me.SendPropertyChanged("StartDate")
            End If
        End Set
    End Property

    <Column(Storage:="_StartOnMorning", DbType:="Bit")>
    Public Property StartOnMorning() As System.Nullable(Of Boolean)
        Get
            Return Me._StartOnMorning
        End Get
        Set(value As System.Nullable(Of Boolean))
            ' Three states are distinct: Nothing, True and False. Moving between any two of them
            ' raises both events, and repeating the current one raises none.
            If (Me._StartOnMorning.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._StartOnMorning = value
                Me.SendPropertyChanged("StartOnMorning")
            End If
        End Set
    End Property

    <Column(Storage:="_FirstDayInputNumber", DbType:="SmallInt")>
    Public Property FirstDayInputNumber() As System.Nullable(Of Short)
        Get
            Return Me._FirstDayInputNumber
        End Get
        Set(value As System.Nullable(Of Short))
            ' Example: changing FirstDayInputNumber from 2 to 2 raises nothing; from 2 to Nothing
            ' raises both events, since Nullable Equals treats a value and no value as different.
            If (Me._FirstDayInputNumber.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._FirstDayInputNumber = value
                Me.SendPropertyChanged("FirstDayInputNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_InputsNumber", DbType:="SmallInt")>
    Public Property InputsNumber() As System.Nullable(Of Short)
        Get
            Return Me._InputsNumber
        End Get
        Set(value As System.Nullable(Of Short))
            If (Me._InputsNumber.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._InputsNumber = value
                Me.SendPropertyChanged("InputsNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_DailyFrequency", DbType:="SmallInt")>
    Public Property DailyFrequency() As System.Nullable(Of Short)
        Get
            Return Me._DailyFrequency
        End Get
        Set(value As System.Nullable(Of Short))
            If (Me._DailyFrequency.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._DailyFrequency = value
                Me.SendPropertyChanged("DailyFrequency")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(8,3) holds up to five digits before the point and three after, such as 12345.678;
    ''' this property does no rounding or range check of its own.
    ''' </summary>
    <Column(Storage:="_InputDosage", DbType:="Decimal(8,3)")>
    Public Property InputDosage() As Decimal?
        Get
            Return Me._InputDosage
        End Get
        Set(value As Decimal?)
            ' Decimal equality is by numeric value, so setting 1.50 over 1.5 raises no events even
            ' though the scale differs.
            If (Me._InputDosage.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._InputDosage = value
                Me.SendPropertyChanged("InputDosage")
            End If
        End Set
    End Property

    <Column(Storage:="_Booster", DbType:="SmallInt")>
    Public Property Booster() As System.Nullable(Of Short)
        Get
            Return Me._Booster
        End Get
        Set(value As System.Nullable(Of Short))
            If (Me._Booster.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Booster = value
                Me.SendPropertyChanged("Booster")
            End If
        End Set
    End Property

    <Column(Storage:="_OrdinanceNumber", DbType:="VarChar(20)")>
    Public Property OrdinanceNumber() As String
        Get
            Return Me._OrdinanceNumber
        End Get
        Set(value As String)
            ' Ordinal, null-tolerant comparison: Nothing over Nothing is no change, and a
            ' difference in letter case alone is a change. The VarChar(20) limit is not checked
            ' here.
            If (String.Equals(Me._OrdinanceNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._OrdinanceNumber = value
                Me.SendPropertyChanged("OrdinanceNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(4,1) allows at most three digits before the point and one after, so 999.9 is the
    ''' largest value the column holds.
    ''' </summary>
    <Column(Storage:="_MilkPeriod", DbType:="Decimal(4,1)")>
    Public Property MilkPeriod() As System.Nullable(Of Decimal)
        Get
            Return Me._MilkPeriod
        End Get
        Set(value As System.Nullable(Of Decimal))
            If (Me._MilkPeriod.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._MilkPeriod = value
                Me.SendPropertyChanged("MilkPeriod")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared with Decimal? instead of Nullable(Of Decimal); the setter logic is identical to
    ''' MilkPeriod's.
    ''' </summary>
    <Column(Storage:="_MilkPeriodAfterParturition", DbType:="Decimal(4,1)")>
    Public Property MilkPeriodAfterParturition() As Decimal?
        Get
            Return Me._MilkPeriodAfterParturition
        End Get
        Set(value As Decimal?)
            If (Me._MilkPeriodAfterParturition.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._MilkPeriodAfterParturition = value
                Me.SendPropertyChanged("MilkPeriodAfterParturition")
            End If
        End Set
    End Property

    <Column(Storage:="_MeatPeriod", DbType:="Decimal(4,1)")>
    Public Property MeatPeriod() As System.Nullable(Of Decimal)
        Get
            Return Me._MeatPeriod
        End Get
        Set(value As System.Nullable(Of Decimal))
            If (Me._MeatPeriod.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._MeatPeriod = value
                Me.SendPropertyChanged("MeatPeriod")
            End If
        End Set
    End Property

    <Column(Storage:="_PackagingId", DbType:="UniqueIdentifier")>
    Public Property PackagingId() As System.Nullable(Of System.Guid)
        Get
            Return Me._PackagingId
        End Get
        Set(value As System.Nullable(Of System.Guid))
            ' Nothing and a Guid are unequal here, so clearing PackagingId raises both events.
            If (Me._PackagingId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._PackagingId = value
                Me.SendPropertyChanged("PackagingId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short? is Nullable(Of Short), and SmallInt matches Short's range of -32768 to 32767.
    ''' </summary>
    <Column(Storage:="_AdministrationWayId", DbType:="SmallInt")>
    Public Property AdministrationWayId() As Short?
        Get
            Return Me._AdministrationWayId
        End Get
        Set(value As Short?)
            If (Me._AdministrationWayId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._AdministrationWayId = value
                Me.SendPropertyChanged("AdministrationWayId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike PackagingId, this is non-nullable in both the column and the property, so it has no
    ''' Nothing state.
    ''' </summary>
    <Column(Storage:="_EventId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property EventId() As System.Guid
        Get
            Return Me._EventId
        End Get
        Set(value As System.Guid)
            If (Me._EventId = value) = False Then
                Me.SendPropertyChanging()
                Me._EventId = value
                Me.SendPropertyChanged("EventId")
            End If
        End Set
    End Property

    <Column(Storage:="_MedicineId", DbType:="VarChar(30)")>
    Public Property MedicineId() As String
        Get
            Return Me._MedicineId
        End Get
        Set(value As String)
            ' Uses the same string comparison rule as OrdinanceNumber, here against a VarChar(30)
            ' column.
            If (String.Equals(Me._MedicineId, value) = False) Then
                Me.SendPropertyChanging()
                Me._MedicineId = value
                Me.SendPropertyChanged("MedicineId")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises nothing when no handler is attached; otherwise it hands every handler the shared
    ''' empty-name args. Overridable for subclasses.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates new args on each call because, unlike the changing notice, this one carries the
    ''' property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
