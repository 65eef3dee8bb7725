' Maps rows of dbo.Losses for LINQ to SQL, keyed by MovementId and carrying an optional
' SquaringNumber of up to 20 characters. Each setter skips equal values and otherwise brackets the
' field write with PropertyChanging and PropertyChanged, the pair a DataContext's change tracker
' listens to. Loading fills the private fields named as Storage and raises neither event.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.Losses")>
Public Class Loss
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _MovementId As System.Guid
    
    Private _SquaringNumber As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MovementId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property MovementId() As System.Guid
        Get
            Return Me._MovementId
        End Get
        Set
            If ((Me._MovementId = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MovementId = Value
                Me.SendPropertyChanged("MovementId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SquaringNumber", DbType:="VarChar(20)")>  _
    Public Property SquaringNumber() As String
        Get
            Return Me._SquaringNumber
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side, so a null stored value
            ' never throws here, and its comparison is ordinal and case-sensitive, so changing
            ' only letter case counts as a change.
            If (String.Equals(Me._SquaringNumber, Value) = false) Then
                Me.SendPropertyChanging
                Me._SquaringNumber = Value
                Me.SendPropertyChanged("SquaringNumber")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden field behind the PropertyChanging event, and while
        ' no handler is attached it is Nothing and the notice is skipped.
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
