' Maps rows of the dbo.impInvoices table to objects for LINQ to SQL, with one property per column.
' Each setter compares the new value with the stored one, and only when they differ does it raise
' PropertyChanging, store the value, then raise PropertyChanged with the property name. That order
' lets a change tracker listening to PropertyChanging see the old value before it is overwritten.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.impInvoices")> _
Public Class impInvoice
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance serves every PropertyChanging raise of every impInvoice, so no args
    ''' object is created per change. Its empty property name tells listeners only that some
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _InvoiceDate As Date

    Private _InvoiceNumber As String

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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceDate", DbType:="Date NOT NULL")>  _
    Public Property InvoiceDate() As Date
        Get
            Return Me._InvoiceDate
        End Get
        Set
            ' Date.Compare works on ticks, so assigning the same date again raises no events,
            ' while a different time of day on the same date counts as a change.
            If (Date.Compare(Me._InvoiceDate, value) <> 0) Then
                Me.SendPropertyChanging
                Me._InvoiceDate = value
                Me.SendPropertyChanged("InvoiceDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceNumber", DbType:="VarChar(20) NOT NULL", CanBeNull:=false)>  _
    Public Property InvoiceNumber() As String
        Get
            Return Me._InvoiceNumber
        End Get
        Set
            ' The shared String.Equals is ordinal and case-sensitive, and it treats Nothing as
            ' equal only to Nothing, so "A1" to "a1" or Nothing to "" both raise the events. The
            ' setter does not refuse Nothing or check the 20-character limit.
            If (String.Equals(Me._InvoiceNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._InvoiceNumber = value
                Me.SendPropertyChanged("InvoiceNumber")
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
