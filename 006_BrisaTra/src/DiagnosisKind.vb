' Holds one dbo.DiagnosisKinds row for LINQ to SQL: a SmallInt key and a required label of up to
' 30 characters, both stored in private fields that the Column attributes name directly. Setters
' notify only on a real change, raising PropertyChanging before the write and PropertyChanged with
' the property name after it.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.DiagnosisKinds")> _
Public Class DiagnosisKind
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every PropertyChanging event of every instance, so raising it allocates nothing.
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
            ' Equal Short values skip both events, so re-assigning the loaded key is silent.
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_Label", DbType:="VarChar(30) NOT NULL", CanBeNull:=False)> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set(ByVal value As String)
            ' Case-sensitive and null-aware: "Flu" to "flu" is a change, and Nothing to "" is a
            ' change too.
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
        ' Derived classes may override this; the base version allocates event args only when a
        ' handler exists.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
