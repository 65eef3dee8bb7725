' Maps one row of dbo.WorkFunctions for LINQ to SQL: a SmallInt primary key and a required label
' of at most 30 characters, the same shape as the remarks family table. Setters skip equal values
' and otherwise raise PropertyChanging, store the value, then raise PropertyChanged.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.WorkFunctions")> _
Public Class WorkFunction
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
#Region "Champs privés"
	   
    Private _Id As Short
	
    Private _Label As String
#End Region
    
    ''' <summary>
    ''' Fields keep their defaults: Id is 0 and Label is Nothing until assigned, even though the
    ''' Label column forbids NULL.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
	
    <Column(Storage:="_Id", DbType:="SmallInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Short
        Get
            Return Me._Id
        End Get
        Set 
            ' Plain '=' suffices here since Short is not nullable; setting the value already held,
            ' such as 3 over 3, raises no event.
            If ((Me._Id = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property
	
    <Column(Storage:="_Label", DbType:="VarChar(30) NOT NULL", CanBeNull:=false)>  _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set 
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Checks the implicit PropertyChangingEvent delegate field that VB declares for the event, so
    ''' with no subscriber the call returns without raising anything.
    ''' </summary>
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
