''' <summary>
''' Maps one row of the dbo.SynchroReportDetails table for LINQ to SQL. Each row holds a concept
''' number, a report number and two SmallInt counters named Creations and Rejections. Every setter
''' skips equal values. For a real change it raises PropertyChanging, writes the field, then raises
''' PropertyChanged with the property name. Listeners therefore see the old value in the first event
''' and the new value in the second.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SynchroReportDetails")>  _
Public Class SynchroReportDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _Id As Integer
    
    Private _ConceptId As Integer
    
    ''' <summary>
    ''' Holds an integer of the same type as SynchroReport.Id. No association attribute links the
    ''' two classes, so navigating from a detail to its report has to be done by querying on this
    ''' value.
    ''' </summary>
    Private _SynchroReportId As Integer
    
    ''' <summary>
    ''' Short matches the SmallInt column, so a count is limited to -32768 through 32767. Adding to
    ''' it past 32767 overflows in VB's checked arithmetic rather than wrapping.
    ''' </summary>
    Private _Creations As Short
    
    Private _Rejections As Short
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Id", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property Id() As Integer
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConceptId", DbType:="Int NOT NULL")>  _
    Public Property ConceptId() As Integer
        Get
            Return Me._ConceptId
        End Get
        Set
            If ((Me._ConceptId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ConceptId = value
                Me.SendPropertyChanged("ConceptId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SynchroReportId", DbType:="Int NOT NULL")>  _
    Public Property SynchroReportId() As Integer
        Get
            Return Me._SynchroReportId
        End Get
        Set
            If ((Me._SynchroReportId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SynchroReportId = value
                Me.SendPropertyChanged("SynchroReportId")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Creations", DbType:="SmallInt NOT NULL")>  _
    Public Property Creations() As Short
        Get
            Return Me._Creations
        End Get
        Set
            ' Assigning the same count again, for example 5 over 5, raises nothing. Changing 5 to
            ' 6 raises PropertyChanging with an empty name, then PropertyChanged with "Creations".
            If ((Me._Creations = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Creations = value
                Me.SendPropertyChanged("Creations")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Rejections", DbType:="SmallInt NOT NULL")>  _
    Public Property Rejections() As Short
        Get
            Return Me._Rejections
        End Get
        Set
            If ((Me._Rejections = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Rejections = value
                Me.SendPropertyChanged("Rejections")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' All properties share the same empty-named arguments here, so a changing listener learns only
    ''' that this object is about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Each call allocates fresh arguments carrying the property name, and does so only while at
    ''' least one handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
