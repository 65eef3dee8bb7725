' Maps rows of dbo.Packagings to Packaging objects for LINQ to SQL, each tied to a medicine and a
' breeding species by Guid columns and carrying a label, a total quantity and a Visible short.
' LINQ to SQL fills the private Storage fields directly when loading rows. Assignments from code
' go through setters that compare with the current value and, only on a difference, raise
' PropertyChanging, store the value and then raise PropertyChanged, the order a change tracker
' needs to snapshot the original row.
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.Packagings")> _
Public Class Packaging
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every Packaging and every property; its empty name means PropertyChanging cannot
    ''' say which member is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As New  _
    System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _Id As System.Guid

    Private _MedicineId As System.Guid

    Private _BreedingSpeciesId As System.Guid

    Private _Label As String

    Private _TotalQuantity As Decimal

    Private _Visible As Short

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

    <Column(Storage:="_MedicineId", DbType:="UniqueIdentifier NOT NULL")>  _
    Public Property MedicineId() As System.Guid
        Get
            Return Me._MedicineId
        End Get
        Set  
            ' MedicineId and BreedingSpeciesId are plain Guid columns with no association objects
            ' here, so changing one only rewrites the stored key; nothing in this class checks
            ' that a matching row exists.
            If ((Me._MedicineId = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MedicineId = value
                Me.SendPropertyChanged("MedicineId")
            End If
        End Set
    End Property

    <Column(Storage:="_BreedingSpeciesId", DbType:="UniqueIdentifier NOT NULL")>  _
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

    <Column(Storage:="_Label", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property Label() As String
        Get
            Return Me._Label
        End Get
        Set  
            ' The comparison is case-sensitive and handles Nothing; the 100-character limit and
            ' NOT NULL come only from the column, not from this setter.
            If (String.Equals(Me._Label, value) = false) Then
                Me.SendPropertyChanging
                Me._Label = value
                Me.SendPropertyChanged("Label")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(8,3) keeps 3 fractional and 5 integer digits, so 99999.999 is the largest storable
    ''' magnitude; the setter accepts any Decimal, so a larger value such as 100000 only fails when
    ''' it is submitted.
    ''' </summary>
    <Column(Storage:="_TotalQuantity", DbType:="Decimal(8,3) NOT NULL")>  _
    Public Property TotalQuantity() As Decimal
        Get
            Return Me._TotalQuantity
        End Get
        Set 
            ' Decimal equality ignores trailing zeros, so setting 2.50 while 2.5 is held raises no
            ' events and leaves the entity unmodified.
            If ((Me._TotalQuantity = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalQuantity = value
                Me.SendPropertyChanged("TotalQuantity")
            End If
        End Set
    End Property

    <Column(Storage:="_Visible", DbType:="SmallInt NOT NULL")>  _
    Public Property Visible() As Short
        Get
            Return Me._Visible
        End Get
        Set  
            ' Any Short is accepted here; the setter does not limit Visible to particular values.
            If ((Me._Visible = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Visible = value
                Me.SendPropertyChanged("Visible")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable hook; with no subscriber attached, nothing is raised.
    ''' </summary>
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
