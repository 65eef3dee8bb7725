' Maps five database tables to LINQ to SQL entity classes, which a DataContext can query, track
' and save. Each class keeps private storage fields, and its Column attributes name those fields,
' so rows loaded from the database are written straight into the fields without running the
' setters. Every setter compares the new value with the stored one. Only when they differ does it
' raise PropertyChanging, write the field, then raise PropertyChanged with the property's name.
' The classes share no state with one another; each has only its own shared, reused changing-event
' argument.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel

#Region " EarringSide "
''' <summary>
''' Maps to dbo.EarringSides. Id is the only primary key column, so LINQ to SQL identifies and
''' updates these rows by Id alone.
''' </summary>
<Table(Name:="dbo.EarringSides")> _
Public Class EarringSide
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
    ''' <summary>
    ''' A single args instance with an empty property name is reused for every changing notification
    ''' of every instance. Listeners therefore learn that something is about to change, but not
    ''' which property, and no new object is allocated per set.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
        New PropertyChangingEventArgs(String.Empty)
	
    ''' <summary>
    ''' Named as Storage in the Column attribute, so values loaded from the database land here
    ''' directly and raise no change events.
    ''' </summary>
    Private _Id As Short
	
    Private _Label As String
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
    Public Sub New()
        MyBase.New
    End Sub
	
    <Column(Storage:="_Id", DBType:="SmallInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property Id() As Short
        Get
            Return Me._Id
        End Get
        Set
            ' Assigning the current value, for example Id 3 over 3, raises nothing and leaves the
            ' entity looking unmodified to any change tracker.
            If ((Me._Id = value)  _
                        = false) Then
                ' PropertyChanging must fire while the old value is still in the field, so that a
                ' listener that records original values sees the value before the edit.
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Unlike Label in the other classes, this column is nullable VarChar(30), so Nothing is a
    ''' valid stored value here.
    ''' </summary>
    <Column(Storage:="_Label", DBType:="VarChar(30)")> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set
            ' The shared String.Equals copes with Nothing on either side and compares ordinally.
            ' Setting "Left" over "left" counts as a change, while Nothing over Nothing does not.
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Raises only when a handler is attached, since PropertyChangingEvent is the hidden backing
    ''' field behind the PropertyChanging event. Overridable, so a derived class can change or add
    ''' to the notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, EarringSide.emptyChangingEventArgs)
        End If
    End Sub
	
    ''' <summary>
    ''' Unlike the changing args, a new PropertyChangedEventArgs is built on each call, because it
    ''' carries the name of the property just written.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

#End Region

#Region " EventKind "
''' <summary>
''' Maps to dbo.EventKinds. It has the same Id and Label shape as EarringSide, but a longer,
''' non-nullable Label.
''' </summary>
<Table(Name:="dbo.EventKinds")> _
Public Class EventKind
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
        New PropertyChangingEventArgs(String.Empty)
	
    Private _Id As Short
	
    Private _Label As String
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
    Public Sub New()
        MyBase.New
    End Sub
	
    <Column(Storage:="_Id", DBType:="SmallInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property Id() As Short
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
    ''' The mapping declares the column VarChar(100) and non-nullable, but the setter itself accepts
    ''' Nothing without checking.
    ''' </summary>
    <Column(Storage:="_Label", DBType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property
	
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, EventKind.emptyChangingEventArgs)
        End If
    End Sub
	
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

#End Region

#Region " HealthFamily "
''' <summary>
''' Maps to dbo.HealthFamilies. Besides Id and Label, it carries a Kind number. No association
''' attribute is declared, so Kind is a plain value with no navigation property to another entity.
''' </summary>
<Table(Name:="dbo.HealthFamilies")> _
Public Class HealthFamily
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
        New PropertyChangingEventArgs(String.Empty)
	
    Private _Id As Short
	
    Private _Label As String
	
    ''' <summary>
    ''' Storage for the Kind column. Like the other fields, it is filled directly when a row is
    ''' loaded.
    ''' </summary>
    Private _Kind As Short
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
    Public Sub New()
        MyBase.New
    End Sub
	
    <Column(Storage:="_Id", DBType:="SmallInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property Id() As Short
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
	
    <Column(Storage:="_Label", DBType:="VarChar(30) NOT NULL", CanBeNull:=false)> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' A SmallInt maps to Short, so values are limited to -32768 through 32767. The setter applies
    ''' no further range check.
    ''' </summary>
    <Column(Storage:="_Kind", DBType:="SmallInt NOT NULL")> _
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
	
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, HealthFamily.emptyChangingEventArgs)
        End If
    End Sub
	
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

#End Region

#Region " MedicineCategory "
''' <summary>
''' Maps to dbo.MedicineCategories, with the same Id and non-nullable VarChar(30) Label shape as
''' HealthFamily minus Kind.
''' </summary>
<Table(Name:="dbo.MedicineCategories")> _
Public Class MedicineCategory
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
        New PropertyChangingEventArgs(String.Empty)
	
    Private _Id As Short
	
    Private _Label As String
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
    Public Sub New()
        MyBase.New
    End Sub
	
    <Column(Storage:="_Id", DBType:="SmallInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property Id() As Short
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
	
    <Column(Storage:="_Label", DBType:="VarChar(30) NOT NULL", CanBeNull:=false)> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property
	
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, MedicineCategory.emptyChangingEventArgs)
        End If
    End Sub
	
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

#End Region

#Region " NationalNumberSetting "
''' <summary>
''' Maps to dbo.NationalNumberSettings. CountryId is the only primary key column, so SpeciesId is
''' not part of the key, and the mapping allows one row per CountryId.
''' </summary>
<Table(Name:="dbo.NationalNumberSettings")> _
Public Class NationalNumberSetting
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
        New PropertyChangingEventArgs(String.Empty)
	
    ''' <summary>
    ''' A two-character string key rather than a number, compared ordinally by its setter.
    ''' </summary>
    Private _CountryId As String
	
    Private _SpeciesId As Short
	
    Private _IsoNumeric As String
	
    Private _NationalNumberLength As Short
	
    Private _Radical As String
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
    Public Sub New()
        MyBase.New
    End Sub
	
    ''' <summary>
    ''' Because the setter compares ordinally, changing "fr" to "FR" raises events and marks a key
    ''' change, even if the database collation would treat the two as equal.
    ''' </summary>
    <Column(Storage:="_CountryId", DBType:="VarChar(2) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property CountryId() As String
        Get
            Return Me._CountryId
        End Get
        Set
            If (String.Equals(Me._CountryId, value) = false) Then
                Me.SendPropertyChanging
                Me._CountryId = value
                Me.SendPropertyChanged("CountryId")
            End If
        End Set
    End Property
	
    <Column(Storage:="_SpeciesId", DBType:="SmallInt NOT NULL")> _
    Public Property SpeciesId() As Short
        Get
            Return Me._SpeciesId
        End Get
        Set
            If ((Me._SpeciesId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SpeciesId = value
                Me.SendPropertyChanged("SpeciesId")
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Held as a string, not a number, so leading zeros survive. For example, "056" stays three
    ''' characters, whereas a numeric column would hold 56.
    ''' </summary>
    <Column(Storage:="_IsoNumeric", DBType:="VarChar(3) NOT NULL", CanBeNull:=false)> _
    Public Property IsoNumeric() As String
        Get
            Return Me._IsoNumeric
        End Get
        Set
            If (String.Equals(Me._IsoNumeric, value) = false) Then
                Me.SendPropertyChanging
                Me._IsoNumeric = value
                Me.SendPropertyChanged("IsoNumeric")
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' A Short with no range check in the setter. Any constraint on how this length relates to
    ''' other values is not enforced here.
    ''' </summary>
    <Column(Storage:="_NationalNumberLength", DBType:="SmallInt NOT NULL")> _
    Public Property NationalNumberLength() As Short
        Get
            Return Me._NationalNumberLength
        End Get
        Set
            If ((Me._NationalNumberLength = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._NationalNumberLength = value
                Me.SendPropertyChanged("NationalNumberLength")
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' The only nullable column of this class, so Nothing is a valid value. String.Equals treats
    ''' Nothing and an empty string as different values.
    ''' </summary>
    <Column(Storage:="_Radical", DBType:="VarChar(2)")> _
    Public Property Radical() As String
        Get
            Return Me._Radical
        End Get
        Set
            If (String.Equals(Me._Radical, value) = false) Then
                Me.SendPropertyChanging
                Me._Radical = value
                Me.SendPropertyChanged("Radical")
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Same pattern as the other classes: the event fires only when a handler is attached, using
    ''' this class's own shared empty-name args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, NationalNumberSetting.emptyChangingEventArgs)
        End If
    End Sub
	
    ''' <summary>
    ''' Passes the exact property name given by each setter, so a caller binding by name must match
    ''' these spellings, such as "NationalNumberLength".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End Region
