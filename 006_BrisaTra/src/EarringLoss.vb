' Maps rows of dbo.EarringLosses to EarringLoss objects for LINQ to SQL. Each property mirrors one
' column, using Nullable types for columns that allow NULL and plain Short or Guid for NOT NULL
' ones. Every setter shares one pattern: it skips an unchanged value, otherwise calls
' SendPropertyChanging, writes the field, then calls SendPropertyChanged. This lets the data
' context record the original state before the first edit.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

<System.Data.Linq.Mapping.TableAttribute(Name:="dbo.EarringLosses")>
Public Class EarringLoss
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region "Private Fields"
    ''' <summary>
    ''' Only _Id is the primary key; _AnimalId is a plain NOT NULL column, and no association
    ''' members link it to another entity here.
    ''' </summary>
    Private _Id As Global.System.Guid
    Private _EarSideId As Global.System.Nullable(Of Short)
    Private _EarringKindId As Short
    Private _AnimalId As Guid
    Private _ReplacementCauseId As Global.System.Nullable(Of Short)
    Private _LossDate As Global.System.Nullable(Of Date)
#End Region

#Region "Public Properties"
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)>
    Public Property Id() As Guid
        Get
            Return Me._Id
        End Get
        Set(ByVal value As Guid)
            If ((Me._Id = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    <Data.Linq.Mapping.Column(Storage:="_EarSideId", DbType:="SmallInt")>
    Public Property EarSideId() As Short?
        Get
            Return Me._EarSideId
        End Get
        Set(ByVal value As Short?)
            ' Example: with _EarSideId holding 2, assigning 2 compares boxed equal values, so
            ' nothing fires; assigning Nothing makes Equals False and both events fire.
            If (Me._EarSideId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._EarSideId = value
                Me.SendPropertyChanged("EarSideId")
            End If
        End Set
    End Property

    <Data.Linq.Mapping.Column(Storage:="_EarringKindId", DbType:="SmallInt NOT NULL")>
    Public Property EarringKindId() As Short
        Get
            Return Me._EarringKindId
        End Get
        Set(ByVal value As Short)
            If ((Me._EarringKindId = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._EarringKindId = value
                Me.SendPropertyChanged("EarringKindId")
            End If
        End Set
    End Property

    <Data.Linq.Mapping.Column(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>
    Public Property AnimalId() As Guid
        Get
            Return Me._AnimalId
        End Get
        Set(ByVal value As Guid)
            If ((Me._AnimalId = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._AnimalId = value
                Me.SendPropertyChanged("AnimalId")
            End If
        End Set
    End Property

    <Data.Linq.Mapping.Column(Storage:="_ReplacementCauseId", DbType:="SmallInt")>
    Public Property ReplacementCauseId() As Short?
        Get
            Return Me._ReplacementCauseId
        End Get
        Set(ByVal value As Short?)
            If (Me._ReplacementCauseId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ReplacementCauseId = value
                Me.SendPropertyChanged("ReplacementCauseId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL Date type holds no time of day, while the setter compares the full Date value, so
    ''' changing only the time raises events even though the stored column stays the same.
    ''' </summary>
    <Data.Linq.Mapping.Column(Storage:="_LossDate", DbType:="Date")>
    Public Property LossDate() As Date?
        Get
            Return Me._LossDate
        End Get
        Set(ByVal value As Date?)
            If (Me._LossDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._LossDate = value
                Me.SendPropertyChanged("LossDate")
            End If
        End Set
    End Property

#End Region

#Region "INotifyPropertyChanged Members"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Builds a new PropertyChangedEventArgs per call, and only after checking the hidden
    ''' PropertyChangedEvent delegate, so nothing is allocated when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If Not (Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' One shared args instance with an empty name serves every PropertyChanging call across all
    ''' instances; the change tracker only needs to know that some property is about to change, not
    ''' which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If Not (Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region
End Class
