' Maps one dbo.CustomCategories row for LINQ to SQL. Each Column attribute names a private field
' as its storage, so loaded rows fill the fields without running the setters. Each setter acts
' only when the value really differs: it raises PropertyChanging through SendPropertyChanging,
' writes the field, then raises PropertyChanged through SendPropertyChanged.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.CustomCategories")> _
Public Class CustomCategory
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One instance serves every object and every change, so nothing is allocated per notification;
    ''' with its empty name, PropertyChanging handlers cannot tell which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _ParentCategoryId As Short

    Private _Gender As System.Nullable(Of Short)

    Private _Label As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set(ByVal value As System.Guid)
            If (Me._Id <> value) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_ParentCategoryId", DbType:="SmallInt NOT NULL")> _
    Public Property ParentCategoryId() As Short
        Get
            Return Me._ParentCategoryId
        End Get
        Set(ByVal value As Short)
            If (Me._ParentCategoryId <> value) Then
                Me.SendPropertyChanging()
                Me._ParentCategoryId = value
                Me.SendPropertyChanged("ParentCategoryId")
            End If
        End Set
    End Property

    <Column(Storage:="_Gender", DbType:="SmallInt")> _
    Public Property Gender() As System.Nullable(Of Short)
        Get
            Return Me._Gender
        End Get
        Set(ByVal value As System.Nullable(Of Short))
            ' Nullable Equals treats two Nothing values as equal and Nothing against a value as
            ' different, so Nothing to 2 raises both events while Nothing to Nothing raises
            ' neither.
            If (Me._Gender.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Gender = value
                Me.SendPropertyChanged("Gender")
            End If
        End Set
    End Property

    <Column(Storage:="_Label", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and is case-sensitive, so
            ' "abc" to "ABC" or Nothing to "" counts as a change.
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
        ' The event's implicit field stays Nothing until a handler is attached.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' Testing for listeners first avoids building a PropertyChangedEventArgs nobody would
        ' receive.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
