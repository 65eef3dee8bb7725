Imports BrisaTra

' The program's modules keep the business in shared fields (BUS_FILE, cn, NewBusiness): this class and StartTests
' must not run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Do_StartupChecks on a business built by the program's own Create_BlankDb (its [Startup Checks] rows as they are
' seeded), opened as Start() opens it; the report it leaves in the temp folder is read back.
Public Class StartupChecksTests
    Implements IDisposable
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "brisatra-checks-" & Guid.NewGuid().ToString("N"))).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub ACalfDueForRegistrationIsListed_OneNoCheckFallsDueForIsNot()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        BUS_FILE = Path.Combine(Folder, "Dairy.MDB") : PROG_PATH = "" : TEMP_PATH = Folder & "\"
        Create_BlankDb()
        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
        Dim calves As New ADODB.Recordset
        calves.Open("SELECT * FROM [Calf Records]", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        For Each calf In {New With {.Ear = "DUE1", .Born = Today.AddDays(-10)}, New With {.Ear = "LATER2", .Born = Today.AddMonths(-3)}}
            calves.AddNew()
            calves.Fields("Animal Number").Value = calves.RecordCount
            calves.Fields("Ear Number").Value = calf.Ear
            calves.Fields("Live Flag").Value = "L"
            calves.Fields("Date of Birth").Value = calf.Born
            calves.Fields("Sex").Value = 1
            calves.Update()
        Next
        calves.Close()

        Do_StartupChecks()
        cn.Close()

        Dim report As New ADODB.Connection, lines As New ADODB.Recordset
        report.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(Folder, "STARTUP1.MDB"))
        lines.Open("SELECT * FROM [Report Table] ORDER BY [Line Number]", report, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.Equal(LSet("Registration", 20) & LSet("DUE1", 12) & Space(22) & Format(Today.AddDays(-10), "dd/MM/yyyy  ") & Format(Today.AddDays(-10), "dd/MM/yyyy  ") & Format(Today.AddDays(-10).AddMonths(1), "dd/MM/yyyy"),
                     lines.Fields("Content").Value)
        lines.MoveNext()
        Assert.True(lines.EOF)
        lines.Close()
        report.Close()
    End Sub
End Class
