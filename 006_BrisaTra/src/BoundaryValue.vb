' Maps one row of dbo.BoundaryValues for LINQ to SQL through the Table and Column attributes,
' which tie each property to its private storage field and SQL type. Every property setter follows
' the same order: compare the new value with the stored one, raise PropertyChanging, assign, then
' raise PropertyChanged with the property name. A setter given an equal value does nothing, so no
' notifications fire and no edit is announced. The two nullable error columns may each hold
' Nothing, and nothing here keeps MinError at or below MaxError.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.BoundaryValues")> _
Public Class BoundaryValue
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every instance and every property, so changing notifications always carry an empty
    ''' property name: a PropertyChanging handler learns only that this entity is about to change,
    ''' not which member.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
#Region "Champs privés"
    Private _Id As Guid
	
    Private _BreedingSpeciesId As Guid

    Private _ControlBoundaryId As Integer
	
    Private _MinError As System.Nullable(Of Double)
	
    Private _MaxError As System.Nullable(Of Double)
#End Region
    
    ''' <summary>
    ''' Leaves the fields at their defaults, so a new entity has Guid.Empty for both Guid columns,
    ''' zero for ControlBoundaryId and Nothing for both errors until they are set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Guid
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
    
    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property BreedingSpeciesId() As Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set 
            If ((Me._BreedingSpeciesId = value)  _
                        = false) Then
                Me.SendPropertyChanging 
                Me._BreedingSpeciesId= value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property
    
    <Column(Storage:="_ControlBoundaryId", DbType:="Int NOT NULL")>  _
    Public Property ControlBoundaryId() As Integer
        Get
            Return Me._ControlBoundaryId
        End Get
        Set 
            If ((Me._ControlBoundaryId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ControlBoundaryId = value
                Me.SendPropertyChanged("ControlBoundaryId")
            End If
        End Set
    End Property
    
    <Column(Storage:="_MinError", DbType:="Float")>  _
    Public Property MinError() As System.Nullable(Of Double)
        Get
            Return Me._MinError
        End Get
        Set 
            ' Nullable Equals is used because '=' on two nullables yields Nothing when either side
            ' is Nothing, and If would then skip the update; with Equals, Nothing to 0.5 compares
            ' unequal and is stored, while Nothing to Nothing is equal and ignored.
            If (_MinError.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._MinError = value
                Me.SendPropertyChanged("MinError")
            End If
        End Set
    End Property
	
    <Column(Storage:="_MaxError", DbType:="Float")>  _
    Public Property MaxError() As System.Nullable(Of Double)
        Get
            Return Me._MaxError
        End Get
        Set 
            If (_MaxError.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._MaxError = value
                Me.SendPropertyChanged("MaxError")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If        
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If        
    End Sub
End Class
