' Maps each row of the dbo.Names table to a Name object through LINQ to SQL attributes, so a
' DataContext can query, track and save it. Each public property is backed by the private field
' named in its Column Storage, which LINQ to SQL fills directly when loading, so loading raises no
' events. Assignments from code go through the setters, which raise PropertyChanging before the
' field changes and PropertyChanged after it, so a change tracker can copy the old values first.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.Names")> _
Public Class Name
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name serves every PropertyChanging call on
    ''' every Name, so a listener learns that the object is about to change but not which property,
    ''' and no new args object is allocated per assignment.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New  _
    System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _BreedingSpeciesId As System.Guid

    Private _Label As String

    Private _Gender As Short

    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set  
            ' Equal Guids skip both events, so reassigning the current key neither notifies
            ' listeners nor marks the entity as modified.
            If ((Me._Id = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set  
            If ((Me._BreedingSpeciesId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property

    <Column(Storage:="_Label", DbType:="VarChar(30) NOT NULL", CanBeNull:=false)>  _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set  
            ' String.Equals treats Nothing and "" as different and compares case-sensitively, so
            ' changing "Ab" to "ab" raises both events; the setter checks neither the 30-character
            ' limit nor Nothing, which only the NOT NULL VarChar column constrains.
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property

    <Column(Storage:="_Gender", DbType:="SmallInt NOT NULL")>  _
    Public Property Gender() As Short
        Get
            Return Me._Gender
        End Get
        Set  
            If ((Me._Gender = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Gender = value
                Me.SendPropertyChanged("Gender")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can extend or suppress notification; nothing is raised when no
    ''' handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
