' Maps each row of the dbo.HealthPrescriptions table to an object for LINQ to SQL, linking a
' PrescriptionId to an optional HealthId and HealthFamilyId. Every setter follows one order: it
' compares the new value with the stored field, raises PropertyChanging, writes the field, then
' raises PropertyChanged with the property's name, so a tracking DataContext hears of the edit
' before it happens. The Column attributes name the private fields as Storage, so rows loaded from
' the database fill those fields directly and raise no events.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.HealthPrescriptions")>
Public Class HealthPrescription
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared by every instance and used for every property, so the changing notice carries no
    ''' property name and listeners learn only that some column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _Id As System.Guid
    
    ''' <summary>
    ''' Nothing maps to SQL NULL, and a set value must fit SmallInt, -32768 to 32767, which Short
    ''' already enforces.
    ''' </summary>
    Private _HealthFamilyId As System.Nullable(Of Short)
    
    Private _HealthId As System.Nullable(Of System.Guid)
    
    Private _PrescriptionId As System.Guid
    
    Public Sub New()
        MyBase.New
    End Sub
    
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HealthFamilyId", DbType:="SmallInt")>  _
    Public Property HealthFamilyId() As System.Nullable(Of Short)
        Get
            Return Me._HealthFamilyId
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and Nothing against a value as
            ' different, so clearing a set id raises both events while clearing an already empty
            ' one raises none.
            If (Me._HealthFamilyId.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._HealthFamilyId = Value
                Me.SendPropertyChanged("HealthFamilyId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HealthId", DbType:="UniqueIdentifier")>  _
    Public Property HealthId() As System.Nullable(Of System.Guid)
        Get
            Return Me._HealthId
        End Get
        Set
            If (Me._HealthId.Equals(Value) = false) Then
                Me.SendPropertyChanging
                Me._HealthId = Value
                Me.SendPropertyChanged("HealthId")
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
    ''' Overridable so a subclass can act before any column changes, since each setter calls this
    ''' ahead of its field write.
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
