' Maps one row of dbo.OrdinancePackagingLots for LINQ to SQL, each row pairing an OrdinanceId with
' a PackagingLotId under its own Id primary key. All three columns are non-nullable Guids. Each
' setter raises PropertyChanging before the write and PropertyChanged after it, and only when the
' Guid differs. Rows loaded from the database fill the Storage fields directly without raising
' events.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.OrdinancePackagingLots")> _
Partial Public Class OrdinancePackagingLot
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared, empty-named argument reused for every PropertyChanging event from every instance.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    ''' <summary>
    ''' No association attributes are declared here, so LINQ to SQL treats OrdinanceId and
    ''' PackagingLotId as plain columns; nothing in this class prevents the same pair from being
    ''' stored in two rows.
    ''' </summary>
    Private _OrdinanceId As System.Guid

    Private _PackagingLotId As System.Guid

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsPrimaryKey makes Id, not the pair of foreign Guids, the identity LINQ to SQL uses for
    ''' caching and updates.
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

    <Column(Storage:="_OrdinanceId", DbType:="UniqueIdentifier NOT NULL")> _
    Public Property OrdinanceId() As System.Guid
        Get
            Return Me._OrdinanceId
        End Get
        Set
            ' Guid equality compares the full value, so only a genuinely different Guid triggers
            ' notification.
            If ((Me._OrdinanceId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrdinanceId = value
                Me.SendPropertyChanged("OrdinanceId")
            End If
        End Set
    End Property

    <Column(Storage:="_PackagingLotId", DbType:="UniqueIdentifier NOT NULL")> _
    Public Property PackagingLotId() As System.Guid
        Get
            Return Me._PackagingLotId
        End Get
        Set
            If ((Me._PackagingLotId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PackagingLotId = value
                Me.SendPropertyChanged("PackagingLotId")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the event's hidden delegate field; it is Nothing when no listener
    ''' is attached, and then nothing is raised.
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
