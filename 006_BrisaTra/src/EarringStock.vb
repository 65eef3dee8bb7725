' Maps one row of dbo.EarringStocks for LINQ to SQL, pairing an Id primary key and a
' BreedingSpeciesId with an optional Number string. Each setter raises PropertyChanging, writes
' the field, then raises PropertyChanged. It does all three only when the value actually changes,
' so the change tracker sees the original value before any write.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.EarringStocks")> _
Partial Public Class EarringStock
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared argument instance with an empty property name is reused for every
    ''' PropertyChanging event.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _BreedingSpeciesId As System.Guid

    ''' <summary>
    ''' Number is a string rather than a numeric type, so leading zeros and non-digit characters are
    ''' kept; VarChar(30) without NOT NULL lets it be Nothing.
    ''' </summary>
    Private _Number As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Id is the identity key LINQ to SQL uses for caching this object and for locating its row on
    ''' update.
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

    <Column(Storage:="_Number", DbType:="VarChar(30)")> _
    Public Property Number() As String
        Get
            Return Me._Number
        End Get
        Set
            ' The comparison is ordinal and accepts Nothing, so Nothing to Nothing raises no
            ' events but Nothing to "" does.
            If (String.Equals(Me._Number, value) = false) Then
                Me.SendPropertyChanging
                Me._Number = value
                Me.SendPropertyChanged("Number")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Passes the exact property name, so bound views refresh only that property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
