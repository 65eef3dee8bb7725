' Maps a dbo.DataKinds row, a SmallInt key plus a required code, for LINQ to SQL, with the private
' fields named as column storage. Each setter compares first, then raises PropertyChanging before
' the write and PropertyChanged after it, so assigning the current value is silent.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.DataKinds")> _
Public Class DataKind
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every DataKind and every change; its empty property name carries no detail to
    ''' PropertyChanging handlers.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As Short

    Private _Code As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="SmallInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As Short
        Get
            Return Me._Id
        End Get
        Set(ByVal value As Short)
            ' Short spans -32768 to 32767, the same range as SmallInt, so any stored key fits.
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_Code", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property Code() As String
        Get
            Return Me._Code
        End Get
        Set(ByVal value As String)
            ' Ordinal and null-aware: "A" to "a" fires both events, while Nothing to Nothing fires
            ' none.
            If (String.Equals(Me._Code, value) = False) Then
                Me.SendPropertyChanging()
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Raised with the shared args before the field is overwritten, so a listener still sees
        ' the old value.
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
