' Maps four database tables (inseminations, remanences, prescriptions and packaging lots) to
' entity classes for LINQ to SQL, one class per table. Each class keeps its column values in
' private fields, and the Column attributes name those fields as Storage, so values loaded from
' the database go into the fields directly. Public setters handle changes made by the program:
' each compares the new value with the stored one and, only when they differ, raises
' PropertyChanging, writes the field and then raises PropertyChanged. The four classes share no
' state, and each declares its own copy of the notification members.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' Основная информация о событии осеменения
''' </summary>
<Table(Name:="dbo.Inseminations")>
Public Class Insemination
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Backing fields default to Guid.Empty, 0 or Nothing on a new instance until the program sets
    ''' them or a query fills them.
    ''' </summary>
    Private _EventsId As Guid
    Private _Dose As Decimal?
    Private _Fresh As Short
    Private _PrivateSeed As Short
    Private _SexedSemen As Short
    Private _OperationTime As Short?

    ''' <summary>
    ''' Because Storage names the private field, LINQ to SQL can read and write _EventsId without
    ''' going through the setter, so loading a row raises no change events.
    ''' </summary>
    <Column(Storage:="_EventsId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property EventsId As Guid
        Get
            Return Me._EventsId
        End Get
        Set(value As Guid)
            ' An equal value returns early, so assigning the current key again raises no
            ' notifications and does not mark the entity as changed.
            If (Me._EventsId <> value) Then
                ' PropertyChanging fires before the field is overwritten, so a listener such as a
                ' DataContext can still read the old value; writing first would hide that original
                ' from it.
                Me.SendPropertyChanging()
                Me._EventsId = value
                Me.SendPropertyChanged("EventsId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Доза, мл
    ''' </summary>
    <Column(Storage:="_Dose", DbType:="Decimal(8,3)")>
    Public Property Dose As Decimal?
        Get
            Return Me._Dose
        End Get
        Set(value As Decimal?)
            ' Nullable Equals treats two Nothing values as equal but Nothing and 0 as different.
            ' For example, Dose = Nothing followed by Dose = 0D raises both events, while a second
            ' Dose = 0D raises none.
            If Not Me._Dose.Equals(value) Then
                Me.SendPropertyChanging()
                Me._Dose = value
                Me.SendPropertyChanged("Dose")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SmallInt NOT NULL maps to a non-nullable Short, so a new instance already holds 0 here and
    ''' that 0 is written unless the program sets another value.
    ''' </summary>
    <Column(Storage:="_Fresh", DbType:="SmallInt NOT NULL")>
    Public Property Fresh As Short
        Get
            Return Me._Fresh
        End Get
        Set(value As Short)
            If (Me._Fresh <> value) Then
                Me.SendPropertyChanging()
                Me._Fresh = value
                Me.SendPropertyChanged("Fresh")
            End If
        End Set
    End Property

    <Column(Storage:="_PrivateSeed", DbType:="SmallInt NOT NULL")>
    Public Property PrivateSeed As Short
        Get
            Return Me._PrivateSeed
        End Get
        Set(value As Short)
            If (Me._PrivateSeed <> value) Then
                Me.SendPropertyChanging()
                Me._PrivateSeed = value
                Me.SendPropertyChanged("PrivateSeed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Семя сексированное
    ''' </summary>
    <Column(Storage:="_SexedSemen", DbType:="SmallInt NOT NULL")>
    Public Property SexedSemen As Short
        Get
            Return Me._SexedSemen
        End Get
        Set(value As Short)
            If (Me._SexedSemen <> value) Then
                Me.SendPropertyChanging()
                Me._SexedSemen = value
                Me.SendPropertyChanged("SexedSemen")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Время операции (мин)
    ''' </summary>
    <Column(Storage:="_OperationTime", DbType:="SmallInt")>
    Public Property OperationTime As Short?
        Get
            Return Me._OperationTime
        End Get
        Set(value As Short?)
            ' Same nullable comparison as Dose: moving from Nothing to 0 is a change, and moving
            ' from 15 to 15 is not.
            If Not Me._OperationTime.Equals(value) Then
                Me.SendPropertyChanging()
                Me._OperationTime = value
                Me.SendPropertyChanged("OperationTime")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both events are declared per class, so a listener has to subscribe to each entity instance
    ''' separately.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' One shared, read-only-in-practice args object with an empty property name serves every
    ''' PropertyChanging raised by every Insemination, so a handler cannot tell which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Called by each setter just before the assignment. It is Protected Overridable, so a subclass
    ''' can override it to run work before each change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' A fresh PropertyChangedEventArgs is built on each call because, unlike the changing
        ' event, it carries the specific property name.
        If (Not PropertyChangedEvent Is Nothing) Then RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class


''' <summary>
''' Follows the same field, attribute and notification pattern as Insemination, over the
''' dbo.Remanences table.
''' </summary>
<Table(Name:="dbo.Remanences")>
Public Class Remanence
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    Private _Id As Guid
    ''' <summary>
    ''' The only nullable key column in this class. Nothing stands for a row with no medicine
    ''' reference, while BreedingSpeciesId below must always hold a Guid.
    ''' </summary>
    Private _MedicineId As Guid?
    Private _BreedingSpeciesId As Guid
    Private _AdministrationWayId As Short
    ''' <summary>
    ''' Decimal(4,1) allows four digits with one after the point, so the column holds values from
    ''' -999.9 to 999.9.
    ''' </summary>
    Private _MilkPeriod As Decimal?
    Private _MilkPeriodAfterParturition As Decimal?
    Private _MeatPeriod As Decimal?


    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As Guid
        Get
            Return Me._Id
        End Get
        Set(value As Guid)
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Препарат
    ''' </summary>
    <Column(Storage:="_MedicineId", DbType:="UniqueIdentifier")>
    Public Property MedicineId As Guid?
        Get
            Return Me._MedicineId
        End Get
        Set(value As Guid?)
            ' Nothing and Guid.Empty count as different values here, so switching between them
            ' raises both events.
            If Not Me._MedicineId.Equals(value) Then
                Me.SendPropertyChanging()
                Me._MedicineId = value
                Me.SendPropertyChanged("MedicineId")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Вид сельскохозяйственных животных
    ''' </summary>
    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingSpeciesId As Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set(value As Guid)
            If (Me._BreedingSpeciesId <> value) Then
                Me.SendPropertyChanging()
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Путь введения
    ''' </summary>
    <Column(Storage:="_AdministrationWayId", DbType:="SmallInt NOT NULL")>
    Public Property AdministrationWayId As Short
        Get
            Return Me._AdministrationWayId
        End Get
        Set(value As Short)
            ' Short comparison by value. Assigning the same number again is a no-op for change
            ' tracking.
            If (Me._AdministrationWayId <> value) Then
                Me.SendPropertyChanging()
                Me._AdministrationWayId = value
                Me.SendPropertyChanged("AdministrationWayId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Срок выведения при введении внутриматочно (внесосочно), внутрикожно, накожно, подкожно, дней, для молока
    ''' </summary>
    <Column(Storage:="_MilkPeriod", DbType:="Decimal(4,1)")>
    Public Property MilkPeriod As Decimal?
        Get
            Return Me._MilkPeriod
        End Get
        Set(value As Decimal?)
            If Not Me._MilkPeriod.Equals(value) Then
                Me.SendPropertyChanging()
                Me._MilkPeriod = value
                Me.SendPropertyChanged("MilkPeriod")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Срок выведения после отёла, дней, для молока
    ''' </summary>
    <Column(Storage:="_MilkPeriodAfterParturition", DbType:="Decimal(4,1)")>
    Public Property MilkPeriodAfterParturition As Decimal?
        Get
            Return Me._MilkPeriodAfterParturition
        End Get
        Set(value As Decimal?)
            If Not Me._MilkPeriodAfterParturition.Equals(value) Then
                Me.SendPropertyChanging()
                Me._MilkPeriodAfterParturition = value
                Me.SendPropertyChanged("MilkPeriodAfterParturition")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Срок выведения при введении внутриматочно (внесосочно), внутрикожно, накожно, подкожно, дней, для мяса
    ''' </summary>
    <Column(Storage:="_MeatPeriod", DbType:="Decimal(4,1)")>
    Public Property MeatPeriod As Decimal?
        Get
            Return Me._MeatPeriod
        End Get
        Set(value As Decimal?)
            If Not Me._MeatPeriod.Equals(value) Then
                Me.SendPropertyChanging()
                Me._MeatPeriod = value
                Me.SendPropertyChanged("MeatPeriod")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' Uses this class's own shared empty-name args, which are separate from the ones in
        ' Insemination. Handlers on a Remanence likewise cannot tell which property is changing.
        If (Not PropertyChangingEvent Is Nothing) Then RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not PropertyChangedEvent Is Nothing) Then RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class


''' <summary>
''' Holds one label per Id and uses the same notify-then-assign setters as the other classes.
''' </summary>
<Table(Name:="dbo.Prescriptions")>
Public Class Prescription
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    Private _Id As Guid
    Private _Label As String

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As Guid
        Get
            Return Me._Id
        End Get
        Set(value As Guid)
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False tells LINQ to SQL that the column rejects nulls. The setter itself does not
    ''' check, so Label can hold Nothing in memory until the row is submitted.
    ''' </summary>
    <Column(Storage:="_Label", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property Label As String
        Get
            Return Me._Label
        End Get
        Set(value As String)
            ' Shared String.Equals is ordinal and case-sensitive and treats Nothing and "" as
            ' different. For example, changing "abc" to "ABC" raises both events, while Nothing to
            ' Nothing raises none.
            If Not String.Equals(Me._Label, value) Then
                Me.SendPropertyChanging()
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not PropertyChangedEvent Is Nothing) Then RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class


''' <summary>
''' Links a packaging record to a breeding species through two required Guid columns and carries an
''' optional lot number.
''' </summary>
<Table(Name:="dbo.PackagingLots")>
Public Class PackagingLot
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    Private _Id As Guid
    Private _PackagingId As Guid
    Private _BreedingSpeciesId As Guid
    ''' <summary>
    ''' Unlike Label, this column allows nulls, so Nothing is a valid stored value for the lot
    ''' number.
    ''' </summary>
    Private _Number As String

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As Guid
        Get
            Return Me._Id
        End Get
        Set(value As Guid)
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Упаковка
    ''' </summary>
    <Column(Storage:="_PackagingId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property PackagingId As Guid
        Get
            Return Me._PackagingId
        End Get
        Set(value As Guid)
            If (Me._PackagingId <> value) Then
                Me.SendPropertyChanging()
                Me._PackagingId = value
                Me.SendPropertyChanged("PackagingId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Вид сельскохозяйственных животных
    ''' </summary>
    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingSpeciesId As Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set(value As Guid)
            If (Me._BreedingSpeciesId <> value) Then
                Me.SendPropertyChanging()
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Номер или серия
    ''' </summary>
    <Column(Storage:="_Number", DbType:="VarChar(50)")>
    Public Property Number As String
        Get
            Return Me._Number
        End Get
        Set(value As String)
            ' Same ordinal, null-aware comparison as Prescription.Label, so trailing spaces or a
            ' change in letter case count as a change.
            If Not String.Equals(Me._Number, value) Then
                Me.SendPropertyChanging()
                Me._Number = value
                Me.SendPropertyChanged("Number")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Raised before every field write in this class, with the shared empty-name args declared just
    ''' above.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Passes the literal name given by the setter, so renaming a property without updating its
        ' string would send the old name to listeners.
        If (Not PropertyChangedEvent Is Nothing) Then RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
