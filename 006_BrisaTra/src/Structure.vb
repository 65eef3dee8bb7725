''' <summary>
''' Maps four database tables to LINQ to SQL entity classes, each a set of column-bound properties
''' over private backing fields. Every setter follows the same sequence: compare the incoming value
''' with the stored one, and only when they differ raise PropertyChanging, write the field, then
''' raise PropertyChanged with the property's name. The Storage names in each ColumnAttribute point
''' LINQ to SQL at the backing fields, so rows read from the database are written straight into the
''' fields, without passing through the setters or raising events. Each class keeps one static empty
''' PropertyChangingEventArgs that all its instances reuse, while every PropertyChanged call gets
''' fresh arguments.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Diagnoses")>
Public Class Diagnose
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Primary key column. Because IsPrimaryKey is set, LINQ to SQL uses this value to find the row
    ''' for updates and deletes and to key its identity cache, so changing it on an attached entity
    ''' changes which row the entity stands for.
    ''' </summary>
    Private _EventsId As System.Guid

    Private _DiagnosisKindId As Short

    Private _Result As Short

    ''' <summary>
    ''' Nullable fields map to the nullable SmallInt columns: Nothing here is read and written as
    ''' SQL NULL, while the non-nullable Short fields above always hold a number and start at 0.
    ''' </summary>
    Private _Number As System.Nullable(Of Short)

    Private _Gender As System.Nullable(Of Short)

    Private _Age As System.Nullable(Of Short)

    ''' <summary>
    ''' Takes no arguments because LINQ to SQL creates instances this way when it reads rows. Fields
    ''' start at their defaults: Guid.Empty, 0 and Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventsId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>
    Public Property EventsId() As System.Guid
        Get
            Return Me._EventsId
        End Get
        Set
            ' Guid equality compares the value, not a reference. Assigning the same Guid again
            ' therefore raises no events, and the change tracker does not see the entity as
            ' modified.
            If ((Me._EventsId = Value) _
            = false) Then
                ' Must run before the field is written: LINQ to SQL handles PropertyChanging by
                ' copying the entity's original values. If the assignment came first, the old
                ' value would be lost and the update could not be worked out correctly.
                Me.SendPropertyChanging
                Me._EventsId = Value
                ' Raised only after the field holds the new value, so a handler that reads
                ' EventsId sees the updated Guid.
                Me.SendPropertyChanged("EventsId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiagnosisKindId", DbType:="SmallInt NOT NULL")>
    Public Property DiagnosisKindId() As Short
        Get
            Return Me._DiagnosisKindId
        End Get
        Set
            If ((Me._DiagnosisKindId = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._DiagnosisKindId = Value
                Me.SendPropertyChanged("DiagnosisKindId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Result", DbType:="SmallInt NOT NULL")>
    Public Property Result() As Short
        Get
            Return Me._Result
        End Get
        Set
            If ((Me._Result = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._Result = Value
                Me.SendPropertyChanged("Result")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Number", DbType:="SmallInt")>
    Public Property Number() As System.Nullable(Of Short)
        Get
            Return Me._Number
        End Get
        Set
            ' Nullable.Equals is used rather than =, because in VB comparing with Nothing gives
            ' Nothing, which If treats as False. For example, going from Nothing to 5 with = would
            ' leave the condition unmet and the change would be skipped; Equals returns False, so
            ' the change is made. Nothing to Nothing counts as equal and raises nothing.
            If (Me._Number.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._Number = Value
                Me.SendPropertyChanged("Number")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Gender", DbType:="SmallInt")>
    Public Property Gender() As System.Nullable(Of Short)
        Get
            Return Me._Gender
        End Get
        Set
            If (Me._Gender.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._Gender = Value
                Me.SendPropertyChanged("Gender")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Age", DbType:="SmallInt")>
    Public Property Age() As System.Nullable(Of Short)
        Get
            Return Me._Age
        End Get
        Set
            If (Me._Age.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._Age = Value
                Me.SendPropertyChanged("Age")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised with an empty property name before any mapped property changes. LINQ to SQL change
    ''' tracking subscribes here.
    ''' </summary>
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One instance is shared by every Diagnose and every property. Its empty name tells handlers
    ''' that some property is about to change, but not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Overridable, so a derived class can intercept or add to the notification that comes before
    ''' every property write.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field that VB creates behind the PropertyChanging
        ' event. It is Nothing when no handler is attached, and then nothing is raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
        = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
        = true) Then
            ' A new argument object is built for each call so it can carry the property's name;
            ' for example, setting Result from 0 to 2 raises it with "Result".
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Same mapping and notification pattern as Diagnose, for three SmallInt and Guid columns that are
''' all NOT NULL.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Parturitions")>
Public Class Parturition
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Sole primary key, so there is one Parturition row per EventsId value.
    ''' </summary>
    Private _EventsId As System.Guid

    Private _Rank As Short

    ''' <summary>
    ''' Non-nullable Short: an unset value is saved as 0, not NULL.
    ''' </summary>
    Private _KinshipDeclarationKind As Short

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventsId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>
    Public Property EventsId() As System.Guid
        Get
            Return Me._EventsId
        End Get
        Set
            If ((Me._EventsId = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._EventsId = Value
                Me.SendPropertyChanged("EventsId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Rank", DbType:="SmallInt NOT NULL")>
    Public Property Rank() As Short
        Get
            Return Me._Rank
        End Get
        Set
            ' Short comparison by value. A repeated assignment of the same Rank leaves the entity
            ' unmodified.
            If ((Me._Rank = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._Rank = Value
                Me.SendPropertyChanged("Rank")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_KinshipDeclarationKind", DbType:="SmallInt NOT NULL")>
    Public Property KinshipDeclarationKind() As Short
        Get
            Return Me._KinshipDeclarationKind
        End Get
        Set
            If ((Me._KinshipDeclarationKind = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._KinshipDeclarationKind = Value
                Me.SendPropertyChanged("KinshipDeclarationKind")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Separate from Diagnose's shared instance. Each class keeps its own static copy, created once
    ''' when the class is first used.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
        = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' When no handler is attached, no event-argument object is created at all.
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
        = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Maps the Medicines table; its key is Id rather than EventsId, and it adds a string column next
''' to the Guid and SmallInt columns.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Medicines")>
Public Class Medicine
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    Private _Id As System.Guid

    ''' <summary>
    ''' A Guid field starts as Guid.Empty, not Nothing. Because the column is NOT NULL, an entity
    ''' saved without setting this stores Guid.Empty.
    ''' </summary>
    Private _BreedingSpeciesId As System.Guid

    Private _MedicineCategoryId As Short

    Private _UnitId As Short

    Private _AdministrationWayId As Short

    Private _Label As String

    ''' <summary>
    ''' Stored as Short to match the SmallInt column. Any Short is accepted here; nothing limits it
    ''' to two values.
    ''' </summary>
    Private _Visible As Short

    Private _ForbiddenForMilk As Short

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set
            ' Same compare, notify, write, notify sequence as the other key properties; LINQ to
            ' SQL generally rejects changing a primary key on an entity it is already tracking.
            If ((Me._Id = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._Id = Value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set
            If ((Me._BreedingSpeciesId = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._BreedingSpeciesId = Value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MedicineCategoryId", DbType:="SmallInt NOT NULL")>
    Public Property MedicineCategoryId() As Short
        Get
            Return Me._MedicineCategoryId
        End Get
        Set
            If ((Me._MedicineCategoryId = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._MedicineCategoryId = Value
                Me.SendPropertyChanged("MedicineCategoryId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitId", DbType:="SmallInt NOT NULL")>
    Public Property UnitId() As Short
        Get
            Return Me._UnitId
        End Get
        Set
            If ((Me._UnitId = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._UnitId = Value
                Me.SendPropertyChanged("UnitId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdministrationWayId", DbType:="SmallInt NOT NULL")>
    Public Property AdministrationWayId() As Short
        Get
            Return Me._AdministrationWayId
        End Get
        Set
            If ((Me._AdministrationWayId = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._AdministrationWayId = Value
                Me.SendPropertyChanged("AdministrationWayId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=false marks the column as not accepting NULL, but the setter below still accepts
    ''' Nothing. The VarChar(100) length is not checked here either; a longer string is only caught
    ''' by the database.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Label", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set
            ' The shared String.Equals handles Nothing on either side without throwing. It
            ' compares ordinally, so Nothing and "" count as different and switching between them
            ' raises both events, while "Abc" and "abc" also count as different.
            If (String.Equals(Me._Label, Value) = false) Then
                Me.SendPropertyChanging
                Me._Label = Value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Visible", DbType:="SmallInt NOT NULL")>
    Public Property Visible() As Short
        Get
            Return Me._Visible
        End Get
        Set
            If ((Me._Visible = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._Visible = Value
                Me.SendPropertyChanged("Visible")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ForbiddenForMilk", DbType:="SmallInt NOT NULL")>
    Public Property ForbiddenForMilk() As Short
        Get
            Return Me._ForbiddenForMilk
        End Get
        Set
            ' Changes between any two different Short values raise the events; 0 to 1 and 1 to 2
            ' are treated the same way.
            If ((Me._ForbiddenForMilk = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._ForbiddenForMilk = Value
                Me.SendPropertyChanged("ForbiddenForMilk")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A subscriber that throws stops the setter before the field is written, because this event is
    ''' raised first.
    ''' </summary>
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
        = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
        = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Maps the PlacesHistories table, linking an AnimalId to up to two optional place keys from a
''' begin date.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PlacesHistories")>
Public Class PlacesHistory
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    Private _Id As System.Guid

    ''' <summary>
    ''' A nullable Guid maps the nullable UniqueIdentifier column: Nothing saves NULL, and reading
    ''' NULL gives back Nothing, not Guid.Empty.
    ''' </summary>
    Private _MainPlaceId As System.Nullable(Of System.Guid)

    Private _SecondaryPlaceId As System.Nullable(Of System.Guid)

    Private _AnimalId As System.Guid

    ''' <summary>
    ''' VB Date is a full DateTime, but the column type is SQL Date, which stores only the day. A
    ''' time part set here is not kept when the row is saved.
    ''' </summary>
    Private _BeginDate As Date

    Private _HoursPerDay As Short

    Private _InitialPlace As Short

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set
            If ((Me._Id = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._Id = Value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MainPlaceId", DbType:="UniqueIdentifier")>
    Public Property MainPlaceId() As System.Nullable(Of System.Guid)
        Get
            Return Me._MainPlaceId
        End Get
        Set
            ' Nullable(Of Guid).Equals treats two Nothing values as equal and Nothing against any
            ' Guid as different, so clearing the place raises both events.
            If (Me._MainPlaceId.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._MainPlaceId = Value
                Me.SendPropertyChanged("MainPlaceId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SecondaryPlaceId", DbType:="UniqueIdentifier")>
    Public Property SecondaryPlaceId() As System.Nullable(Of System.Guid)
        Get
            Return Me._SecondaryPlaceId
        End Get
        Set
            If (Me._SecondaryPlaceId.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._SecondaryPlaceId = Value
                Me.SendPropertyChanged("SecondaryPlaceId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property AnimalId() As System.Guid
        Get
            Return Me._AnimalId
        End Get
        Set
            If ((Me._AnimalId = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._AnimalId = Value
                Me.SendPropertyChanged("AnimalId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BeginDate", DbType:="Date NOT NULL")>
    Public Property BeginDate() As Date
        Get
            Return Me._BeginDate
        End Get
        Set
            ' The comparison uses the full DateTime. Changing only the time of day, for example
            ' from 08:00 to 09:00 on the same day, counts as a change and raises events, even
            ' though the stored Date value stays the same.
            If ((Me._BeginDate = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._BeginDate = Value
                Me.SendPropertyChanged("BeginDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HoursPerDay", DbType:="SmallInt NOT NULL")>
    Public Property HoursPerDay() As Short
        Get
            Return Me._HoursPerDay
        End Get
        Set
            ' No range is enforced in the setter; any Short from -32768 to 32767 is stored and
            ' passed to the SmallInt column.
            If ((Me._HoursPerDay = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._HoursPerDay = Value
                Me.SendPropertyChanged("HoursPerDay")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InitialPlace", DbType:="SmallInt NOT NULL")>
    Public Property InitialPlace() As Short
        Get
            Return Me._InitialPlace
        End Get
        Set
            ' Compared by value like the other Short columns. A value of 0 is also the default for
            ' a new instance, so assigning 0 to a fresh entity raises nothing.
            If ((Me._InitialPlace = Value) _
            = false) Then
                Me.SendPropertyChanging
                Me._InitialPlace = Value
                Me.SendPropertyChanged("InitialPlace")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after each actual change, carrying the property name, for example "BeginDate" or
    ''' "MainPlaceId".
    ''' </summary>
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Static, so it exists once for all PlacesHistory instances; because it has no per-property
    ''' data, sharing it is enough for the changing notification.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
        = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Same null check as the other classes: with no subscribers, setters still update the
        ' field but no notification is made.
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
        = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
