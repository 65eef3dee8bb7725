' Maps one row of dbo.ManualGroups to an object for LINQ to SQL, holding a numeric key, a
' BreedingSpecies Guid, a required label and an optional comment. Each setter compares with the
' stored field, raises PropertyChanging, writes the field, then raises PropertyChanged with its
' name, so unchanged assignments produce no events.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.ManualGroups")>
Public Class ManualGroup
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared across all instances. Its empty property name means PropertyChanging handlers are
    ''' told only that something is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As Short

    Private _BreedingSpeciesId As Global.System.Guid

    Private _Label As String

    Private _Comment As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Unlike the Guid keys of the other entities, this key is a SmallInt and is not marked
    ''' IsDbGenerated, so LINQ to SQL inserts whatever value the object holds. Two new groups
    ''' holding the same number therefore collide on the primary key at insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="SmallInt NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As Short
        Get
            Return Me._Id
        End Get
        Set(ByVal value As Short)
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

    ''' <summary>
    ''' Required through CanBeNull:=False, though the setter does not reject Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Label", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._Label, value)) Then
                Me.SendPropertyChanging()
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional, since the DbType allows NULL. Nothing is a normal value, and assigning Nothing
    ''' over an empty string raises both events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comment", DbType:="VarChar(100)")>
    Public Property Comment() As String
        Get
            Return Me._Comment
        End Get
        Set(ByVal value As String)
            If (Not String.Equals(Me._Comment, value)) Then
                Me.SendPropertyChanging()
                Me._Comment = value
                Me.SendPropertyChanged("Comment")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before each write so listeners can still see the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds a new args object carrying the property name only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
