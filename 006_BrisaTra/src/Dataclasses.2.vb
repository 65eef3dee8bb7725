' Maps three SQL Server tables, dbo.ThirdFunctions, dbo.Weighings and dbo.AnimalManualGroups, to
' LINQ to SQL entity classes whose properties stand for the table columns. Each setter compares
' the incoming value with its private field and, only when they differ, raises PropertyChanging,
' writes the field, then raises PropertyChanged with the property name. The Column attributes name
' the private fields as Storage, so LINQ to SQL reads and writes those fields directly when
' loading rows and needs no setter call. A DataContext that tracks changes depends on the changing
' notification arriving before each field write.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Microsoft.VisualBasic.CallType

<Table(Name:="dbo.ThirdFunctions")> _
Partial Public Class ThirdFunction
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Backing field for the primary key column; its name must match the Storage string of the Id
    ''' property exactly, or the mapping breaks.
    ''' </summary>
    Private _Id As System.Guid

    Private _BreedingSpeciesId As System.Guid

    Private _ThirdId As System.Guid

    ''' <summary>
    ''' Int16 matches the SmallInt column type, so values must lie between -32768 and 32767.
    ''' </summary>
    Private _WorkFunctionId As System.Int16


    ''' <summary>
    ''' Empty constructor, so every field keeps its type default until it is assigned or filled from
    ''' a database row.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' IsPrimaryKey marks this column as the identity LINQ to SQL uses to match instances to rows
    ''' for updates and deletes.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set(value As System.Guid)
            ' Assigning the current value again raises no events, so an unchanged entity is never
            ' reported as modified.
            If (Me._Id <> value) Then
                ' The changing event is raised before the field is written, so a listener still
                ' sees the old value at that moment.
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property


    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set(value As System.Guid)
            If (Me._BreedingSpeciesId <> value) Then
                Me.SendPropertyChanging()
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property


    <Column(Storage:="_ThirdId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property ThirdId() As System.Guid
        Get
            Return Me._ThirdId
        End Get
        Set(value As System.Guid)
            If (Me._ThirdId <> value) Then
                Me.SendPropertyChanging()
                Me._ThirdId = value
                Me.SendPropertyChanged("ThirdId")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The property is spelled WorkfunctionId while the field is _WorkFunctionId; Storage must keep
    ''' the field spelling, and listeners receive the property spelling in the changed event.
    ''' </summary>
    <Column(Storage:="_WorkFunctionId", DbType:="SmallInt NOT NULL")>
    Public Property WorkfunctionId() As System.Int16
        Get
            Return Me._WorkFunctionId
        End Get
        Set(value As System.Int16)
            If (Me._WorkFunctionId <> value) Then
                Me.SendPropertyChanging()
                Me._WorkFunctionId = value
                Me.SendPropertyChanged("WorkfunctionId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declaring the event creates a hidden PropertyChangingEvent delegate field, which
    ''' SendPropertyChanging tests for Nothing.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared argument object with an empty name serves every instance and every raise, so
    ''' changing handlers cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Overridable, so a derived class can add work to or replace the changing notification that
    ''' every setter calls.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is Nothing while no handler is attached, and then nothing is
        ' raised.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Gets the exact property name from each setter and builds a new argument object for every
    ''' call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Same change pattern as ThirdFunction, over a table that also holds a date, measurements and an
''' optional daily gain.
''' </summary>
<Table(Name:="dbo.Weighings")>
Public Class Weighing
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _Id As System.Guid

    Private _AnimalId As System.Guid

    Private _BreedingSpeciesId As System.Guid

    ''' <summary>
    ''' The column is SQL Date, so any time part of this DateTime is not kept in the database.
    ''' </summary>
    Private _WeighingDate As System.DateTime

    ''' <summary>
    ''' Decimal(10,4) gives six integer digits and four decimal places, so the largest storable
    ''' weight is 999999.9999.
    ''' </summary>
    Private _Weight As System.Decimal

    Private _Estimated As Int16

    Private _ChestSize As Integer

    ''' <summary>
    ''' Nullable, because the WeightDailyGain column is the only one in this class without NOT NULL.
    ''' </summary>
    Private _WeightDailyGain As System.Nullable(Of Decimal)

    Private _WeighingKindId As System.Int16



    Public Sub New()
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set(value As System.Guid)
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property


    <Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property AnimalId() As System.Guid
        Get
            Return Me._AnimalId
        End Get
        Set(value As System.Guid)
            If (Me._AnimalId <> value) Then
                Me.SendPropertyChanging()
                Me._AnimalId = value
                Me.SendPropertyChanged("AnimalId")
            End If
        End Set
    End Property


    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set(value As System.Guid)
            If (Me._BreedingSpeciesId <> value) Then
                Me.SendPropertyChanging()
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Reading a row back gives a DateTime at midnight of the stored day.
    ''' </summary>
    <Column(Storage:="_WeighingDate", DbType:="Date NOT NULL")>
    Public Property WeighingDate() As System.DateTime
        Get
            Return Me._WeighingDate
        End Get
        Set(value As System.DateTime)
            If (Me._WeighingDate <> value) Then
                Me.SendPropertyChanging()
                Me._WeighingDate = value
                Me.SendPropertyChanged("WeighingDate")
            End If
        End Set
    End Property


    <Column(Storage:="_Weight", DbType:="Decimal(10,4) NOT NULL")>
    Public Property Weight() As System.Decimal
        Get
            Return Me._Weight
        End Get
        Set(value As System.Decimal)
            If (Me._Weight <> value) Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property


    <Column(Storage:="_Estimated", DbType:="SmallInt NOT NULL")>
    Public Property Estimated() As Int16
        Get
            Return Me._Estimated
        End Get
        Set(value As Int16)
            ' Same guard as the other setters: events are raised only on a real change.
            If (Me._Estimated <> value) Then

                Me.SendPropertyChanging()
                Me._Estimated = value
                Me.SendPropertyChanged("Estimated")

            End If
        End Set
    End Property

    <Column(Storage:="_ChestSize", DbType:="Int NOT NULL")>
    Public Property ChestSize() As Integer
        Get
            Return Me._ChestSize
        End Get
        Set(value As Integer)
            If (Me._ChestSize <> value) Then

                Me.SendPropertyChanging()
                Me._ChestSize = value
                Me.SendPropertyChanged("ChestSize")

            End If
        End Set
    End Property


    ''' <summary>
    ''' Decimal(8,3) allows at most 99999.999, with three decimal places.
    ''' </summary>
    <Column(Storage:="_WeightDailyGain", DbType:="Decimal(8,3)")>
    Public Property WeightDailyGain() As System.Nullable(Of Decimal)
        Get
            Return Me._WeightDailyGain
        End Get
        Set(value As System.Nullable(Of Decimal))
            ' Uses Equals instead of <> because in Visual Basic <> on a Nullable gives Nothing
            ' when either side is Nothing, and If treats that as False; for example, going from
            ' Nothing to 0.250 would then be skipped, whereas Equals returns False and the new
            ' value is stored.
            If (_WeightDailyGain.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._WeightDailyGain = value
                Me.SendPropertyChanged("WeightDailyGain")
            End If
        End Set
    End Property


    <Column(Storage:="_WeighingKindId", DbType:="SmallInt NOT NULL")>
    Public Property WeighingKindId() As System.Int16
        Get
            Return Me._WeighingKindId
        End Get
        Set(value As System.Int16)
            If (Me._WeighingKindId <> value) Then
                Me.SendPropertyChanging()
                Me._WeighingKindId = value
                Me.SendPropertyChanged("WeighingKindId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden PropertyChangingEvent backing field, tested in SendPropertyChanging below.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared across all Weighing instances, separate from the one in ThirdFunction.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Raised by every Weighing setter before its field is written.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Receives the same name strings the setters pass, such as "WeightDailyGain".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Has no explicit constructor, so the default one leaves both Guids and the group number at their
''' type defaults.
''' </summary>
<Table(Name:="dbo.AnimalManualGroups")>
Public Class AnimalManualGroup
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _Id As System.Guid

    ''' <summary>
    ''' SmallInt column, so the group number is limited to the Int16 range.
    ''' </summary>
    Private _ManualGroupId As System.Int16

    Private _AnimalId As System.Guid


    ''' <summary>
    ''' Primary key of the link rows between animals and groups.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set(value As System.Guid)
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property


    <Column(Storage:="_ManualGroupId", DbType:="SmallInt NOT NULL")>
    Public Property ManualGroupId() As System.Int16
        Get
            Return Me._ManualGroupId
        End Get
        Set(value As System.Int16)
            If (Me._ManualGroupId <> value) Then
                Me.SendPropertyChanging()
                Me._ManualGroupId = value
                Me.SendPropertyChanged("ManualGroupId")
            End If
        End Set
    End Property

    <Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property AnimalId() As System.Guid
        Get
            Return Me._AnimalId
        End Get
        Set(value As System.Guid)
            If (Me._AnimalId <> value) Then
                Me.SendPropertyChanging()
                Me._AnimalId = value
                Me.SendPropertyChanged("AnimalId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden PropertyChangingEvent field, Nothing until a handler is attached.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One empty-name argument reused for every changing notification in this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Called first by each setter, before the field changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called last by each setter, after the new value is stored.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
