' Maps one row of dbo.BreedingSpecies to an object for LINQ to SQL, holding identifiers, names, a
' country code, a species number and three numeric flags. Every setter runs the same sequence: it
' skips when the new value equals the stored one, raises PropertyChanging, writes the field, then
' raises PropertyChanged with the property name. Because LINQ to SQL fills the Storage fields
' directly when loading, events come from edits made through the properties and not from loading.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.BreedingSpecies")>
Public Class BreedingSpecies
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A single PropertyChangingEventArgs with an empty name serves every instance and every
    ''' property. No allocation happens per change, but handlers learn nothing about which member is
    ''' changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs =
            New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As Global.System.Guid

    Private _DomainId As Short

    Private _DomainName As String

    Private _CountryCode As String

    Private _BreedingId As Global.System.Guid

    Private _Name As String

    Private _BreedingNumber As String

    Private _ExploitationName As String

    Private _Species As Short

    Private _IsBreeder As Short

    Private _IsFeeder As Short

    Private _IsReproductiveSeller As Short

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Primary key. LINQ to SQL identifies the row by this value when it builds updates and
    ''' deletes.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As Global.System.Guid
        Get
            Return Me._Id
        End Get
        Set(ByVal value As Global.System.Guid)
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A SmallInt column, so the full Short range is accepted. The setter applies no range check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DomainId", DbType:="SmallInt NOT NULL")>
    Public Property DomainId() As Short
        Get
            Return Me._DomainId
        End Get
        Set(ByVal value As Short)
            If (Me._DomainId <> value) Then
                Me.SendPropertyChanging()
                Me._DomainId = value
                Me.SendPropertyChanged("DomainId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False tells LINQ to SQL that the column holds no NULL, yet the setter itself
    ''' accepts Nothing without complaint, so a string must be supplied before changes are
    ''' submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DomainName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property DomainName() As String
        Get
            Return Me._DomainName
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._DomainName, value)) Then
                Me.SendPropertyChanging()
                Me._DomainName = value
                Me.SendPropertyChanged("DomainName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is VarChar(2), but length is not checked here. String.Equals is ordinal and
    ''' case-sensitive, so changing only the case of the letters counts as a change and raises both
    ''' events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CountryCode", DbType:="VarChar(2) NOT NULL", CanBeNull:=False)>
    Public Property CountryCode() As String
        Get
            Return Me._CountryCode
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._CountryCode, value)) Then
                Me.SendPropertyChanging()
                Me._CountryCode = value
                Me.SendPropertyChanged("CountryCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A second Guid, distinct from Id. Nothing in this class checks that it refers to an existing
    ''' row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingId() As Global.System.Guid
        Get
            Return Me._BreedingId
        End Get
        Set(ByVal value As Global.System.Guid)
            If (Me._BreedingId <> value) Then
                Me.SendPropertyChanging()
                Me._BreedingId = value
                Me.SendPropertyChanged("BreedingId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Name, DomainName and ExploitationName are separate VarChar(100) columns, and each setter
    ''' compares and notifies on its own.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._Name, value)) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stored as VarChar(20) rather than as a number, so leading zeros and non-digit characters are
    ''' kept as given.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingNumber", DbType:="VarChar(20) NOT NULL", CanBeNull:=False)>
    Public Property BreedingNumber() As String
        Get
            Return Me._BreedingNumber
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._BreedingNumber, value)) Then
                Me.SendPropertyChanging()
                Me._BreedingNumber = value
                Me.SendPropertyChanged("BreedingNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExploitationName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property ExploitationName() As String
        Get
            Return Me._ExploitationName
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._ExploitationName, value)) Then
                Me.SendPropertyChanging()
                Me._ExploitationName = value
                Me.SendPropertyChanged("ExploitationName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Held as a SmallInt code. This class gives its values no meaning and accepts any Short.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Species", DbType:="SmallInt NOT NULL")>
    Public Property Species() As Short
        Get
            Return Me._Species
        End Get
        Set(ByVal value As Short)
            If (Me._Species <> value) Then
                Me.SendPropertyChanging()
                Me._Species = value
                Me.SendPropertyChanged("Species")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like IsFeeder and IsReproductiveSeller, this is a SmallInt rather than a Boolean. Any Short
    ''' is stored, so code reading it must decide how to treat values other than the ones it
    ''' expects.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsBreeder", DbType:="SmallInt NOT NULL")>
    Public Property IsBreeder() As Short
        Get
            Return Me._IsBreeder
        End Get
        Set(ByVal value As Short)
            If (Me._IsBreeder <> value) Then
                Me.SendPropertyChanging()
                Me._IsBreeder = value
                Me.SendPropertyChanged("IsBreeder")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsFeeder", DbType:="SmallInt NOT NULL")>
    Public Property IsFeeder() As Short
        Get
            Return Me._IsFeeder
        End Get
        Set(ByVal value As Short)
            If (Me._IsFeeder <> value) Then
                Me.SendPropertyChanging()
                Me._IsFeeder = value
                Me.SendPropertyChanged("IsFeeder")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsReproductiveSeller", DbType:="SmallInt NOT NULL")>
    Public Property IsReproductiveSeller() As Short
        Get
            Return Me._IsReproductiveSeller
        End Get
        Set(ByVal value As Short)
            If (Me._IsReproductiveSeller <> value) Then
                Me.SendPropertyChanging()
                Me._IsReproductiveSeller = value
                Me.SendPropertyChanged("IsReproductiveSeller")
            End If
        End Set
    End Property

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised before each field write so a listener can capture the old value. It is Overridable,
    ''' so a subclass can change the notification for all twelve properties at once.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the shared changing args, a fresh PropertyChangedEventArgs carries the property name.
    ''' The Nothing test on the generated backing field skips that allocation when no handler is
    ''' attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
