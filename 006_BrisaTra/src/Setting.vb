''' <summary>
''' Maps one row of the dbo.Settings table for LINQ to SQL. Each row has a code, a value kept as
''' text, a SmallInt data-type number and an optional description, and is scoped by a
''' breeding-species Guid and an optional workshop Guid. Every setter follows the same order:
''' compare with the stored field, and on a difference raise PropertyChanging, store the value, then
''' raise PropertyChanged with that property's name. Repeated assignments of an equal value are
''' silent.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Settings")>  _
Public Class Setting
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance is reused for all properties and all Setting objects, so
    ''' PropertyChanging listeners cannot tell from the arguments which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _Id As System.Guid
    
    Private _BreedingSpeciesId As System.Guid
    
    ''' <summary>
    ''' Nullable because its column allows NULL. An empty value means the setting has no workshop.
    ''' The setter compares with Nullable.Equals, so clearing an already empty value raises no
    ''' events.
    ''' </summary>
    Private _WorkshopId As System.Nullable(Of System.Guid)
    
    ''' <summary>
    ''' Holds the raw number from a SmallInt column. Nothing in this class interprets it or checks
    ''' it against StringValue.
    ''' </summary>
    Private _DataTypeId As Short
    
    Private _Code As String
    
    Private _StringValue As String
    
    Private _Description As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property BreedingSpeciesId() As System.Guid
        Get
            Return Me._BreedingSpeciesId
        End Get
        Set
            If ((Me._BreedingSpeciesId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._BreedingSpeciesId = value
                Me.SendPropertyChanged("BreedingSpeciesId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkshopId", DbType:="UniqueIdentifier")>  _
    Public Property WorkshopId() As System.Nullable(Of System.Guid)
        Get
            Return Me._WorkshopId
        End Get
        Set
            If (Me._WorkshopId.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._WorkshopId = value
                Me.SendPropertyChanged("WorkshopId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DataTypeId", DbType:="SmallInt NOT NULL")>  _
    Public Property DataTypeId() As Short
        Get
            Return Me._DataTypeId
        End Get
        Set
            If ((Me._DataTypeId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._DataTypeId = value
                Me.SendPropertyChanged("DataTypeId")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Declared non-nullable and VarChar(50) for the database, but the setter checks neither null
    ''' nor length. A longer or Nothing value is accepted here and only meets the column rule when
    ''' the row is saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Code", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property Code() As String
        Get
            Return Me._Code
        End Get
        Set
            ' String.Equals is ordinal and case-sensitive. It treats Nothing and "" as different,
            ' unlike VB's = operator. So changing "abc" to "ABC", or Nothing to "", raises both
            ' events.
            If (String.Equals(Me._Code, value) = false) Then
                Me.SendPropertyChanging
                Me._Code = value
                Me.SendPropertyChanged("Code")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Every setting value is held as text up to 4000 characters, whatever DataTypeId says.
    ''' Converting it is up to callers.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StringValue", DbType:="VarChar(4000) NOT NULL", CanBeNull:=false)>  _
    Public Property StringValue() As String
        Get
            Return Me._StringValue
        End Get
        Set
            If (String.Equals(Me._StringValue, value) = false) Then
                Me.SendPropertyChanging
                Me._StringValue = value
                Me.SendPropertyChanged("StringValue")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The only string column here that allows NULL, so Nothing is a valid stored value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(250)")>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = false) Then
                Me.SendPropertyChanging
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' A new argument object is built on each call because, unlike the changing event, the changed
    ''' event names the property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
