' Maps one row of the dbo.Breeds table to an object for LINQ to SQL and reports edits through the
' two notification events. Every setter runs the same sequence: it compares with the stored field,
' raises PropertyChanging, assigns the value, then raises PropertyChanged with the property's
' name. A listener therefore sees the old value first and the new one after, and assigning the
' value already held raises neither event.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.Breeds")>
Public Class Breed
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One instance is shared by every Breed and every change. Its property name is empty, so
    ''' PropertyChanging handlers cannot tell which property is about to change, only that one is.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs =
        New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As Global.System.Guid

    Private _BreedingSpeciesId As Global.System.Guid

    Private _Code As Short

    Private _Name As String

    Private _LengthOfGestation As Integer

    Private _Visible As Short

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Storage points LINQ to SQL at the private field, so rows it loads are written straight into
    ''' _Id without running this setter or raising events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As Global.System.Guid
        Get
            Return Me._Id
        End Get
        Set(ByVal value As Global.System.Guid)
            ' Guids compare by value here. Equal values skip both events, so a repeated assignment
            ' marks nothing as changed.
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property BreedingSpeciesId() As Global.System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set(ByVal value As Global.System.Guid)
            If (Me._BreedingSpeciesId <> value) Then
                Me.SendPropertyChanging()
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Code", DbType:="SmallInt NOT NULL")>
    Public Property Code() As Short
        Get
            Return Me._Code
        End Get
        Set(ByVal value As Short)
            If (Me._Code <> value) Then
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other columns, this DbType allows NULL, so Nothing is a valid value. The
    ''' 100-character limit is not checked here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="VarChar(100)")>
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set(ByVal value As String)
            ' String.Equals treats two Nothing values as equal but Nothing and an empty string as
            ' different, so switching between those two does raise both events.
            If (Not String.Equals(Me._Name, value)) Then
                Me.SendPropertyChanging()
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An Int column with no range check in the setter, so negative values are accepted as given.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LengthOfGestation", DbType:="Int NOT NULL")>
    Public Property LengthOfGestation() As Integer
        Get
            Return Me._LengthOfGestation
        End Get
        Set(ByVal value As Integer)
            If (Me._LengthOfGestation <> value) Then
                Me.SendPropertyChanging()
                Me._LengthOfGestation = value
                Me.SendPropertyChanged("LengthOfGestation")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Visible", DbType:="SmallInt NOT NULL")>
    Public Property Visible() As Short
        Get
            Return Me._Visible
        End Get
        Set(ByVal value As Short)
            If (Me._Visible <> value) Then
                Me.SendPropertyChanging()
                Me._Visible = value
                Me.SendPropertyChanged("Visible")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before the field is assigned, so a listener can still read the old value. Because
    ''' every setter calls it, overriding it changes the notification for all six properties at
    ''' once.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The Nothing test on PropertyChangedEvent, the backing field Visual Basic generates for the
    ''' event, avoids allocating event arguments when nobody has subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
