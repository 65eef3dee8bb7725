' Maps a dbo.EarringKinds row for LINQ to SQL: a 32-bit Int key and an optional label. Column
' attributes point at the private fields, which receive loaded data directly. Both setters notify
' only on a real change, with PropertyChanging raised before the write and PropertyChanged after
' it.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.EarringKinds")> _
Public Class EarringKind
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared, empty-named instance serves every PropertyChanging raise, so no per-change
    ''' allocation happens.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Int32 matches the Int column, where the sibling kind classes use Short for SmallInt keys.
    ''' </summary>
    Private _Id As Global.System.Int32

    Private _Label As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As Integer
        Get
            Return Me._Id
        End Get
        Set(ByVal value As Integer)
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No NOT NULL here, so Label may be Nothing and is stored as NULL.
    ''' </summary>
    <Column(Storage:="_Label", DbType:="VarChar(30)")> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set(ByVal value As String)
            ' Nothing to "" counts as a change, as does any difference in letter case.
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
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Skipped when no handler is attached, so no event args are built.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
