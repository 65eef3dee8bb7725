' Maps each row of dbo.UnitKinds, an Int key and a label, to a UnitKind object for LINQ to SQL.
' Both setters act only when the new value differs from the stored one, raising PropertyChanging
' before the write and PropertyChanged after it.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.UnitKinds")> _
Public Class UnitKind
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As Integer

    Private _Label As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Unlike the other entities here, the key is a 32-bit Int column, mapped to Integer.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Set(ByVal value As Integer)
            If ((_Id = value) = False) Then
                SendPropertyChanging()
                _Id = value
                SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_Label", DbType:="VarChar(30) NOT NULL", CanBeNull:=False)> _
    Public Property Label() As String
        Get
            Return _Label
        End Get
        Set(ByVal value As String)
            ' Equal text, including Nothing over Nothing, leaves both the field and the listeners
            ' untouched.
            If (String.Equals(_Label, value) = False) Then
                SendPropertyChanging()
                _Label = value
                SendPropertyChanged("Label")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Nothing is raised while no handler is attached, because the event's delegate field is
        ' still Nothing.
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
