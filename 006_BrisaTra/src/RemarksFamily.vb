' Maps one row of dbo.RemarksFamilies, a SmallInt key with a required label, for LINQ to SQL. Each
' setter raises PropertyChanging before storing a differing value and PropertyChanged after it, so
' listeners see every real edit, and equal values are ignored.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.RemarksFamilies")> _
Public Class RemarksFamily
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
#Region "Champs privés"
	   
    Private _Id As Short
	
    Private _Label As String
#End Region
    
    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_Id", DbType:="SmallInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Short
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
    ''' CanBeNull false and VarChar(30) are mapping metadata only: the setter accepts Nothing or a
    ''' 31-character string, and the limit is met only when the row reaches the database.
    ''' </summary>
    <Column(Storage:="_Label", DbType:="VarChar(30) NOT NULL", CanBeNull:=false)>  _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set 
            ' The shared String.Equals tolerates Nothing on either side and compares ordinally, so
            ' changing "abc" to "ABC" counts as a change while Nothing to Nothing does not.
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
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
