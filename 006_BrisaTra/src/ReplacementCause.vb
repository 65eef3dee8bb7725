' Maps one row of dbo.ReplacementCauses, a SmallInt key and a label, as a LINQ to SQL entity whose
' setters announce each real change both before and after storing it.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ReplacementCauses")> _
Public Class ReplacementCause
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
#Region "Champs privés"
    Private _Id As Short

    Private _Label As String
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_Id", DbType:="SmallInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property Id() As Short
        Get
            Return Me._Id
        End Get
        Set
            If ((Me._Id = value) = false) Then
                Me.SendPropertyChanging
                Me._Id = value
                Me.SendPropertyChanged("Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other label columns, this one has no NOT NULL and no CanBeNull false, so Nothing
    ''' is a valid value and maps to a database NULL.
    ''' </summary>
    <Column(Storage:="_Label", DbType:="VarChar(100)")> _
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
    ''' Raised before the field changes, so a listener can still read the old value; the shared
    ''' empty-name arguments mean no property name is passed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates fresh arguments on each call because, unlike the changing event, this one carries
    ''' the name of the property that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
