' Maps rows of dbo.PrescriptionEventKinds for LINQ to SQL, with each row pairing a PrescriptionId
' with a SmallInt EventKindId under its own Id key. All three properties are required columns.
' Each setter raises PropertyChanging before it stores a new value and PropertyChanged after, and
' it skips both when the value is unchanged.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.PrescriptionEventKinds")>
Public Class PrescriptionEventKind
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _Id As System.Guid
    
    ''' <summary>
    ''' A Short starts at 0, and the column is NOT NULL, so an object saved without setting this
    ''' writes 0 rather than NULL.
    ''' </summary>
    Private _EventKindId As Short
    
    Private _PrescriptionId As System.Guid
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Id, not PrescriptionId, is the primary key LINQ to SQL uses to identify and track each row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As System.Guid
        Get
            Return Me._Id
        End Get
        Set
            If ((Me._Id = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Id = Value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EventKindId", DbType:="SmallInt NOT NULL")>  _
    Public Property EventKindId() As Short
        Get
            Return Me._EventKindId
        End Get
        Set
            ' Short comparison is by value, so assigning the current kind again raises neither
            ' event and the row is not marked as changed.
            If ((Me._EventKindId = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._EventKindId = Value
                Me.SendPropertyChanged("EventKindId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PrescriptionId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property PrescriptionId() As System.Guid
        Get
            Return Me._PrescriptionId
        End Get
        Set
            If ((Me._PrescriptionId = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._PrescriptionId = Value
                Me.SendPropertyChanged("PrescriptionId")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Guarding on the event field keeps a setter working when nothing listens, and reusing the
    ''' shared args means no new object is made for each notice.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
