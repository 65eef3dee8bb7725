' Three entity classes map rows of the dbo.impWeighings, dbo.impDiagnoses and dbo.impLosses tables
' for LINQ to SQL, one class per table and one property per column. Each property keeps its value
' in the private field named by the Column attribute's Storage, so LINQ to SQL can fill that field
' directly when it loads a row. Every setter follows the same order: compare with the current
' value, raise PropertyChanging, store the value, then raise PropertyChanged with the property's
' name. A DataContext that tracks these objects relies on that order to notice edits and build
' updates on submit. No state is shared between instances except each class's single reusable
' PropertyChanging argument.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Xml.Serialization


''' <summary>
''' One weighing row. All seven columns are NOT NULL, so a property left unset is saved with its
''' type default: Guid.Empty, DateTime.MinValue, 0 or False.
''' </summary>
<Table(Name:="dbo.impWeighings")> Public Class impWeighing
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One empty-named argument object is reused for every PropertyChanging event, so listeners
    ''' learn that something on the object is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _AnimalId As System.Guid

    Private _WeighingDate As System.DateTime

    Private _WeighingKindId As Short

    Private _Weight As Decimal

    Private _Estimated As Boolean

    Private _ChestSize As Integer

    ''' <summary>
    ''' Fields keep their type defaults, and no change events fire during construction.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Id is the only primary key column, so it is what LINQ to SQL uses to match this object to
    ''' its row for updates and deletes.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set
            ' Assigning the value already held is ignored. No events fire, so a tracking
            ' DataContext records no change for that assignment.
            If ((Me._Id = value)  _
                        = false) Then
                ' PropertyChanging must come before the field is overwritten so a change tracker
                ' can still capture the old value. PropertyChanged follows the store so handlers
                ' read the new one.
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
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
    ''' The column type is Date, so any time of day is dropped when saved. The setter still compares
    ''' full DateTime values, so 10:00 and 14:00 on the same day count as a change here even though
    ''' the stored row would not differ.
    ''' </summary>
    <Column(Storage:="_WeighingDate", DbType:="Date NOT NULL")>  _
    Public Property WeighingDate() As System.DateTime
        Get
            Return Me._WeighingDate
        End Get
        Set
            If ((Me._WeighingDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._WeighingDate = value
                Me.SendPropertyChanged("WeighingDate")
            End If
        End Set
    End Property

    <Column(Storage:="_WeighingKindId", DbType:="SmallInt NOT NULL")>  _
    Public Property WeighingKindId() As Short
        Get
            Return Me._WeighingKindId
        End Get
        Set
            If ((Me._WeighingKindId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._WeighingKindId = value
                Me.SendPropertyChanged("WeighingKindId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(10,4) holds four fractional and six integral digits, so the largest storable
    ''' magnitude is 999999.9999. A value such as 12.34567 has five fractional digits and cannot
    ''' keep all of them in this column.
    ''' </summary>
    <Column(Storage:="_Weight", DbType:="Decimal(10,4) NOT NULL")>  _
    Public Property Weight() As Decimal
        Get
            Return Me._Weight
        End Get
        Set
            If ((Me._Weight = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    <Column(Storage:="_Estimated", DbType:="Bit NOT NULL")>  _
    Public Property Estimated() As Boolean
        Get
            Return Me._Estimated
        End Get
        Set
            If ((Me._Estimated = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Estimated = value
                Me.SendPropertyChanged("Estimated")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other numeric columns, ChestSize is a full 32-bit Int.
    ''' </summary>
    <Column(Storage:="_ChestSize", DbType:="Int NOT NULL")>  _
    Public Property ChestSize() As Integer
        Get
            Return Me._ChestSize
        End Get
        Set
            If ((Me._ChestSize = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ChestSize = value
                Me.SendPropertyChanged("ChestSize")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The PropertyChanging and PropertyChanged events are what a tracking DataContext subscribes
    ''' to. Without a subscriber the setters only store values.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises PropertyChanging only when a handler is attached, always with the shared empty-named
    ''' argument. Overridable, so a subclass can add work around the notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument carrying the property name is built for each PropertyChanged event, unlike
    ''' the shared argument used for PropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' One diagnosis row. Only Id, AffectedAnimalId and EventDate are required. The other columns
''' accept NULL and are typed as Nullable or String, so Nothing is saved as NULL.
''' </summary>
<Table(Name:="dbo.impDiagnoses")> Public Class impDiagnose
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _AffectedAnimalId As System.Guid

    Private _RelatedAnimalId As System.Nullable(Of System.Guid)

    Private _EventDate As System.DateTime

    Private _RemarkId As String

    Private _Comment As String

    Private _ThirdId As String

    Private _Kind As System.Nullable(Of Short)

    Private _Result As System.Nullable(Of Short)

    Private _Number As System.Nullable(Of Short)

    Private _Gender As System.Nullable(Of Short)

    Private _Age As System.Nullable(Of Short)

    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As System.Guid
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

    <Column(Storage:="_AffectedAnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property AffectedAnimalId() As System.Guid
        Get
            Return Me._AffectedAnimalId
        End Get
        Set
            If ((Me._AffectedAnimalId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._AffectedAnimalId = value
                Me.SendPropertyChanged("AffectedAnimalId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing here is stored as a NULL UniqueIdentifier, which differs from Guid.Empty.
    ''' </summary>
    <Column(Storage:="_RelatedAnimalId", DbType:="UniqueIdentifier")>  _
    Public Property RelatedAnimalId() As System.Nullable(Of System.Guid)
        Get
            Return Me._RelatedAnimalId
        End Get
        Set
            ' Equals is used instead of = because = on a Nullable yields Nothing when either side
            ' is Nothing, and If treats that as False. With =, changing Nothing to a Guid would
            ' never raise events. Equals returns False in that case and True when both sides are
            ' Nothing.
            If (Me._RelatedAnimalId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._RelatedAnimalId = value
                Me.SendPropertyChanged("RelatedAnimalId")
            End If
        End Set
    End Property

    <Column(Storage:="_EventDate", DbType:="Date NOT NULL")>  _
    Public Property EventDate() As System.DateTime
        Get
            Return Me._EventDate
        End Get
        Set
            If ((Me._EventDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._EventDate = value
                Me.SendPropertyChanged("EventDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds at most 30 characters in the database. Longer strings are not checked here.
    ''' </summary>
    <Column(Storage:="_RemarkId", DbType:="VarChar(30)")>  _
    Public Property RemarkId() As String
        Get
            Return Me._RemarkId
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally and
            ' case-sensitively. "ab" to "AB" counts as a change, and so does Nothing to "", since
            ' NULL and an empty string are different column values.
            If (String.Equals(Me._RemarkId, value) = false) Then
                Me.SendPropertyChanging
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    <Column(Storage:="_Comment", DbType:="VarChar(250)")>  _
    Public Property Comment() As String
        Get
            Return Me._Comment
        End Get
        Set
            If (String.Equals(Me._Comment, value) = false) Then
                Me.SendPropertyChanging
                Me._Comment = value
                Me.SendPropertyChanged("Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_ThirdId", DbType:="VarChar(40)")>  _
    Public Property ThirdId() As String
        Get
            Return Me._ThirdId
        End Get
        Set
            If (String.Equals(Me._ThirdId, value) = false) Then
                Me.SendPropertyChanging
                Me._ThirdId = value
                Me.SendPropertyChanged("ThirdId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Kind, Result, Number, Gender and Age are all nullable SmallInt columns, so each holds
    ''' Nothing or a value from -32768 to 32767.
    ''' </summary>
    <Column(Storage:="_Kind", DbType:="SmallInt")>  _
    Public Property Kind() As System.Nullable(Of Short)
        Get
            Return Me._Kind
        End Get
        Set
            ' Same Nullable.Equals comparison as RelatedAnimalId, so moving to or from Nothing is
            ' detected.
            If (Me._Kind.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Kind = value
                Me.SendPropertyChanged("Kind")
            End If
        End Set
    End Property

    <Column(Storage:="_Result", DbType:="SmallInt")>  _
    Public Property Result() As System.Nullable(Of Short)
        Get
            Return Me._Result
        End Get
        Set
            If (Me._Result.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Result = value
                Me.SendPropertyChanged("Result")
            End If
        End Set
    End Property

    <Column(Storage:="_Number", DbType:="SmallInt")>  _
    Public Property Number() As System.Nullable(Of Short)
        Get
            Return Me._Number
        End Get
        Set
            If (Me._Number.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Number = value
                Me.SendPropertyChanged("Number")
            End If
        End Set
    End Property

    <Column(Storage:="_Gender", DbType:="SmallInt")>  _
    Public Property Gender() As System.Nullable(Of Short)
        Get
            Return Me._Gender
        End Get
        Set
            If (Me._Gender.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Gender = value
                Me.SendPropertyChanged("Gender")
            End If
        End Set
    End Property

    <Column(Storage:="_Age", DbType:="SmallInt")>  _
    Public Property Age() As System.Nullable(Of Short)
        Get
            Return Me._Age
        End Get
        Set
            If (Me._Age.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Age = value
                Me.SendPropertyChanged("Age")
            End If
        End Set
    End Property


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Same notification helpers as in impWeighing: PropertyChanging carries no property name, and
    ''' PropertyChanged carries the name passed by the setter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' One loss row. Id, MovDate and AnimalId are required. The four string columns accept NULL.
''' </summary>
<Table(Name:="dbo.impLosses")> Public Class impLoss
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _MovDate As System.DateTime

    Private _RegisterNumber As String

    Private _AnimalId As System.Guid

    Private _RemarkId As String

    Private _ThirdId As String

    Private _SquaringNumber As String

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The primary key, compared with Guid equality so reassigning the same key raises no events.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As System.Guid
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

    ''' <summary>
    ''' Like the other Date columns, MovDate loses any time of day when saved.
    ''' </summary>
    <Column(Storage:="_MovDate", DbType:="Date NOT NULL")>  _
    Public Property MovDate() As System.DateTime
        Get
            Return Me._MovDate
        End Get
        Set
            If ((Me._MovDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MovDate = value
                Me.SendPropertyChanged("MovDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limited to 20 characters in the database, the same as SquaringNumber.
    ''' </summary>
    <Column(Storage:="_RegisterNumber", DbType:="VarChar(20)")>  _
    Public Property RegisterNumber() As String
        Get
            Return Me._RegisterNumber
        End Get
        Set
            ' Nothing and an empty string count as different values here, so switching between
            ' them raises both events.
            If (String.Equals(Me._RegisterNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._RegisterNumber = value
                Me.SendPropertyChanged("RegisterNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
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

    <Column(Storage:="_RemarkId", DbType:="VarChar(30)")>  _
    Public Property RemarkId() As String
        Get
            Return Me._RemarkId
        End Get
        Set
            If (String.Equals(Me._RemarkId, value) = false) Then
                Me.SendPropertyChanging
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    <Column(Storage:="_ThirdId", DbType:="VarChar(40)")>  _
    Public Property ThirdId() As String
        Get
            Return Me._ThirdId
        End Get
        Set
            If (String.Equals(Me._ThirdId, value) = false) Then
                Me.SendPropertyChanging
                Me._ThirdId = value
                Me.SendPropertyChanged("ThirdId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Limited to 20 characters in the database. The setter does not check length.
    ''' </summary>
    <Column(Storage:="_SquaringNumber", DbType:="VarChar(20)")>  _
    Public Property SquaringNumber() As String
        Get
            Return Me._SquaringNumber
        End Get
        Set
            If (String.Equals(Me._SquaringNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._SquaringNumber = value
                Me.SendPropertyChanged("SquaringNumber")
            End If
        End Set
    End Property


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Skips raising when no handler is attached. Otherwise it sends the shared empty-named
    ''' argument before the field is overwritten.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called by each setter after the store with the property's own name. A subclass override that
    ''' skips the base call would stop PropertyChanged from being raised.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
