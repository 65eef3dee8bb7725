''' <summary>
''' The checks Start() runs when the business's Premium Parameters ask for "Check for Claims on
''' Startup". Each active row of [Startup Checks] is a claim that falls due when an animal is
''' [Limit] months old and stays due for [Period] months; its Male, Female and Bull columns pick
''' the animals by the sex codes 1 to 3 (cows count as females, the Bull Records as bulls). The
''' live animals due today are listed in the text-report layout of Selective Reporting (REPORT1:
''' [Report Titles], [Report Table] lines, [Report Footers]) and shown; with none due, nothing is.
''' </summary>
Module rptStartUpChecks

    ''' <summary>Path of the temporary database; View_Report reads the report from it.</summary>
    Private DB_FILE As String
    Private Temp As New ADODB.Connection
    Private T() As String = {"Cow Records", "Calf Records", "Bull Records"}
    ''' <summary>The [Startup Checks] column that selects each sex code.</summary>
    Private Sex() As String = {"", "Male", "Female", "Bull"}

    Public Sub Do_StartupChecks()

        Dim Claims As Integer

        Try
            Cursor.Current = Cursors.WaitCursor

            ' Closes a connection left open by an earlier failed run, because Create opens Temp again.
            If Temp.State = ADODB.ObjectStateEnum.adStateOpen Then Temp.Close()
            Create_StartUpReport()
            Claims = Merge_StartUpChecks()

            If Claims > 0 Then View_Report("Startup Checks", "REPORT1", Trim(BusName), "Claims Due: " & Format(Today, "dd/MM/yyyy"), "", 0, 1, 0, DB_FILE, "", "", 100, False, "")

            Cursor.Current = Cursors.Default
            frmMessage.Dispose()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(Err.Description, "Startup Checks", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            frmMessage.Dispose()
        End Try

    End Sub

    Private Sub Create_StartUpReport()

        Dim CatX As New ADOX.Catalog

        DB_FILE = Get_TempFile("STARTUP")
        CatX.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE & ";Jet OLEDB:Engine Type=5")
        CType(CatX.ActiveConnection, ADODB.Connection).Close()
        Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)
        Temp.Execute("CREATE TABLE [Report Table] ([Line Number] INTEGER, [Content] TEXT (255),CONSTRAINT [Main Index] PRIMARY KEY ([Line Number]))")
        Temp.Execute("CREATE TABLE [Report Titles] ([Heading 1] TEXT (255),[Heading 2] TEXT (255))")
        Temp.Execute("CREATE TABLE [Report Footers] ([Footer 1] TEXT (255),[Footer 2] TEXT (255),[Footer 3] TEXT (255),[Footer 4] TEXT (255))")
        Temp.Close()

    End Sub

    ''' <summary>Writes one report line per animal and check due; returns how many.</summary>
    Private Function Merge_StartUpChecks() As Integer

        Dim Checks As New ADODB.Recordset
        Dim Animals As New ADODB.Recordset
        Dim Report As New ADODB.Recordset
        Dim Cmd As ADODB.Command
        Dim I, S As Short
        Dim Limit, Period As Integer
        Dim Born As Date
        Dim Count As Integer = 0
        Dim Line As Short = 0
        Dim Heading As String = LSet("Check", 20) & LSet("Ear Number", 12) & LSet("Official Tag", 22) & LSet("Born", 12) & LSet("Due", 12) & "Until"

        Temp.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)
        Report.Open("SELECT * FROM [Report Table]", Temp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Checks.Open("SELECT * FROM [Startup Checks] ORDER BY [Code] ASC", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Show_Status("Startup Checks", "Startup Checks", Checks.RecordCount, False)
        Do While Not Checks.EOF
            If Checks.Fields("Active").Value <> 0 Then
                Limit = Checks.Fields("Limit").Value
                Period = Checks.Fields("Period").Value
                For I = 0 To 2
                    ' Due from the day the animal is Limit months old until it is Limit + Period.
                    Cmd = New ADODB.Command
                    Cmd.ActiveConnection = cn
                    Cmd.CommandText = "SELECT * FROM [" & T(I) & "] WHERE [Live Flag] = ? AND [Date of Birth] > ? AND [Date of Birth] <= ? ORDER BY [Ear Number] ASC"
                    Add_Parameter(Cmd, "L")
                    Add_Parameter(Cmd, DateAdd(DateInterval.Month, -(Limit + Period), Today))
                    Add_Parameter(Cmd, DateAdd(DateInterval.Month, -Limit, Today))
                    Animals.Open(Cmd, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    Do While Not Animals.EOF
                        Select Case I
                            Case 0 : S = 2
                            Case 1 : S = Val(Animals.Fields("Sex").Value & "")
                            Case Else : S = 3
                        End Select
                        If S >= 1 And S <= 3 Then
                            If Checks.Fields(Sex(S)).Value <> 0 Then
                                Born = Animals.Fields("Date of Birth").Value
                                Line += 1
                                Report.AddNew()
                                Report.Fields("Line Number").Value = Line
                                Report.Fields("Content").Value = LSet(Trim(Checks.Fields("Desc").Value & ""), 20) & LSet(Animals.Fields("Ear Number").Value & "", 12) _
                                    & LSet(Animals.Fields("Official Tag").Value & "", 22) & LSet(Format(Born, "dd/MM/yyyy"), 12) _
                                    & LSet(Format(DateAdd(DateInterval.Month, Limit, Born), "dd/MM/yyyy"), 12) & Format(DateAdd(DateInterval.Month, Limit + Period, Born), "dd/MM/yyyy")
                                Report.Update()
                            End If
                        End If
                        Animals.MoveNext()
                    Loop
                    Animals.Close()
                Next I
            End If
            Count += 1
            Update_Status(Count)
            Checks.MoveNext()
        Loop
        Checks.Close()
        Report.Close()

        Report.Open("SELECT * FROM [Report Titles]", Temp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Report.AddNew()
        Report.Fields("Heading 1").Value = Heading
        Report.Fields("Heading 2").Value = New String("-"c, Len(Heading))
        Report.Update()
        Report.Close()

        Report.Open("SELECT * FROM [Report Footers]", Temp, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Report.AddNew()
        Report.Fields("Footer 1").Value = "Number of Claims Due: " & Line
        Report.Update()
        Report.Close()

        Temp.Close()
        Merge_StartUpChecks = Line

    End Function

End Module
