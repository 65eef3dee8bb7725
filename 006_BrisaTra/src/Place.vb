' Maps one row of dbo.Places to an object for LINQ to SQL, tied to a BreedingSpecies by Guid and
' carrying a label plus two SmallInt codes. All five properties share one setter pattern: equal
' values are ignored; otherwise PropertyChanging is raised, the field is written, and
' PropertyChanged is raised with the property name. LINQ to SQL writes the Storage fields directly
' when loading, so loading raises no events.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.Places")>
Public Class Place
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty name, reused for every change on every Place.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As Global.System.Guid

    Private _BreedingSpeciesId As Global.System.Guid

    Private _Label As String

    Private _Kind As Short

    Private _Visible As Short

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Primary key. LINQ to SQL identifies the row by it when building updates and deletes.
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
    ''' A plain Guid column with no association mapped, so this class has no navigation to a
    ''' BreedingSpecies object.
    ''' </summary>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Label", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal, so a label that differs only in case counts as a change.
            If (Not String.Equals(Me._Label, value)) Then
                Me.SendPropertyChanging()
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A numeric code. The class attaches no meaning to it and accepts any Short.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Kind", DbType:="SmallInt NOT NULL")>
    Public Property Kind() As Short
        Get
            Return Me._Kind
        End Get
        Set(ByVal value As Short)
            If (Me._Kind <> value) Then
                Me.SendPropertyChanging()
                Me._Kind = value
                Me.SendPropertyChanged("Kind")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A SmallInt rather than a Boolean, so any Short is stored as given.
    ''' </summary>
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
    ''' Runs before each field write so listeners can still read the old value. It is Overridable,
    ''' so a subclass can change it for all five properties at once.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates a named PropertyChangedEventArgs only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
