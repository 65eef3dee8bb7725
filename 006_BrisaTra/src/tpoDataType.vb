' Maps a dbo.DataTypes row for LINQ to SQL: a SmallInt key and a label that may be NULL. Column
' attributes name the private fields as storage, so loading bypasses the setters. Each setter
' compares first, then raises PropertyChanging before the write and PropertyChanged with the
' property name after it.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.DataTypes")> _
Public Class tpoDataType
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared across instances; because its property name is empty, handlers learn only that
    ''' something is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As Short

    Private _Label As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="SmallInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As Short
        Get
            Return Me._Id
        End Get
        Set(ByVal value As Short)
            ' Short equality on the key; setting the same Id raises no events.
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_Label", DbType:="VarChar(30)")> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set(ByVal value As String)
            ' Case-sensitive and null-aware: "Text" to "text", or Nothing to "", raises both
            ' events.
            If (String.Equals(Me._Label, value) = False) Then
                Me.SendPropertyChanging()
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            ' The same args object is passed each time, so handlers should not keep it expecting
            ' per-call data.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
