' Maps each row of the dbo.Births table to a Birth object for LINQ to SQL, with one property per
' column. Every setter compares the incoming value with its backing field and acts only when they
' differ. It then raises PropertyChanging, stores the value, and raises PropertyChanged with the
' property name, so the data context's change tracker and any bound UI learn of the edit in that
' order.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

<Table(Name:="dbo.Births")> _
Public Class Birth
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Private Fields"
    ''' <summary>
    ''' Backing fields named in each Column Storage setting; LINQ to SQL fills them directly when
    ''' loading rows, so no change events fire during materialization.
    ''' </summary>
    Private _MovementId As Guid
    Private _RemarkId As Global.System.Nullable(Of Guid)
    Private _FromTransplantation As Short
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The key of dbo.Births; LINQ to SQL uses primary key members as the identity of a tracked
    ''' entity, so set it before the object is attached rather than editing it afterwards.
    ''' </summary>
    <Column(Storage:="_MovementId", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property MovementId() As Guid
        Get
            Return Me._MovementId
        End Get
        Set(ByVal value As Guid)
            If ((Me._MovementId = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._MovementId = value
                Me.SendPropertyChanged("MovementId")
            End If
        End Set
    End Property

    <Column(Storage:="_RemarkId", DbType:="UniqueIdentifier")> _
    Public Property RemarkId() As Guid?
        Get
            Return Me._RemarkId
        End Get
        Set(ByVal value As Guid?)
            ' Nullable Equals is used because = on two Guid? values yields Nothing when either
            ' side is null; here Nothing.Equals(Nothing) is True, so assigning Nothing twice
            ' raises no events.
            If (Me._RemarkId.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._RemarkId = value
                Me.SendPropertyChanged("RemarkId")
            End If
        End Set
    End Property

    <Column(Storage:="_FromTransplantation", DbType:="SmallInt NOT NULL")> _
    Public Property FromTransplantation() As Short
        Get
            Return Me._FromTransplantation
        End Get
        Set(ByVal value As Short)
            If ((Me._FromTransplantation = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._FromTransplantation = value
                Me.SendPropertyChanged("FromTransplantation")
            End If
        End Set
    End Property
#End Region

#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Private Shared emptyChangingEventArgs As New ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If Not (Me.PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
#End Region

#Region "INotifyPropertyChanged Members"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If Not (Me.PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
