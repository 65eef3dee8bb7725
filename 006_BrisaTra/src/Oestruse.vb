' Maps each row of the dbo.Oestruses table to an object that LINQ to SQL can load, track and save,
' keyed by EventsId and carrying one FalseHeat short. Each setter skips unchanged values;
' otherwise it raises PropertyChanging, stores the field, then raises PropertyChanged with the
' property name. That order lets a change tracker record the old value before it is overwritten.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.Oestruses")> _
Public Class Oestruse
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Built once and passed for every changing notification, so it never tells listeners which
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _EventsId As System.Guid

    Private _FalseHeat As Short

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Storage names the backing field, so rows loaded from the database are written straight to it
    ''' without running this setter or raising events.
    ''' </summary>
    <Column(Storage:="_EventsId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property EventsId() As System.Guid
        Get
            Return Me._EventsId
        End Get
        Set(ByVal value As System.Guid)
            If ((Me._EventsId = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._EventsId = value
                Me.SendPropertyChanged("EventsId")
            End If
        End Set
    End Property

    <Column(Storage:="_FalseHeat", DbType:="SmallInt NOT NULL")> _
    Public Property FalseHeat() As Short
        Get
            Return Me._FalseHeat
        End Get
        Set(ByVal value As Short)
            If ((Me._FalseHeat = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._FalseHeat = value
                Me.SendPropertyChanged("FalseHeat")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If Not PropertyChangingEvent Is Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Not PropertyChangedEvent Is Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
