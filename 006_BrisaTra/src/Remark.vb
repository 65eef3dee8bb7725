' Maps each row of dbo.Remarks to a Remark object for LINQ to SQL, with one property per column.
' Each setter ignores a value equal to the stored one. Otherwise it raises PropertyChanging,
' writes its backing field, then raises PropertyChanged with the property name. RemarkKindId is
' the only nullable column, matching its SmallInt mapping without NOT NULL, so a remark can exist
' with no kind set.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.Remarks")> _
Public Class Remark
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _RemarkFamilyId As Short

    ''' <summary>
    ''' A Nothing here stands for NULL in the RemarkKindId column.
    ''' </summary>
    Private _RemarkKindId As Nullable(Of Short)

    Private _BreedingSpeciesId As System.Guid

    Private _Label As String

    Private _Visible As Short

    Public Sub New()

    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As System.Guid
        Get
            Return _Id
        End Get
        Set(ByVal value As System.Guid)
            If ((_Id = value) = False) Then
                SendPropertyChanging()
                _Id = value
                SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkFamilyId", DbType:="SmallInt NOT NULL")> _
    Public Property RemarkFamilyId() As Short
        Get
            Return _RemarkFamilyId
        End Get
        Set(ByVal value As Short)
            If ((_RemarkFamilyId = value) = False) Then
                SendPropertyChanging()
                _RemarkFamilyId = value
                SendPropertyChanged("RemarkFamilyId")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkKindId", DbType:="SmallInt")> _
    Public Property RemarkKindId() As Nullable(Of Short)
        Get
            Return _RemarkKindId
        End Get
        Set(ByVal value As Nullable(Of Short))
            ' Nullable.Equals is used because comparing with = yields Nothing when either side has
            ' no value, and If treats that as False. Setting 3 over Nothing would then skip both
            ' events and the write. With Equals, Nothing to 3 and 3 to Nothing both count as
            ' changes, while Nothing to Nothing does not.
            If (_RemarkKindId.Equals(value) = False) Then
                SendPropertyChanging()
                _RemarkKindId = value
                SendPropertyChanged("RemarkKindId")
            End If
        End Set
    End Property

    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")> _
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return _BreedingSpeciesId
        End Get
        Set(ByVal value As System.Guid)
            If ((_BreedingSpeciesId = value) = False) Then
                SendPropertyChanging()
                _BreedingSpeciesId = value
                SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' String.Equals tolerates Nothing on either side. The mapping forbids NULL, yet the setter
    ''' does not reject Nothing.
    ''' </summary>
    <Column(Storage:="_Label", DbType:="VarChar(30) NOT NULL", CanBeNull:=False)> _
    Public Property Label() As String
        Get
            Return _Label
        End Get
        Set(ByVal value As String)
            If (String.Equals(_Label, value) = False) Then
                SendPropertyChanging()
                _Label = value
                SendPropertyChanged("Label")
            End If
        End Set
    End Property

    <Column(Storage:="_Visible", DbType:="SmallInt NOT NULL")> _
    Public Property Visible() As Short
        Get
            Return _Visible
        End Get
        Set(ByVal value As Short)
            If ((_Visible = value) = False) Then
                SendPropertyChanging()
                _Visible = value
                SendPropertyChanged("Visible")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' The notification carries the shared empty-name args, so a listener learns only that this
        ' object is about to change, not which property.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' A new args object is built on each call so every PropertyChanged notification names the
        ' property that changed. Overridable lets a subclass add behaviour around both
        ' notifications.
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
