' Maps one row of dbo.impBirths to a LINQ to SQL entity that reports edits through the changing
' and changed events. Each guarded setter raises PropertyChanging before and PropertyChanged after
' each effective assignment. The class links to an animal only through the AnimalId Guid and holds
' no reference to an animal object.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.impBirths")>
Public Class impBirth
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    ''' <summary>
    ''' MovDate is a non-nullable Date, so an object never given one holds Date.MinValue, and that
    ''' value is what the NOT NULL column receives.
    ''' </summary>
    Private _MovDate As Date

    Private _RegisterNumber As String

    Private _AnimalId As System.Guid

    Private _RemarkId As String

    Private _FromTransplantation As Short

    Private _BirthRemarkId As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id As System.Guid
        Get
            Return Me._Id
        End Get
        Set(value As System.Guid)
            If Not _Id = value Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_MovDate", DbType:="Date NOT NULL")>
    Public Property MovDate As Date
        Get
            Return Me._MovDate
        End Get
        Set(value As Date)
            ' The comparison uses the full value including time of day, while the Date column
            ' keeps only the day; setting 10:00 and then 14:00 on the same day raises both events
            ' and marks a change, though the stored day stays the same.
            If Not _MovDate = value Then
                Me.SendPropertyChanging()
                Me._MovDate = value
                Me.SendPropertyChanged("MovDate")
            End If
        End Set
    End Property

    <Column(Storage:="_RegisterNumber", DbType:="VarChar(20)")>
    Public Property RegisterNumber As String
        Get
            Return Me._RegisterNumber
        End Get
        Set(value As String)
            If Not String.Equals(_RegisterNumber, value) Then
                Me.SendPropertyChanging()
                Me._RegisterNumber = value
                Me.SendPropertyChanged("RegisterNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' AnimalId cannot be Nothing, so an unset value is Guid.Empty rather than a missing value, and
    ''' it is saved as Guid.Empty.
    ''' </summary>
    <Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property AnimalId As System.Guid
        Get
            Return Me._AnimalId
        End Get
        Set(value As System.Guid)
            If Not _AnimalId = value Then
                Me.SendPropertyChanging()
                Me._AnimalId = value
                Me.SendPropertyChanged("AnimalId")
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

    ''' <summary>
    ''' FromTransplantation is a Short, not a Boolean; a new object holds 0 and the setter takes any
    ''' Short, so no range of allowed values is enforced here.
    ''' </summary>
    <Column(Storage:="_FromTransplantation", DbType:="SmallInt NOT NULL")>
    Public Property FromTransplantation As Short
        Get
            Return Me._FromTransplantation
        End Get
        Set(value As Short)
            If Not _FromTransplantation = value Then
                Me.SendPropertyChanging()
                Me._FromTransplantation = value
                Me.SendPropertyChanged("FromTransplantation")
            End If
        End Set
    End Property

    <Column(Storage:="_BirthRemarkId", DbType:="VarChar(30)")>
    Public Property BirthRemarkId As String
        Get
            Return Me._BirthRemarkId
        End Get
        Set(value As String)
            If Not String.Equals(_BirthRemarkId, value) Then
                Me.SendPropertyChanging()
                Me._BirthRemarkId = value
                Me.SendPropertyChanged("BirthRemarkId")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Setters call this and SendPropertyChanged in a fixed order around each assignment; an
    ''' override that does not raise the event leaves subscribers unaware of the change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
