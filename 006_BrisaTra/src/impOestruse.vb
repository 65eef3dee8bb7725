' Maps rows of dbo.impOestruses to LINQ to SQL objects, adding to the observation-style columns a
' nullable related-animal Guid, a binary RemarkId, a ThirdId string and a nullable small-integer
' FalseHeat. Each setter raises PropertyChanging, stores the value and raises PropertyChanged only
' when its own equality test finds the value changed. Those tests differ by column type: Guid
' equality, Date.Compare, ordinal String.Equals, Nullable.Equals and Object.Equals.
' SendPropertyChanging and SendPropertyChanged are the single exit points for these notifications.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

<Table(Name:="dbo.impOestruses")> _
Public Class impOestruse
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _AffectedAnimalId As System.Guid

    ''' <summary>
    ''' Nullable because its column allows NULL; Nothing is kept as NULL in the UniqueIdentifier
    ''' column.
    ''' </summary>
    Private _RelatedAnimalId As System.Nullable(Of System.Guid)

    Private _EventDate As Date

    Private _RemarkId As System.Data.Linq.Binary

    Private _Comment As String

    Private _ThirdId As String

    Private _FalseHeat As System.Nullable(Of Short)

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Global.System.Guid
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AffectedAnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property AffectedAnimalId() As Global.System.Guid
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RelatedAnimalId", DbType:="UniqueIdentifier")>  _
    Public Property RelatedAnimalId() As System.Nullable(Of System.Guid)
        Get
            Return Me._RelatedAnimalId
        End Get
        Set
            ' Nullable.Equals treats two empty values as equal and an empty value as different
            ' from any Guid. Going from Nothing to a Guid, or back, raises both events, while
            ' Nothing to Nothing raises none.
            If (Me._RelatedAnimalId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._RelatedAnimalId = value
                Me.SendPropertyChanged("RelatedAnimalId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventDate", DbType:="Date NOT NULL")> _
    Public Property EventDate() As Date
        Get
            Return Me._EventDate
        End Get
        Set
            If (Date.Compare(Me._EventDate, value) <> 0) Then
                Me.SendPropertyChanging
                Me._EventDate = value
                Me.SendPropertyChanged("EventDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the optimistic concurrency check LINQ to SQL
    ''' makes on update, so a concurrent change to this column alone does not cause a conflict.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RemarkId", DbType:="VarBinary(30)", UpdateCheck:=UpdateCheck.Never)> _
    Public Property RemarkId() As Global.System.Data.Linq.Binary
        Get
            Return Me._RemarkId
        End Get
        Set
            ' Both sides are cast to Object so the shared Object.Equals is used. It returns true
            ' for the same reference or two Nothing values, false when only one side is Nothing,
            ' and otherwise defers to Binary.Equals, which compares the bytes.
            If (Object.Equals(CType(Me._RemarkId, Object), CType(value, Object)) = false) Then
                Me.SendPropertyChanging
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comment", DbType:="VarChar(250)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ThirdId", DbType:="VarChar(40)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FalseHeat", DbType:="SmallInt")> _
    Public Property FalseHeat() As System.Nullable(Of Short)
        Get
            Return Me._FalseHeat
        End Get
        Set
            ' Same Nullable.Equals rule as RelatedAnimalId: Nothing to 0 is a change, and 0 to 0
            ' is not. No range beyond Short's is enforced.
            If (Me._FalseHeat.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._FalseHeat = value
                Me.SendPropertyChanged("FalseHeat")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises only when the implicit PropertyChangingEvent delegate has subscribers, passing the
    ''' one shared args object with an empty property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
