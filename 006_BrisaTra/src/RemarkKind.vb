' Maps each row of dbo.RemarkKinds to a RemarkKind object for LINQ to SQL, keyed by a SmallInt Id
' rather than a Guid. Its three setters share one rule. An unchanged value does nothing. A changed
' one raises PropertyChanging, writes the field, then raises PropertyChanged with the property
' name.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.RemarkKinds")> _
Public Class RemarkKind
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One instance serves every PropertyChanging call, which is why those notifications carry no
    ''' property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As Short

    Private _RemarkFamilyId As Short

    Private _Label As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The Short Id matches the SmallInt primary key and is the same type as the value inside
    ''' Remark.RemarkKindId. No association between the two classes is mapped in these attributes.
    ''' </summary>
    <Column(Storage:="_Id", DbType:="SmallInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property Id() As Short
        Get
            Return _Id
        End Get
        Set(ByVal value As Short)
            If ((_Id = value) = False) Then
                SendPropertyChanging()
                _Id = value
                SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkFamilyId", DbType:="SmallInt NOT NULL")> _
    Public Property RemarkFamilyId() As Short
        Get
            Return _RemarkFamilyId
        End Get
        Set(ByVal value As Short)
            If ((_RemarkFamilyId = value) = False) Then
                SendPropertyChanging()
                _RemarkFamilyId = value
                SendPropertyChanged("RemarkFamilyId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' String.Equals compares text by value and handles Nothing, so reassigning equal text raises
    ''' no events.
    ''' </summary>
    <Column(Storage:="_Label", DbType:="VarChar(30) NOT NULL", CanBeNull:=False)> _
    Public Property Label() As String
        Get
            Return _Label
        End Get
        Set(ByVal value As String)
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
