' Maps one row of dbo.WorkShops for LINQ to SQL: a Guid key, the Guid of a breeding species, a
' required name and a SmallInt target. Each setter compares the incoming value with the stored one
' and, only when they differ, raises PropertyChanging, assigns the field and raises
' PropertyChanged with the property name. Changing notifications reuse one shared empty-name
' argument, so listeners to that event cannot tell which property is about to change.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.WorkShops")> _
Public Class WorkShop
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
#Region "Champs privés"
    Private _Id As Guid
	
    ''' <summary>
    ''' Holds a species Guid with no association attribute linking it to another entity, so it is a
    ''' plain NOT NULL column and a new WorkShop holds Guid.Empty until it is set.
    ''' </summary>
    Private _BreedingSpeciesId As Guid   
    Private _Name As String
	
    Private _Target As Short
#End Region
    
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
	
    <Column(Storage:="_Name", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property Name() As String
        Get
            Return Me._Name
        End Get
        Set 
            ' String.Equals handles Nothing on both sides, so assigning any name to a new
            ' instance, whose name starts as Nothing, always registers as a change.
            If (String.Equals(Me._Name, value) = false) Then
                Me.SendPropertyChanging
                Me._Name = value
                Me.SendPropertyChanged("Name")
            End If
        End Set
    End Property
	
    ''' <summary>
    ''' Short matches SmallInt, so values run from -32768 to 32767; the setter adds no further range
    ''' check.
    ''' </summary>
    <Column(Storage:="_Target", DbType:="SmallInt NOT NULL")>  _
    Public Property Target() As Short
        Get
            Return Me._Target
        End Get
        Set 
            If ((Me._Target = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Target = value
                Me.SendPropertyChanged("Target")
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
