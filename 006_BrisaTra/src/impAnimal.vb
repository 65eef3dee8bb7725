' Maps one row of the dbo.impAnimals table to an object that LINQ to SQL can load, track and write
' back. Each mapped property keeps its value in the private field named by its Column attribute.
' Its setter stores a new value only when it differs from the stored one, and wraps that store
' between a PropertyChanging and a PropertyChanged notification. The two protected Send methods
' are the only path these notifications take out of the object, so a change tracker or a bound
' view sees every effective change in order.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The Table attribute binds the class to dbo.impAnimals; LINQ to SQL fills instances from its rows
''' and builds inserts and updates from the Column-mapped properties only.
''' </summary>
<Table(Name:="dbo.impAnimals")>
Public Class impAnimal
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name serves every changing notification of
    ''' every instance, so no allocation happens per change, but a subscriber cannot tell from it
    ''' which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    ''' <summary>
    ''' Gender, Reform and Visible are plain Short fields, so a new object holds 0 in each and
    ''' writes 0, never NULL, into their NOT NULL columns unless they are set.
    ''' </summary>
    Private _Gender As Short

    Private _BirthDate As System.Nullable(Of Date)

    Private _Destination As System.Nullable(Of Short)

    Private _Name As String

    Private _NationalNumber As String

    Private _WorkNumber As String

    Private _CollarNumber As String

    Private _OfficialRFIDNumber As String

    Private _BreedCode As String

    Private _CoatId As System.Nullable(Of System.Guid)

    Private _RemarkId As String

    Private _FatherId As System.Nullable(Of System.Guid)

    Private _MotherId As System.Nullable(Of System.Guid)

    Private _WorkshopId As System.Nullable(Of System.Guid)

    Private _Reform As Short

    Private _ReformationDate As System.Nullable(Of Date)

    Private _Visible As Short

    ''' <summary>
    ''' LINQ to SQL needs this parameterless constructor to create objects for rows it reads, and
    ''' then fills the Storage fields directly, so no setter logic or notification runs while a row
    ''' loads.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsPrimaryKey makes Id the identity LINQ to SQL uses to keep one object per key in a context
    ''' and to find the row for updates and deletes; a never-assigned Id is Guid.Empty, like that of
    ''' every other unset object.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As System.Guid
        Get
            Return Me._Id
        End Get
        Set(value As System.Guid)
            ' The guard keeps assignments of the stored value silent, so setting Id to the Guid it
            ' already holds raises no events and does not mark the object as changed.
            If Not _Id = value Then
                ' Changing is raised before the field is overwritten so that a subscriber still
                ' reads the old value, which lets a change tracker keep the original for the later
                ' update; raising it after the assignment would hand the tracker the new value
                ' instead.
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_Gender", DbType:="SmallInt NOT NULL")>
    Public Property Gender As Short
        Get
            Return Me._Gender
        End Get
        Set(value As Short)
            If Not _Gender = value Then
                Me.SendPropertyChanging()
                Me._Gender = value
                Me.SendPropertyChanged("Gender")
            End If
        End Set
    End Property

    <Column(Storage:="_BirthDate", DbType:="Date")>
    Public Property BirthDate As System.Nullable(Of Date)
        Get
            Return Me._BirthDate
        End Get
        Set(value As System.Nullable(Of Date))
            ' Nullable.Equals treats two Nothing values as equal and Nothing against any date as
            ' different, so clearing a set BirthDate raises both events while clearing an empty
            ' one raises none.
            If Not Nullable.Equals(_BirthDate, value) Then
                Me.SendPropertyChanging()
                Me._BirthDate = value
                Me.SendPropertyChanged("BirthDate")
            End If
        End Set
    End Property

    <Column(Storage:="_Destination", DbType:="SmallInt")>
    Public Property Destination As System.Nullable(Of Short)
        Get
            Return Me._Destination
        End Get
        Set(value As System.Nullable(Of Short))
            If Not Nullable.Equals(_Destination, value) Then
                Me.SendPropertyChanging()
                Me._Destination = value
                Me.SendPropertyChanged("Destination")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The VarChar(30) size describes the column only; nothing in this class limits the length of
    ''' the string the setter accepts.
    ''' </summary>
    <Column(Storage:="_Name", DbType:="VarChar(30)")>
    Public Property Name As String
        Get
            Return Me._Name
        End Get
        Set(value As String)
            ' String.Equals compares ordinally, so case matters, and it tells Nothing apart from
            ' the empty string; changing "ab" to "AB", or Nothing to "", counts as a change and
            ' raises both events.
            If Not String.Equals(_Name, value) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    <Column(Storage:="_NationalNumber", DbType:="VarChar(30)")>
    Public Property NationalNumber As String
        Get
            Return Me._NationalNumber
        End Get
        Set(value As String)
            If Not String.Equals(_NationalNumber, value) Then
                Me.SendPropertyChanging()
                Me._NationalNumber = value
                Me.SendPropertyChanged("NationalNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_WorkNumber", DbType:="VarChar(30)")>
    Public Property WorkNumber As String
        Get
            Return Me._WorkNumber
        End Get
        Set(value As String)
            If Not String.Equals(_WorkNumber, value) Then
                Me.SendPropertyChanging()
                Me._WorkNumber = value
                Me.SendPropertyChanged("WorkNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_CollarNumber", DbType:="VarChar(30)")>
    Public Property CollarNumber As String
        Get
            Return Me._CollarNumber
        End Get
        Set(value As String)
            If Not String.Equals(_CollarNumber, value) Then
                Me.SendPropertyChanging()
                Me._CollarNumber = value
                Me.SendPropertyChanged("CollarNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_OfficialRFIDNumber", DbType:="VarChar(15)")>
    Public Property OfficialRFIDNumber As String
        Get
            Return Me._OfficialRFIDNumber
        End Get
        Set(value As String)
            If Not String.Equals(_OfficialRFIDNumber, value) Then
                Me.SendPropertyChanging()
                Me._OfficialRFIDNumber = value
                Me.SendPropertyChanged("OfficialRFIDNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False declares that the column holds no NULL, yet the field starts as Nothing and
    ''' the setter accepts Nothing, so BreedCode must be assigned before a new object can be
    ''' inserted into the NOT NULL column.
    ''' </summary>
    <Column(Storage:="_BreedCode", DbType:="VarChar(30) NOT NULL", CanBeNull:=False)>
    Public Property BreedCode As String
        Get
            Return Me._BreedCode
        End Get
        Set(value As String)
            If Not String.Equals(_BreedCode, value) Then
                Me.SendPropertyChanging()
                Me._BreedCode = value
                Me.SendPropertyChanged("BreedCode")
            End If
        End Set
    End Property

    <Column(Storage:="_CoatId", DbType:="UniqueIdentifier")>
    Public Property CoatId As System.Nullable(Of System.Guid)
        Get
            Return Me._CoatId
        End Get
        Set(value As System.Nullable(Of System.Guid))
            If Not Nullable.Equals(_CoatId, value) Then
                Me.SendPropertyChanging()
                Me._CoatId = value
                Me.SendPropertyChanged("CoatId")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkId", DbType:="VarChar(30)")>
    Public Property RemarkId As String
        Get
            Return Me._RemarkId
        End Get
        Set(value As String)
            If Not String.Equals(_RemarkId, value) Then
                Me.SendPropertyChanging()
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    <Column(Storage:="_FatherId", DbType:="UniqueIdentifier")>
    Public Property FatherId As System.Nullable(Of System.Guid)
        Get
            Return Me._FatherId
        End Get
        Set(value As System.Nullable(Of System.Guid))
            If Not Nullable.Equals(_FatherId, value) Then
                Me.SendPropertyChanging()
                Me._FatherId = value
                Me.SendPropertyChanged("FatherId")
            End If
        End Set
    End Property

    <Column(Storage:="_MotherId", DbType:="UniqueIdentifier")>
    Public Property MotherId As System.Nullable(Of System.Guid)
        Get
            Return Me._MotherId
        End Get
        Set(value As System.Nullable(Of System.Guid))
            If Not Nullable.Equals(_MotherId, value) Then
                Me.SendPropertyChanging()
                Me._MotherId = value
                Me.SendPropertyChanged("MotherId")
            End If
        End Set
    End Property

    <Column(Storage:="_WorkshopId", DbType:="UniqueIdentifier")>
    Public Property WorkshopId As System.Nullable(Of System.Guid)
        Get
            Return Me._WorkshopId
        End Get
        Set(value As System.Nullable(Of System.Guid))
            If Not Nullable.Equals(_WorkshopId, value) Then
                Me.SendPropertyChanging()
                Me._WorkshopId = value
                Me.SendPropertyChanged("WorkshopId")
            End If
        End Set
    End Property

    <Column(Storage:="_Reform", DbType:="SmallInt NOT NULL")>
    Public Property Reform As Short
        Get
            Return Me._Reform
        End Get
        Set(value As Short)
            If Not _Reform = value Then
                Me.SendPropertyChanging()
                Me._Reform = value
                Me.SendPropertyChanged("Reform")
            End If
        End Set
    End Property

    <Column(Storage:="_ReformationDate", DbType:="Date")>
    Public Property ReformationDate As System.Nullable(Of Date)
        Get
            Return Me._ReformationDate
        End Get
        Set(value As System.Nullable(Of Date))
            If Not Nullable.Equals(_ReformationDate, value) Then
                Me.SendPropertyChanging()
                Me._ReformationDate = value
                Me.SendPropertyChanged("ReformationDate")
            End If
        End Set
    End Property

    <Column(Storage:="_Visible", DbType:="SmallInt NOT NULL")>
    Public Property Visible As Short
        Get
            Return Me._Visible
        End Get
        Set(value As Short)
            If Not _Visible = value Then
                Me.SendPropertyChanging()
                Me._Visible = value
                Me.SendPropertyChanged("Visible")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every setter calls this just before it overwrites its field; since the method is
    ''' Overridable, a derived class can change the notification for all properties in one place.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called once the field holds the new value, with the name passed as a literal string; if a
    ''' property is renamed, the string in its setter must be changed too, or listeners that filter
    ''' on the name stop reacting.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' Unlike the changing side, this builds a new args object on each call because the
            ' args carry the specific property name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
