' Maps one row of the dbo.ImpAbortions table to an object for LINQ to SQL, with one property per
' column, and reports edits through INotifyPropertyChanging and INotifyPropertyChanged. Every
' setter compares the incoming value with its backing field. Only when they differ does it call
' SendPropertyChanging, store the value, then call SendPropertyChanged with the property name.
' Each Column attribute names its backing field as Storage, so when LINQ to SQL loads a row it
' fills those fields directly and no events fire; events come only from code that assigns the
' properties.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.ImpAbortions")>
Public Class ImpAbortion
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Built once and shared by all instances. Its property name is empty, so a PropertyChanging
    ''' handler learns only that this object is about to change, not which member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _AffectedAnimalId As System.Guid

    Private _RelatedAnimalId As System.Nullable(Of System.Guid)

    Private _EventDate As Date

    Private _RemarkId As String

    Private _Comment As String

    Private _ThirdId As String

    Private _IswithoutLactation As System.Nullable(Of Boolean)

    Private _Rank As System.Nullable(Of Short)

    Private _Remark2Id As String

    ''' <summary>
    ''' Assigns nothing, so until set, the string and nullable members hold Nothing and EventDate
    ''' holds Date.MinValue.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Primary key: LINQ to SQL locates the row by this value when it writes updates and deletes.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set(ByVal value As System.Guid)
            If ((Me._Id = value) _
                        = False) Then
                ' Raised while the field still holds the old value, so a listener can read it;
                ' swapping this call with the assignment would show the listener the new value
                ' instead.
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_AffectedAnimalId", DbType:="UniqueIdentifier NOT NULL")>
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

    <Column(Storage:="_RelatedAnimalId", DbType:="UniqueIdentifier")>
    Public Property RelatedAnimalId() As System.Nullable(Of System.Guid)
        Get
            Return Me._RelatedAnimalId
        End Get
        Set(ByVal value As System.Nullable(Of System.Guid))
            ' Nullable Equals counts two Nothing values as equal, so Nothing over Nothing raises
            ' no events, while Nothing to a Guid, or a Guid back to Nothing, raises both.
            If (Me._RelatedAnimalId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._RelatedAnimalId = value
                Me.SendPropertyChanged("RelatedAnimalId")
            End If
        End Set
    End Property

    <Column(Storage:="_EventDate", DbType:="Date NOT NULL")>
    Public Property EventDate() As Date
        Get
            Return Me._EventDate
        End Get
        Set(ByVal value As Date)
            ' Compares the whole Date including time of day, though the column type is Date, so a
            ' value that differs only in its time raises both events.
            If (Me._EventDate = value) = False Then
                Me.SendPropertyChanging()
                Me._EventDate = value
                Me.SendPropertyChanged("EventDate")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkId", DbType:="VarChar(30)")>
    Public Property RemarkId() As String
        Get
            Return Me._RemarkId
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally, so a
            ' change in case only, such as abc to ABC, raises both events; nothing here checks the
            ' VarChar(30) length.
            If (String.Equals(Me._RemarkId, value) = False) Then
                Me.SendPropertyChanging()
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    <Column(Storage:="_Comment", DbType:="VarChar(250)")>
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

    <Column(Storage:="_ThirdId", DbType:="VarChar(40)")>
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

    <Column(Storage:="_IswithoutLactation", DbType:="Bit")>
    Public Property IswithoutLactation() As System.Nullable(Of Boolean)
        Get
            Return Me._IswithoutLactation
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            If (Me._IswithoutLactation.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._IswithoutLactation = value
                Me.SendPropertyChanged("IswithoutLactation")
            End If
        End Set
    End Property

    <Column(Storage:="_Rank", DbType:="SmallInt")>
    Public Property Rank() As System.Nullable(Of Short)
        Get
            Return Me._Rank
        End Get
        Set(ByVal value As System.Nullable(Of Short))
            ' Example: with Rank at Nothing, assigning 3 raises PropertyChanging then
            ' PropertyChanged("Rank"); assigning 3 again raises nothing.
            If (Me._Rank.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Rank = value
                Me.SendPropertyChanged("Rank")
            End If
        End Set
    End Property

    <Column(Storage:="_Remark2Id", DbType:="VarChar(30)")>
    Public Property Remark2Id() As String
        Get
            Return Me._Remark2Id
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Remark2Id, value) = False) Then
                Me.SendPropertyChanging()
                Me._Remark2Id = value
                Me.SendPropertyChanged("Remark2Id")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises only when a handler is attached, passing the shared empty-name args; Overridable, so
    ''' a subclass can change how the notice is sent.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds fresh args on each call carrying the property name, which is how handlers learn which
    ''' member changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
