' Maps one row of the dbo.Animals table to an object for LINQ to SQL. Each column attribute names
' the private field that holds the value and the database type it is stored as. Every public
' property writes the same way: it compares the incoming value with the stored one, and only when
' they differ it raises PropertyChanging, assigns the field, then raises PropertyChanged with the
' property's name. A change tracker such as a DataContext can listen to these two events to learn
' that the object is about to change and has changed. The two notifier methods at the end are the
' only places either event is raised.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Animals")> _
Public Class Animal
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Built once and shared by all instances. Every SendPropertyChanging call passes this same
    ''' object, so the changing event does not say which property is about to change; only the later
    ''' changed event names it.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Primary key. A new instance holds Guid.Empty until Id is set, and nothing in this class
    ''' assigns a fresh Guid.
    ''' </summary>
    Private _Id As System.Guid
    
    ''' <summary>
    ''' Nullable Guid fields map to nullable UniqueIdentifier columns, and a field with no value is
    ''' stored as NULL. The plain Guid fields map to NOT NULL columns and always hold some Guid,
    ''' Guid.Empty by default.
    ''' </summary>
    Private _BreedingSpeciesId As System.Nullable(Of System.Guid)
    
    Private _MotherId As System.Nullable(Of System.Guid)
    
    Private _GeneticMotherId As System.Nullable(Of System.Guid)
    
    Private _BreedId As System.Guid
    
    Private _ThirdId As System.Nullable(Of System.Guid)
    
    Private _CustomCategoryId As System.Nullable(Of System.Guid)
    
    Private _FatherId As System.Nullable(Of System.Guid)
    
    Private _WorkshopId As System.Nullable(Of System.Guid)
    
    ''' <summary>
    ''' Short fields for SmallInt NOT NULL columns start at 0 on a new instance, and that 0 is what
    ''' gets written if they are never set. The code gives no meaning to the individual numbers.
    ''' </summary>
    Private _Gender As Short
    
    Private _Kind As Short
    
    Private _Situation As Short
    
    ''' <summary>
    ''' Held as a full Date value even though the column type is Date, so a time of day set here
    ''' stays in memory and takes part in the setter's comparison.
    ''' </summary>
    Private _BirthDate As System.Nullable(Of Date)
    
    Private _Destination As System.Nullable(Of Short)
    
    Private _Stillborn As Short
    
    ''' <summary>
    ''' String fields start as Nothing, which maps to NULL in these nullable VarChar columns.
    ''' </summary>
    Private _Name As String
    
    Private _NationalNumber As String
    
    Private _WorkNumber As String
    
    Private _CollarNumber As String
    
    Private _OfficialRFIDNumber As String
    
    Private _Reform As Short
    
    Private _ReformationDate As System.Nullable(Of Date)
    
    Private _Visible As Short
    
    ''' <summary>
    ''' Leaves every field at its default: empty Guids, zero Shorts, Nothing strings and nullables
    ''' without a value.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set
            ' Guid '=' compares the full value. Setting the same key again raises no events, so
            ' writing identical values back does not mark the object as changed.
            If ((Me._Id = value)  _
                        = false) Then
                ' Changing is raised before the assignment so a listener can still read the old
                ' value, and Changed after it so the new value is visible. Swapping the order
                ' would give listeners the wrong snapshot.
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier")>  _
    Public Property BreedingSpeciesId() As System.Nullable(Of System.Guid)
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set
            ' Nullable.Equals treats two empty values as equal and an empty versus a filled value
            ' as different. Going from no value to a Guid, or from a Guid back to Nothing,
            ' therefore always raises both events.
            If (_BreedingSpeciesId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MotherId", DbType:="UniqueIdentifier")>  _
    Public Property MotherId() As System.Nullable(Of System.Guid)
        Get
            Return Me._MotherId
        End Get
        Set
            If (_MotherId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._MotherId = value
                Me.SendPropertyChanged("MotherId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GeneticMotherId", DbType:="UniqueIdentifier")>  _
    Public Property GeneticMotherId() As System.Nullable(Of System.Guid)
        Get
            Return Me._GeneticMotherId
        End Get
        Set
            If (_GeneticMotherId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._GeneticMotherId = value
                Me.SendPropertyChanged("GeneticMotherId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property BreedId() As System.Guid
        Get
            Return Me._BreedId
        End Get
        Set
            ' A non-nullable Guid for a NOT NULL column, so unlike the nullable ids it cannot be
            ' cleared; an unset value is Guid.Empty.
            If ((Me._BreedId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._BreedId = value
                Me.SendPropertyChanged("BreedId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ThirdId", DbType:="UniqueIdentifier")>  _
    Public Property ThirdId() As System.Nullable(Of System.Guid)
        Get
            Return Me._ThirdId
        End Get
        Set
            If (_ThirdId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ThirdId = value
                Me.SendPropertyChanged("ThirdId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomCategoryId", DbType:="UniqueIdentifier")>  _
    Public Property CustomCategoryId() As System.Nullable(Of System.Guid)
        Get
            Return Me._CustomCategoryId
        End Get
        Set
            If (_CustomCategoryId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._CustomCategoryId = value
                Me.SendPropertyChanged("CustomCategoryId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FatherId", DbType:="UniqueIdentifier")>  _
    Public Property FatherId() As System.Nullable(Of System.Guid)
        Get
            Return Me._FatherId
        End Get
        Set
            If (_FatherId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._FatherId = value
                Me.SendPropertyChanged("FatherId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkshopId", DbType:="UniqueIdentifier")>  _
    Public Property WorkshopId() As System.Nullable(Of System.Guid)
        Get
            Return Me._WorkshopId
        End Get
        Set
            If (_WorkshopId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._WorkshopId = value
                Me.SendPropertyChanged("WorkshopId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Gender", DbType:="SmallInt NOT NULL")>  _
    Public Property Gender() As Short
        Get
            Return Me._Gender
        End Get
        Set
            If ((Me._Gender = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Gender = value
                Me.SendPropertyChanged("Gender")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Kind", DbType:="SmallInt NOT NULL")>  _
    Public Property Kind() As Short
        Get
            Return Me._Kind
        End Get
        Set
            If ((Me._Kind = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Kind = value
                Me.SendPropertyChanged("Kind")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Situation", DbType:="SmallInt NOT NULL")>  _
    Public Property Situation() As Short
        Get
            Return Me._Situation
        End Get
        Set
            If ((Me._Situation = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Situation = value
                Me.SendPropertyChanged("Situation")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BirthDate", DbType:="Date")>  _
    Public Property BirthDate() As System.Nullable(Of Date)
        Get
            Return Me._BirthDate
        End Get
        Set
            ' DateTime equality compares ticks, so changing 08:00 to 09:00 on the same day counts
            ' as a change and raises both events, even though the Date column would store the same
            ' day.
            If (_BirthDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BirthDate = value
                Me.SendPropertyChanged("BirthDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Destination", DbType:="SmallInt")>  _
    Public Property Destination() As System.Nullable(Of Short)
        Get
            Return Me._Destination
        End Get
        Set
            ' Nothing means NULL here, while 0 is a real value that compares unequal to Nothing,
            ' so switching from Nothing to 0 raises the events.
            If (_Destination.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._Destination = value
                Me.SendPropertyChanged("Destination")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Stillborn", DbType:="SmallInt NOT NULL")>  _
    Public Property Stillborn() As Short
        Get
            Return Me._Stillborn
        End Get
        Set
            If ((Me._Stillborn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Stillborn = value
                Me.SendPropertyChanged("Stillborn")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="VarChar(30)")>  _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set
            ' String.Equals is ordinal and case-sensitive, and it treats Nothing and an empty
            ' string as different. For example, "abc" to "ABC" is a change.
            If (String.Equals(Me._Name, value) = false) Then
                Me.SendPropertyChanging
                ' The setter does not check length, so a string longer than the VarChar(30) limit
                ' is stored and notified here; the column's limit is not enforced in this class.
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NationalNumber", DbType:="VarChar(30)")>  _
    Public Property NationalNumber() As String
        Get
            Return Me._NationalNumber
        End Get
        Set
            If (String.Equals(Me._NationalNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._NationalNumber = value
                Me.SendPropertyChanged("NationalNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkNumber", DbType:="VarChar(30)")>  _
    Public Property WorkNumber() As String
        Get
            Return Me._WorkNumber
        End Get
        Set
            If (String.Equals(Me._WorkNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._WorkNumber = value
                Me.SendPropertyChanged("WorkNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CollarNumber", DbType:="VarChar(30)")>  _
    Public Property CollarNumber() As String
        Get
            Return Me._CollarNumber
        End Get
        Set
            If (String.Equals(Me._CollarNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._CollarNumber = value
                Me.SendPropertyChanged("CollarNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OfficialRFIDNumber", DbType:="VarChar(20)")>  _
    Public Property OfficialRFIDNumber() As String
        Get
            Return Me._OfficialRFIDNumber
        End Get
        Set
            ' This column is VarChar(20), shorter than the other text columns, and the setter does
            ' not enforce that limit either.
            If (String.Equals(Me._OfficialRFIDNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._OfficialRFIDNumber = value
                Me.SendPropertyChanged("OfficialRFIDNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Reform", DbType:="SmallInt NOT NULL")>  _
    Public Property Reform() As Short
        Get
            Return Me._Reform
        End Get
        Set
            If ((Me._Reform = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Reform = value
                Me.SendPropertyChanged("Reform")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReformationDate", DbType:="Date")>  _
    Public Property ReformationDate() As System.Nullable(Of Date)
        Get
            Return Me._ReformationDate
        End Get
        Set
            ' Like BirthDate, the comparison includes the time of day, while the Date column keeps
            ' only the day.
            If (_ReformationDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ReformationDate = value
                Me.SendPropertyChanged("ReformationDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Visible", DbType:="SmallInt NOT NULL")>  _
    Public Property Visible() As Short
        Get
            Return Me._Visible
        End Get
        Set
            If ((Me._Visible = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Visible = value
                Me.SendPropertyChanged("Visible")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Declared with Implements so LINQ to SQL and data binding can subscribe through the two
    ''' interfaces. VB creates hidden delegate fields named PropertyChangingEvent and
    ''' PropertyChangedEvent behind these events.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Overridable so a subclass can intercept every pre-change notification. Setters call it only
    ''' after their equality check, so it never fires when an equal value is written.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field behind the event and is Nothing until
        ' a handler is attached; with no handler, nothing is raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Each setter passes its property name as a literal, so renaming a property without updating
    ''' its literal would make listeners react to the wrong name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' A new args object is created on each call because, unlike the changing case, it
            ' carries the specific property name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
