' Maps each row of dbo.impInseminations to a LINQ to SQL entity with one required Guid key, a
' required animal Guid and date, and optional texts, flags and numbers, where Nullable(Of T)
' fields match columns declared without NOT NULL. All fifteen properties follow one pattern:
' compare the new value with the stored field, and only when they differ raise PropertyChanging,
' assign, then raise PropertyChanged with the property's own name. Listeners such as a DataContext
' change tracker therefore see the old value during the first event and the new one during the
' second, and assigning an equal value raises nothing.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.impInseminations")> _
Public Class impInsemination
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance serves every setter, so each changing notification tells listeners that
    ''' something is changing but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _AffectedAnimalId As System.Guid

    ''' <summary>
    ''' Nothing stands for a NULL column value; this is the only optional Guid in the class.
    ''' </summary>
    Private _RelatedAnimalId As System.Nullable(Of System.Guid)

    Private _EventDate As System.DateTime

    Private _RemarkId As String

    Private _Comment As String

    Private _ThirdId As String

    Private _Fresh As System.Nullable(Of Boolean)

    Private _PrivateSeed As System.Nullable(Of Boolean)

    Private _HormonalTreatment As System.Nullable(Of Boolean)

    Private _EmbryoCollect As System.Nullable(Of Boolean)

    Private _Dose As System.Nullable(Of Decimal)

    Private _SexedSemen As System.Nullable(Of Short)

    Private _OperationTime As System.Nullable(Of Short)

    Private _MustCalcDeclareStateId As System.Nullable(Of Boolean)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Id is the only primary key column, and Storage lets LINQ to SQL fill _Id directly when
    ''' materializing rows, bypassing the setter so loading raises no events.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set(ByVal value As System.Guid)
            If ((Me._Id = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_AffectedAnimalId", DbType:="UniqueIdentifier NOT NULL")> _
    Public Property AffectedAnimalId() As System.Guid
        Get
            Return Me._AffectedAnimalId
        End Get
        Set(ByVal value As System.Guid)
            If ((Me._AffectedAnimalId = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._AffectedAnimalId = value
                Me.SendPropertyChanged("AffectedAnimalId")
            End If
        End Set
    End Property

    <Column(Storage:="_RelatedAnimalId", DbType:="UniqueIdentifier")> _
    Public Property RelatedAnimalId() As System.Nullable(Of System.Guid)
        Get
            Return Me._RelatedAnimalId
        End Get
        Set(ByVal value As System.Nullable(Of System.Guid))
            ' Nullable.Equals treats two Nothing values as equal and Nothing against any Guid as
            ' different, so clearing a set value raises both events while clearing an empty one
            ' raises none.
            If Me._RelatedAnimalId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._RelatedAnimalId = value
                Me.SendPropertyChanged("RelatedAnimalId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date column type keeps no time of day, but the setter compares the full DateTime, so
    ''' changing 10:00 to 11:00 on the same day still raises both events though the stored date is
    ''' the same.
    ''' </summary>
    <Column(Storage:="_EventDate", DbType:="Date NOT NULL")> _
    Public Property EventDate() As System.DateTime
        Get
            Return Me._EventDate
        End Get
        Set(ByVal value As System.DateTime)
            If (Me._EventDate = value) = False Then
                Me.SendPropertyChanging()
                Me._EventDate = value
                Me.SendPropertyChanged("EventDate")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkId", DbType:="VarChar(30)")> _
    Public Property RemarkId() As String
        Get
            Return Me._RemarkId
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally with
            ' case, so "abc" to "ABC" counts as a change while Nothing to Nothing does not.
            If (String.Equals(Me._RemarkId, value) = False) Then
                Me.SendPropertyChanging()
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter itself does not check length against the VarChar sizes on this or the other text
    ''' columns.
    ''' </summary>
    <Column(Storage:="_Comment", DbType:="VarChar(250)")> _
    Public Property Comment() As String
        Get
            Return Me._Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._Comment = value
                Me.SendPropertyChanged("Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_ThirdId", DbType:="VarChar(40)")> _
    Public Property ThirdId() As String
        Get
            Return Me._ThirdId
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ThirdId, value) = False) Then
                Me.SendPropertyChanging()
                Me._ThirdId = value
                Me.SendPropertyChanged("ThirdId")
            End If
        End Set
    End Property

    <Column(Storage:="_Fresh", DbType:="Bit")> _
    Public Property Fresh() As System.Nullable(Of Boolean)
        Get
            Return Me._Fresh
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            ' Fresh, PrivateSeed, HormonalTreatment, EmbryoCollect and MustCalcDeclareStateId are
            ' tri-state: True, False or Nothing, and moving between any two of these raises both
            ' events.
            If Me._Fresh.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Fresh = value
                Me.SendPropertyChanged("Fresh")
            End If
        End Set
    End Property

    <Column(Storage:="_PrivateSeed", DbType:="Bit")> _
    Public Property PrivateSeed() As System.Nullable(Of Boolean)
        Get
            Return Me._PrivateSeed
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If Me._PrivateSeed.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._PrivateSeed = value
                Me.SendPropertyChanged("PrivateSeed")
            End If
        End Set
    End Property

    <Column(Storage:="_HormonalTreatment", DbType:="Bit")> _
    Public Property HormonalTreatment() As System.Nullable(Of Boolean)
        Get
            Return Me._HormonalTreatment
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If Me._HormonalTreatment.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._HormonalTreatment = value
                Me.SendPropertyChanged("HormonalTreatment")
            End If
        End Set
    End Property

    <Column(Storage:="_EmbryoCollect", DbType:="Bit")> _
    Public Property EmbryoCollect() As System.Nullable(Of Boolean)
        Get
            Return Me._EmbryoCollect
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If Me._EmbryoCollect.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._EmbryoCollect = value
                Me.SendPropertyChanged("EmbryoCollect")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(8,3) holds up to five digits before the point and three after, e.g. 12345.678.
    ''' </summary>
    <Column(Storage:="_Dose", DbType:="Decimal(8,3)")> _
    Public Property Dose() As System.Nullable(Of Decimal)
        Get
            Return Me._Dose
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            ' Decimal equality ignores trailing zeros, so assigning 2.50 when 2.5 is stored raises
            ' no events and keeps the old scale.
            If Me._Dose.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._Dose = value
                Me.SendPropertyChanged("Dose")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SmallInt matches Short, so both this and OperationTime range from -32768 to 32767, or
    ''' Nothing.
    ''' </summary>
    <Column(Storage:="_SexedSemen", DbType:="SmallInt")> _
    Public Property SexedSemen() As System.Nullable(Of Short)
        Get
            Return Me._SexedSemen
        End Get
        Set(ByVal value As System.Nullable(Of Short))
            If Me._SexedSemen.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._SexedSemen = value
                Me.SendPropertyChanged("SexedSemen")
            End If
        End Set
    End Property

    <Column(Storage:="_OperationTime", DbType:="SmallInt")> _
    Public Property OperationTime() As System.Nullable(Of Short)
        Get
            Return Me._OperationTime
        End Get
        Set(ByVal value As System.Nullable(Of Short))
            If Me._OperationTime.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._OperationTime = value
                Me.SendPropertyChanged("OperationTime")
            End If
        End Set
    End Property

    <Column(Storage:="_MustCalcDeclareStateId", DbType:="Bit")> _
    Public Property MustCalcDeclareStateId() As System.Nullable(Of Boolean)
        Get
            Return Me._MustCalcDeclareStateId
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If Me._MustCalcDeclareStateId.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._MustCalcDeclareStateId = value
                Me.SendPropertyChanged("MustCalcDeclareStateId")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Checks the implicit delegate field VB declares for the event, so nothing is raised when no
    ''' handler is attached; Overridable lets a subclass change how notifications are sent.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If Not PropertyChangingEvent Is Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument object is made per call because, unlike the changing event, it carries the
    ''' property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Not PropertyChangedEvent Is Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
