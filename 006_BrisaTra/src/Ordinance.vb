' Maps rows of dbo.Ordinances for LINQ to SQL, where each ordinance has its own Id, a
' BreedingSpeciesId, an optional Number and a required date. Setters compare with the stored field
' first and act only on a difference: they raise PropertyChanging, store the value, then raise
' PropertyChanged naming the property. Materialized rows bypass the setters through the Storage
' fields, so the events mark only edits made after loading.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
<Table(Name:="dbo.Ordinances")>
Public Class Ordinance
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _Id As System.Guid
    
    Private _BreedingSpeciesId As System.Guid
    
    Private _Number As String
    
    ''' <summary>
    ''' Mapped to a SQL Date column, which stores no time of day, so any time part set here is not
    ''' kept once the row is saved and read back.
    ''' </summary>
    Private _OrdinanceDate As System.DateTime
    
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set
            If ((Me._BreedingSpeciesId = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._BreedingSpeciesId = Value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Number", DbType:="VarChar(20)")>  _
    Public Property Number() As String
        Get
            Return Me._Number
        End Get
        Set
            If (String.Equals(Me._Number, Value) = false) Then
                Me.SendPropertyChanging
                Me._Number = Value
                Me.SendPropertyChanged("Number")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrdinanceDate", DbType:="Date NOT NULL")>  _
    Public Property OrdinanceDate() As System.DateTime
        Get
            Return Me._OrdinanceDate
        End Get
        Set
            ' DateTime equality compares ticks only and ignores Kind, so assigning the same tick
            ' count marked with a different Kind raises no events and leaves the old Kind in
            ' place.
            If ((Me._OrdinanceDate = Value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrdinanceDate = Value
                Me.SendPropertyChanged("OrdinanceDate")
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
    
    ''' <summary>
    ''' Builds a fresh PropertyChangedEventArgs on each call because, unlike the shared changing
    ''' notice, it carries the name of the property that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
