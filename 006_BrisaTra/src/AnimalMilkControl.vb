' Maps one row of the dbo.AnimalMilkControls table to an object for LINQ to SQL. The row holds
' four Guid keys, a set of Double measurements, one Integer count and an optional string. Each
' property setter compares the incoming value with its backing field. Only when they differ does
' it raise PropertyChanging, store the value, and then raise PropertyChanged with the property
' name. LINQ to SQL's change tracker listens to PropertyChanging to snapshot the row before its
' first edit, so that event must fire before the field is written. Because each Column attribute
' names a Storage field, rows loaded from the database fill the fields directly without raising
' either event.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.AnimalMilkControls")> _
Partial Public Class AnimalMilkControl
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared argument object with an empty property name serves every PropertyChanging event
    ''' from every instance, so no setter call allocates one; an empty name tells listeners the
    ''' change is not tied to a single property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' LINQ to SQL reads and writes these backing fields directly through the Storage names in the
    ''' Column attributes, so renaming a field without updating its attribute breaks the mapping at
    ''' runtime rather than at compile time.
    ''' </summary>
    Private _Id As System.Guid

    Private _MilkControlId As System.Guid

    Private _BreedingSpeciesId As System.Guid

    Private _AnimalId As System.Guid

    ''' <summary>
    ''' Double fields map to SQL Float columns and start at 0 on a new instance; being non-nullable
    ''' and mapped to NOT NULL columns, they cannot represent a missing reading.
    ''' </summary>
    Private _MilkFor24h As Double

    Private _Milking1 As Double

    Private _Milking2 As Double

    Private _Milking3 As Double

    Private _Fat As Double

    Private _Protein As Double

    ''' <summary>
    ''' Cell is the only Integer measurement, matching an Int column, so its values must fit in 32
    ''' bits.
    ''' </summary>
    Private _Cell As Integer

    Private _Urea As Double

    Private _Lactose As Double

    Private _Bhb As Double

    Private _Acetone As Double

    ''' <summary>
    ''' BottleNumber maps to the only nullable column in this class, VarChar(30) without NOT NULL,
    ''' so the field may be Nothing; the setter does not check the 30-character limit.
    ''' </summary>
    Private _BottleNumber As String

    ''' <summary>
    ''' Leaves every field at its default; Id carries no IsDbGenerated setting, so nothing here
    ''' generates keys and callers assign them before the row is inserted.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsPrimaryKey makes Id the identity LINQ to SQL uses to cache this object and to locate its
    ''' row for updates and deletes.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)> _
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set
            ' Writing the same value back raises no events, so an unchanged assignment does not
            ' mark the entity as modified.
            If ((Me._Id = value)  _
                        = false) Then
                ' Order matters: PropertyChanging must come before the assignment so a listener
                ' can still read the old value, and swapping these lines would hand the change
                ' tracker the new value as the original.
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_MilkControlId", DbType:="UniqueIdentifier NOT NULL")> _
    Public Property MilkControlId() As System.Guid
        Get
            Return Me._MilkControlId
        End Get
        Set
            If ((Me._MilkControlId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MilkControlId = value
                Me.SendPropertyChanged("MilkControlId")
            End If
        End Set
    End Property

    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")> _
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

    <Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")> _
    Public Property AnimalId() As System.Guid
        Get
            Return Me._AnimalId
        End Get
        Set
            If ((Me._AnimalId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._AnimalId = value
                Me.SendPropertyChanged("AnimalId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' MilkFor24h is stored exactly as given; nothing here relates it to Milking1, Milking2 or
    ''' Milking3, so keeping them consistent is up to the caller.
    ''' </summary>
    <Column(Storage:="_MilkFor24h", DbType:="Float NOT NULL")> _
    Public Property MilkFor24h() As Double
        Get
            Return Me._MilkFor24h
        End Get
        Set
            ' Comparing Doubles with = means NaN never equals itself, so assigning NaN when the
            ' field already holds NaN still raises both events every time.
            If ((Me._MilkFor24h = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MilkFor24h = value
                Me.SendPropertyChanged("MilkFor24h")
            End If
        End Set
    End Property

    <Column(Storage:="_Milking1", DbType:="Float NOT NULL")> _
    Public Property Milking1() As Double
        Get
            Return Me._Milking1
        End Get
        Set
            If ((Me._Milking1 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Milking1 = value
                Me.SendPropertyChanged("Milking1")
            End If
        End Set
    End Property

    <Column(Storage:="_Milking2", DbType:="Float NOT NULL")> _
    Public Property Milking2() As Double
        Get
            Return Me._Milking2
        End Get
        Set
            If ((Me._Milking2 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Milking2 = value
                Me.SendPropertyChanged("Milking2")
            End If
        End Set
    End Property

    <Column(Storage:="_Milking3", DbType:="Float NOT NULL")> _
    Public Property Milking3() As Double
        Get
            Return Me._Milking3
        End Get
        Set
            If ((Me._Milking3 = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Milking3 = value
                Me.SendPropertyChanged("Milking3")
            End If
        End Set
    End Property

    <Column(Storage:="_Fat", DbType:="Float NOT NULL")> _
    Public Property Fat() As Double
        Get
            Return Me._Fat
        End Get
        Set
            If ((Me._Fat = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Fat = value
                Me.SendPropertyChanged("Fat")
            End If
        End Set
    End Property

    <Column(Storage:="_Protein", DbType:="Float NOT NULL")> _
    Public Property Protein() As Double
        Get
            Return Me._Protein
        End Get
        Set
            If ((Me._Protein = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Protein = value
                Me.SendPropertyChanged("Protein")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer equality is exact, so unlike the Double setters this one has no NaN case.
    ''' </summary>
    <Column(Storage:="_Cell", DbType:="Int NOT NULL")> _
    Public Property Cell() As Integer
        Get
            Return Me._Cell
        End Get
        Set
            If ((Me._Cell = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Cell = value
                Me.SendPropertyChanged("Cell")
            End If
        End Set
    End Property

    <Column(Storage:="_Urea", DbType:="Float NOT NULL")> _
    Public Property Urea() As Double
        Get
            Return Me._Urea
        End Get
        Set
            If ((Me._Urea = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Urea = value
                Me.SendPropertyChanged("Urea")
            End If
        End Set
    End Property

    <Column(Storage:="_Lactose", DbType:="Float NOT NULL")> _
    Public Property Lactose() As Double
        Get
            Return Me._Lactose
        End Get
        Set
            If ((Me._Lactose = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Lactose = value
                Me.SendPropertyChanged("Lactose")
            End If
        End Set
    End Property

    <Column(Storage:="_Bhb", DbType:="Float NOT NULL")> _
    Public Property Bhb() As Double
        Get
            Return Me._Bhb
        End Get
        Set
            If ((Me._Bhb = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Bhb = value
                Me.SendPropertyChanged("Bhb")
            End If
        End Set
    End Property

    <Column(Storage:="_Acetone", DbType:="Float NOT NULL")> _
    Public Property Acetone() As Double
        Get
            Return Me._Acetone
        End Get
        Set
            If ((Me._Acetone = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Acetone = value
                Me.SendPropertyChanged("Acetone")
            End If
        End Set
    End Property

    <Column(Storage:="_BottleNumber", DbType:="VarChar(30)")> _
    Public Property BottleNumber() As String
        Get
            Return Me._BottleNumber
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally and
            ' case-sensitively: Nothing to Nothing raises nothing, Nothing to an empty string
            ' counts as a change, and "a" to "A" raises both events.
            If (String.Equals(Me._BottleNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._BottleNumber = value
                Me.SendPropertyChanged("BottleNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setters raise these two events through SendPropertyChanging and SendPropertyChanged
    ''' below.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a derived class can intercept or extend notifications; PropertyChangingEvent
    ''' is the hidden delegate field Visual Basic generates for the event, and it is Nothing while
    ''' no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' A new argument object is built on each call because it carries the specific property name,
    ''' for example "Fat" after Fat changes from 3.9 to 4.1.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
