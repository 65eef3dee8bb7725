Imports System.Reflection
Imports Microsoft.Win32

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a HOME of their own for the registry, a data folder per run, running a
''' conversion form to its end (answering its message boxes), and reading a database back.
''' </summary>
Module Helpers

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "cow6-tests-" & Process.GetCurrentProcess().Id)

    ''' <summary>
    ''' Mono keeps HKEY_CURRENT_USER under $HOME/.mono/registry and reads HOME once, when the process
    ''' starts, so the store is pointed at this HOME before the first registry call.
    ''' </summary>
    Sub New()
        Dim Home As String = Path.Combine(Root, "home")
        Directory.CreateDirectory(Home)
        Environment.SetEnvironmentVariable("HOME", Home)
        GetType(Object).Assembly.GetType("Microsoft.Win32.KeyHandler").GetField("user_store", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Path.Combine(Home, ".mono/registry"))
    End Sub

    Public Sub SetKey(ByVal Key As String, ByVal Name As String, ByVal Value As String)
        Dim K As RegistryKey = Registry.CurrentUser.CreateSubKey(Key)
        If Value Is Nothing Then K.DeleteValue(Name, False) Else K.SetValue(Name, Value)
        K.Close()
    End Sub

    ''' <summary>A new data folder (DAT and BUS1..n) with its own temp folder, named for the test.</summary>
    Public Function NewData(ByVal Name As String) As String
        Dim Dir As String = Path.Combine(Root, Name) & "/"
        Directory.CreateDirectory(Dir & "DAT")
        Directory.CreateDirectory(Dir & "TEMP")
        Return Dir
    End Function

    ''' <summary>
    ''' Shows the form (its Load reads the registry), points the program's temp folder into the data
    ''' folder, clicks Start and closes every message box that comes up; returns their texts.
    ''' </summary>
    Public Function Run(ByVal Form As Form, ByVal DataDir As String, ByVal Header As Type) As List(Of String)
        SetKey("Software\\Solrevo\\DAIRYdata", "Folder for Data Files", DataDir.TrimEnd("/"c))
        Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        Form.Show()
        Header.GetField("TEMP_PATH").SetValue(Nothing, DataDir & "TEMP/")
        Dim Texts As New List(Of String)
        Dim Timer As New Timer With {.Interval = 50}
        AddHandler Timer.Tick, Sub()
                                   For Each Box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       Dim Text As FieldInfo = Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If Text IsNot Nothing Then Texts.Add(CStr(Text.GetValue(Box))) : Box.Close()
                                   Next
                               End Sub
        Timer.Start()
        Try
            CType(Form.Controls.Find("ButtonStart", True)(0), Button).PerformClick()
        Finally
            Timer.Dispose()
            Form.Dispose()
        End Try
        Return Texts
    End Function

    ''' <summary>The rows a query gives, each a dictionary of column name to value.</summary>
    Public Function Rows(ByVal File As String, ByVal Sql As String) As List(Of Dictionary(Of String, Object))
        Dim Db As New ADODB.Connection, Rs As New ADODB.Recordset
        Dim Result As New List(Of Dictionary(Of String, Object))
        Db.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & File)
        Rs.Open(Sql, Db, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not Rs.EOF
            Dim Row As New Dictionary(Of String, Object)
            For Each F As ADODB.Field In Rs.Fields
                Row(F.Name) = F.Value
            Next
            Result.Add(Row)
            Rs.MoveNext()
        Loop
        Rs.Close()
        Db.Close()
        Return Result
    End Function

End Module
