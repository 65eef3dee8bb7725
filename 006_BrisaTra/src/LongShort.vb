''' <summary>
''' Pairs a long name, shown in the combobox, with a short name and an integer reference for the
''' chosen item.
''' </summary>
Public Class LongShort

    'class to facilitate use of the combobox
    'contains a short name(item selected in Combobox), and a long name 
    'displayed in the combobox

    Private myShortName As String
    Private myLongName As String
    Private myRef As Integer

    Sub New()
        myLongName = ""
        myShortName = ""
        myRef = 0
    End Sub

    ''' <summary>
    ''' The long name comes first here, then the short name and then the reference.
    ''' </summary>
    Sub New(ByVal strLongName As String, ByVal strShortName As String, ByVal strRef As Integer)
        myShortName = strShortName
        myLongName = strLongName
        myRef = strRef
    End Sub

    Public Property ShortName() As String
        Get
            ShortName = myShortName
        End Get
        Set(ByVal Value As String)
            myShortName = Value
        End Set
    End Property

    Public Property LongName() As String
        Get
            LongName = myLongName
        End Get
        Set(ByVal Value As String)
            myLongName = Value
        End Set
    End Property
    Public Property RefName() As Integer
        Get
            RefName = myRef
        End Get
        Set(ByVal Value As Integer)
            myRef = Value
        End Set
    End Property
End Class
