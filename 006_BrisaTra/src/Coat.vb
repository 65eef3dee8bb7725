' Maps one row of dbo.Coats for LINQ to SQL: an Id primary key, a BreedingSpeciesId, an optional
' Label and a Short Visible value. Each setter acts only when the new value differs: it raises
' PropertyChanging, writes the field, then raises PropertyChanged. This order lets the change
' tracker capture original values, and unchanged assignments are skipped. Rows loaded from the
' database fill the Storage fields directly, so loading raises no events.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Coats")> _
Partial Public Class Coat
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared across all instances; the empty name marks a change that is not tied to one property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _BreedingSpeciesId As System.Guid

    Private _Label As String

    ''' <summary>
    ''' Visible is a Short mapped to SmallInt NOT NULL rather than a Boolean, so any value from
    ''' -32768 to 32767 is accepted; the code gives no meaning to particular values.
    ''' </summary>
    Private _Visible As Short

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Id is the primary key LINQ to SQL uses for identity caching and for finding the row on
    ''' update or delete.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)> _
    Public Property Id() As System.Guid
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

    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")> _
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

    <Column(Storage:="_Label", DbType:="VarChar(30)")> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set
            ' String.Equals treats Nothing and an empty string as different, so changing Label
            ' from Nothing to "" raises both events; the column is nullable and the setter does
            ' not enforce its 30-character limit.
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property

    <Column(Storage:="_Visible", DbType:="SmallInt NOT NULL")> _
    Public Property Visible() As Short
        Get
            Return Me._Visible
        End Get
        Set
            ' Setting Visible to its current value raises no events and leaves the entity
            ' unmodified.
            If ((Me._Visible = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Visible = value
                Me.SendPropertyChanged("Visible")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent stays Nothing until something subscribes, so an object with no
    ''' listeners raises nothing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
