' Maps rows of dbo.impPlacesHistories to LINQ to SQL objects that tie an animal Guid to a main and
' a secondary place code, an optional begin date and an optional hours-per-day count. Each setter
' checks for a real change before raising PropertyChanging, assigning the field and raising
' PropertyChanged. Listeners such as a DataContext tracker therefore see the old value first and
' are not told about assignments that change nothing.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.impPlacesHistories")> _
Public Class impPlacesHistory
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every PropertyChanging raise in every instance. This avoids an allocation per
    ''' change, at the cost of not naming the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _AnimalId As System.Guid

    Private _MainPlaceId As String

    Private _SecondaryPlaceId As String

    Private _BeginDate As System.Nullable(Of Date)

    Private _HoursPerDay As System.Nullable(Of Short)

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Global.System.Guid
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

    ''' <summary>
    ''' Not part of the key: only Id identifies the row to LINQ to SQL, so this value can change
    ''' without changing the row's identity.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AnimalId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property AnimalId() As Global.System.Guid
        Get
            Return Me._AnimalId
        End Get
        Set
            If ((Me._AnimalId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._AnimalId = value
                Me.SendPropertyChanged("AnimalId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MainPlaceId", DbType:="VarChar(30)")>  _
    Public Property MainPlaceId() As String
        Get
            Return Me._MainPlaceId
        End Get
        Set
            ' Ordinal, case-sensitive comparison: "B2" to "b2" is reported as a change, and
            ' Nothing differs from an empty string. Neither the 30-character limit nor a non-empty
            ' value is checked here.
            If (String.Equals(Me._MainPlaceId, value) = false) Then
                Me.SendPropertyChanging
                Me._MainPlaceId = value
                Me.SendPropertyChanged("MainPlaceId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SecondaryPlaceId", DbType:="VarChar(30)")>  _
    Public Property SecondaryPlaceId() As String
        Get
            Return Me._SecondaryPlaceId
        End Get
        Set
            If (String.Equals(Me._SecondaryPlaceId, value) = false) Then
                Me.SendPropertyChanging
                Me._SecondaryPlaceId = value
                Me.SendPropertyChanged("SecondaryPlaceId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BeginDate", DbType:="Date")>  _
    Public Property BeginDate() As System.Nullable(Of Date)
        Get
            Return Me._BeginDate
        End Get
        Set
            ' Nullable(Of Date).Equals compares the full Date value when both are set. Values of
            ' 08:00 and 00:00 on the same day therefore differ, even though a SQL Date column
            ' keeps only the day. Nothing versus a date is also a change.
            If (Me._BeginDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._BeginDate = value
                Me.SendPropertyChanged("BeginDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HoursPerDay", DbType:="SmallInt")>  _
    Public Property HoursPerDay() As System.Nullable(Of Short)
        Get
            Return Me._HoursPerDay
        End Get
        Set
            ' No range is enforced: any Short from -32768 to 32767, or Nothing, is accepted and
            ' reported when it differs from the stored value.
            If (Me._HoursPerDay.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._HoursPerDay = value
                Me.SendPropertyChanged("HoursPerDay")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
