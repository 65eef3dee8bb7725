' Maps each row of the dbo.Healths table to a Health object through LINQ to SQL attributes, with
' one property per column. Every setter compares the incoming value with its backing field. Only
' when they differ does it call SendPropertyChanging, store the value, then call
' SendPropertyChanged. That order lets a change tracker listening to PropertyChanging see the
' object before the write, and lets PropertyChanged listeners see it afterwards. Assigning an
' equal value raises neither event and leaves the field as it was.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.Healths")> _
Public Class Health
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance serves every setter and every object, so no allocation happens per
    ''' write. Because the name is empty, PropertyChanging listeners are not told which property is
    ''' about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _HealthFamilyId As Short

    Private _BreedingSpeciesId As System.Guid

    Private _Label As String

    Private _LocalizationKind As Short

    Private _Visisble As Short

    Public Sub New()

    End Sub

    ''' <summary>
    ''' IsPrimaryKey makes this Guid the row identity LINQ to SQL uses to match the object to its
    ''' row when updating or deleting.
    ''' </summary>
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

    <Column(Storage:="_HealthFamilyId", DbType:="SmallInt NOT NULL")> _
    Public Property HealthFamilyId() As Short
        Get
            Return _HealthFamilyId
        End Get
        Set(ByVal value As Short)
            If ((_HealthFamilyId = value) = False) Then
                SendPropertyChanging()
                _HealthFamilyId = value
                SendPropertyChanged("HealthFamilyId")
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
    ''' CanBeNull:=False declares the column non-nullable to the mapping, but the setter itself
    ''' accepts Nothing. The shared String.Equals compares without throwing when either side is
    ''' Nothing, and treats two Nothing values as equal.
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

    <Column(Storage:="_LocalizationKind", DbType:="SmallInt NOT NULL")> _
    Public Property LocalizationKind() As Short
        Get
            Return _LocalizationKind
        End Get
        Set(ByVal value As Short)
            If ((_LocalizationKind = value) = False) Then
                SendPropertyChanging()
                _LocalizationKind = value
                SendPropertyChanged("LocalizationKind")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Storage must spell the field exactly as declared, _Visisble, because LINQ to SQL locates it
    ''' by that name. Renaming the field without editing this string breaks the mapping, while the
    ''' property and its notification keep the name Visible.
    ''' </summary>
    <Column(Storage:="_Visisble", DbType:="SmallInt NOT NULL")> _
    Public Property Visible() As Short
        Get
            Return _Visisble
        End Get
        Set(ByVal value As Short)
            If ((_Visisble = value) = False) Then
                SendPropertyChanging()
                _Visisble = value
                SendPropertyChanged("Visible")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field VB declares behind the event. It stays
        ' Nothing until a handler is attached, so nothing is raised before then.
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
