' Maps rows of dbo.NameSettings to NameSetting objects for LINQ to SQL, each with a Guid key, a
' Year and a single Character. Loading writes the Storage fields directly, while assignments from
' code go through setters that, only when the value differs, raise PropertyChanging, store the
' value and then raise PropertyChanged.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.NameSettings")> _
Public Class NameSetting
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared across all instances; its empty name tells PropertyChanging listeners only that the
    ''' object is about to change, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New  _
    System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _Year As Short

    Private _Character As Char

    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_Id", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=true)>  _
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

    <Column(Storage:="_Year", DbType:="SmallInt NOT NULL")>  _
    Public Property Year() As Short
        Get
            Return Me._Year
        End Get
        Set  
            ' Short matches SmallInt exactly, so any Year from -32768 to 32767 round-trips
            ' unchanged; the setter applies no narrower range.
            If ((Me._Year = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Year = value
                Me.SendPropertyChanged("Year")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char maps to the one-character Char(1) column; until it is set the field holds the Char
    ''' default, Chr(0), which is what an insert would then write.
    ''' </summary>
    <Column(Storage:="_Character", DbType:="Char(1) NOT NULL")>  _
    Public Property Character() As Char
        Get
            Return Me._Character
        End Get
        Set  
            If ((Me._Character = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Character = value
                Me.SendPropertyChanged("Character")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
