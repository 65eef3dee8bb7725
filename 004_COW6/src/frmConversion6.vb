' Converts each business's version 5 Access database into a newly created database, then rewrites
' the shared selective report files. ButtonStart_Click reads the business count from the driver
' file. For each business whose old database passes IsVersion_OK, it opens a new temp database on
' cn and the old one on cn2, runs the Update_ methods, and copies the temp file over the old one.
' Each Update_ method reads rows from cn2 through the shared Table1 recordset and writes them into
' cn as SQL built in strings. Call order matters, because later steps look up animals, drug
' batches and group codes that earlier steps inserted.
Option Explicit On

Imports ADODB

Public Class frmConversion6

    ''' <summary>
    ''' Holds the animal number of the current source row in the per-animal history methods. It is
    ''' looked up once per row and then used both in the VALUES list and in the Get_NextSequence
    ''' call.
    ''' </summary>
    Dim Animal_Number As Integer
    ''' <summary>
    ''' Used only inside Get_AnimalNumber, which opens and closes it for each table it searches, so
    ''' it is never left open between calls.
    ''' </summary>
    Dim Animals As New Recordset
    ''' <summary>
    ''' Connection to the old database being converted; every Update_ method reads from it, while cn
    ''' receives the converted rows.
    ''' </summary>
    Dim cn2 As New Connection
    ''' <summary>
    ''' Shared source recordset for IsVersion_OK, Show_ProgressBar and every Update_ method. Each
    ''' method closes it before returning, because the next method calls Open on the same object and
    ''' ADO will not open a recordset that is already open.
    ''' </summary>
    Dim Table1 As New Recordset
    ''' <summary>
    ''' Second recordset, used by Get_BatchID so the Pharmacy lookup can run while Table1 is still
    ''' open on the Health rows.
    ''' </summary>
    Dim Table2 As New Recordset

    ''' <summary>
    ''' Progress counters: Show_ProgressBar resets them for each table, and Update_ProgressBar
    ''' advances RecNo and turns the ratio into a percentage.
    ''' </summary>
    Dim RecCount As Integer
    Dim RecNo As Integer

    ''' <summary>
    ''' Animal tables searched by Get_AnimalNumber in this order. A tag present in more than one
    ''' table resolves to the first table that has it, so Cow Records wins over Calf and Bull
    ''' Records.
    ''' </summary>
    Dim T() As String = {"Cow Records", "Calf Records", "Bull Records"}

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub
    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Show_Help(Me, 0)
    End Sub
    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click

        Dim I As Short
        ' F is a free file handle used only to read the business count; the file is opened and
        ' closed on the same line.
        Dim F As Short = FreeFile()

        Label2.Visible = True
        Label3.Visible = True
        Label4.Visible = True
        Label5.Visible = True

        ProgressBar1.Visible = True

        ' The first value in the driver file is the number of businesses, read into No. Businesses
        ' are then numbered 1 to No, so a count of 0 skips the loop and only the report files are
        ' converted.
        FileOpen(F, DRVR_FILE, OpenMode.Input) : Input(F, No) : FileClose(F)

        For I = 1 To No
            ' Str puts a leading space before positive numbers, so Trim is needed to build folder
            ' names like BUS1 rather than BUS 1.
            BusStr = Trim(Str(I))
            BUS_FILE = DATA_PATH & "BUS" & BusStr & "\DAIRY.MDB"
            ' IsVersion_OK opens the database at BUS_FILE, so BUS_FILE must already point at this
            ' business's old file. A business whose version is not 5 is skipped and its file is
            ' left untouched.
            If IsVersion_OK() Then
                ' The old path is kept because BUS_FILE is switched to a temp file for the new
                ' database, and the final copy needs both paths.
                Dim Old_File As String = BUS_FILE
                BUS_FILE = Get_TempFile("COW")
                ' Label3 shows the business number. Update_BCMSParameters also reads it to build
                ' per-business registry value names, so it must be set before that call.
                Label3.Text = I
                ' Create_BusDb runs after BUS_FILE has changed, so it works with the temp path
                ' that cn opens on the next line.
                Create_BusDb()
                cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE, "", "", -1)
                ' From here on, cn points at the new temp database and cn2 at the old one. All
                ' reads go through cn2 and all INSERT, UPDATE and DELETE statements through cn.
                cn2.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Old_File, "", "", -1)
                ' The three animal tables go first because later steps find animal numbers by
                ' searching these tables in the new database. Bulls come before cows and calves
                ' because Update_Records looks up each cow's and calf's Bull Used through
                ' Get_AnimalNumber, which only finds bulls already inserted.
                Update_Records("Bull Records")
                Update_Records("Cow Records")
                Update_Records("Calf Records")
                Update_ActionList()
                Update_BCMSParameters()
                Update_BullPerformance()
                Update_Calvings()
                Update_Codes()
                Update_DailyMilk()
                ' Drug details are converted before Update_Health, whose Get_BatchID looks up
                ' batches in the new Pharmacy table that this step fills.
                Update_DrugDetails()
                Update_FeedAnalysis()
                Update_FeedBudgets()
                Update_FeedParameters()
                Update_Feeds()
                Update_FeedStatistics()
                Update_FeedUsage()
                Update_FertilityStatistics()
                Update_ForageParameters()
                ' Runs after Update_Codes, which empties and refills Group Codes; run earlier, the
                ' flag it sets would be deleted with the old rows.
                Update_Groups()
                Update_GroupStatistics()
                Update_Headings()
                Update_Health()
                Update_HerdMilkAnalysis()
                Update_IACSParameters()
                Update_MilkRecordings()
                Update_MiscValues()
                Update_MonthlyAverages()
                Update_MonthlyFigures()
                Update_MonthlyPerformance()
                Update_MonthlyYields()
                Update_Movements()
                Update_OtherStatistics()
                Update_Parameters()
                Update_Peaks()
                Update_Premiums()
                Update_Quota()
                Update_RecordingParameters()
                Update_Replacements()
                Update_ReTaggings()
                Update_Services()
                Update_Statistics()
                Update_WeeklyFigures()
                Update_WeeklyStatistics()
                Update_Weighings()
                Update_YieldBreakdowns()
                Update_YieldBreakdownSets()
                Update_YieldParameters()
                ' Each yield table is copied with its own count of numbered Value columns: 12, 1
                ' or 30. The last argument is 0 in every call.
                Update_Yields("Yield in Milk", 12, 0)
                Update_Yields("Yield Dried Off", 12, 0)
                Update_Yields("Yield Culled", 12, 0)
                Update_Yields("Yield Calvings", 1, 0)
                Update_Yields("Yield Dry", 1, 0)
                Update_Yields("Yield Culls", 1, 0)
                Update_Yields("Yield 305", 12, 0)
                Update_Yields("Yield Totals", 12, 0)
                Update_Yields("Yield Values", 30, 0)
                ' Both connections are closed before the copy so neither file is held open.
                ' CopyFile with overwrite set then replaces the old database with the converted
                ' one.
                cn.Close()
                cn2.Close()
                My.Computer.FileSystem.CopyFile(BUS_FILE, Old_File, True)
            End If
        Next I

        ' The report files are not per business, so they are converted once after the loop, even
        ' when no business passed the version check.
        Update_SelectiveReports()

        MsgBox("Conversion Complete.", MsgBoxStyle.Information, Me.Text)
        Close()
    End Sub

    ''' <summary>
    ''' Replaces every apostrophe with a backtick so the text can sit inside a single-quoted SQL
    ''' literal without ending it; for example, Farmer's Field becomes Farmer`s Field. The backtick
    ''' is what gets stored in the new database.
    ''' </summary>
    Private Function Check_String(ByVal X As String) As String
        Check_String = Replace(X, "'", "`")
    End Function

    Private Sub frmConversion6_FormClosing(sender As Object, _
                                           e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, both after Cancel and after a finished conversion.
        Clean_UpFiles()
    End Sub

    Private Sub frmConversion6_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Sets up the shared globals in order. Get_Setup fixes the product name before the config
        ' and folder calls, and the two file paths are built last, from PROG_PATH and DATA_PATH.
        InitialiseExceptionHandling()

        Get_Setup()

        Get_Config()
        Get_DataFolder()
        Get_TempFolder()

        CODE_FILE = PROG_PATH & "DAT\CATCODE.DAT"
        DRVR_FILE = DATA_PATH & "DAT\COWDRVR.DAT"
    End Sub

    ''' <summary>
    ''' Finds the animal number for an official tag by searching Cow, Calf and Bull Records in the
    ''' new database through cn, stopping at the first table with a match. It returns 0 when no
    ''' table has the tag, so rows for unknown tags are written with animal number 0. For a tag
    ''' found only in Calf Records, Table_Name goes from 0 to 1, the query finds a row, More becomes
    ''' True and the loop ends.
    ''' </summary>
    Private Function Get_AnimalNumber(ByVal Metal_Tag As String) As Integer

        Get_AnimalNumber = 0

        Dim X As String
        Dim Table_Name As Short = 0
        Dim More As Boolean = False

        Do While Table_Name < 3 And Not More
            X = "SELECT * FROM [" & T(Table_Name) & "] WHERE [Official Tag] = '" & Check_String(Metal_Tag) & "'"
            Animals.Open(X, cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            More = Not Animals.EOF
            ' Table_Name advances only on a miss, and a hit ends the loop through More, so at most
            ' three queries run.
            If Not More Then Table_Name += 1 Else Get_AnimalNumber = Animals.Fields("Animal Number").Value
            Animals.Close()
        Loop

    End Function
    ''' <summary>
    ''' Returns the Sequence of the Pharmacy row in the new database that matches both the drug code
    ''' and the batch number, or 0 when none does. The caller pads the drug code to six characters
    ''' so it matches the padded codes that Update_DrugDetails wrote.
    ''' </summary>
    Private Function Get_BatchID(ByVal Drug_Code As String, ByVal Batch_Number As String) As Short

        Dim X As String

        X = "SELECT * FROM [Pharmacy] WHERE [Drug Code] = '" & Drug_Code & "'"
        X = X & " AND [Batch Number] = '" & Check_String(Batch_Number) & "'"

        Table2.Open(X, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

        If Not Table2.EOF Then
            Get_BatchID = Table2.Fields("Sequence").Value
        Else
            Get_BatchID = 0
        End If

        Table2.Close()

    End Function
    ''' <summary>
    ''' Returns the new screen number for an old one by adding a fixed offset chosen by range;
    ''' numbers outside every listed range come back unchanged. For example, 47 becomes 105, 55
    ''' becomes 107, 61 becomes 109, 100 becomes 120, 130 becomes 141 and 10 stays 10.
    ''' </summary>
    Private Function Get_Mapping(ByVal I As Short) As Short
        '
        'Map VDO to VEDial Screens
        '
        Get_Mapping = 0
        Select Case I
            Case 47, 48 : Get_Mapping = 58
            Case 55, 56 : Get_Mapping = 52
            Case 61 : Get_Mapping = 48
            ' Negative offsets move these numbers down: 121 becomes 93, 125 becomes 90, 128
            ' becomes 97 and 131 becomes 101.
            Case 121 To 124 : Get_Mapping = -28
            Case 125 To 127 : Get_Mapping = -35
            Case 128, 129 : Get_Mapping = -31
            Case 130 : Get_Mapping = 11
            Case 131 : Get_Mapping = -30
            Case Else
                ' The range test sits in Case Else, so 90 to 120 gets +20 only when no earlier
                ' case matched; 121 and above have their own cases.
                If I > 89 And I < 121 Then Get_Mapping = 20
        End Select

        Return I + Get_Mapping

    End Function

    ''' <summary>
    ''' Sets PRODUCT to DAIRY and APP_NAME to DAIRYdata. Update_BCMSParameters later builds its
    ''' registry key from PRODUCT.
    ''' </summary>
    Private Sub Get_Setup()
        PRODUCT = "DAIRY"
        APP_NAME = PRODUCT & "data"
    End Sub

    ''' <summary>
    ''' Opens cn on the database at BUS_FILE, reads Version Number from the first Business
    ''' Parameters row, then closes both, leaving cn free for ButtonStart_Click to reopen on the
    ''' temp file. Returns True only for version 5, so a file at version 4 or 6 returns False and is
    ''' skipped.
    ''' </summary>
    Private Function IsVersion_OK() As Boolean

        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE, "", "", -1)
        Table1.Open("SELECT * FROM [Business Parameters]", cn, _
              CursorTypeEnum.adOpenForwardOnly, _
              LockTypeEnum.adLockOptimistic)

        Dim Version As Short = Table1.Fields("Version Number").Value
        Table1.Close()
        cn.Close()

        IsVersion_OK = Version = 5

    End Function
    ''' <summary>
    ''' Must be called after Table1 is opened, because it reads Table1.RecordCount. The callers use
    ''' static cursors, for which ADO reports the real row count; a forward-only cursor reports -1.
    ''' RecNo starts at 1, and Label5 names the table being copied.
    ''' </summary>
    Public Sub Show_ProgressBar(ByVal Title As String)
        RecNo = 1
        RecCount = Table1.RecordCount
        Label5.Text = Title
    End Sub
    ''' <summary>
    ''' Copies each action-list row, replacing the old metal tag with the animal number found in the
    ''' new animal tables. Action is inserted unquoted, so it must hold numeric text in the old
    ''' data.
    ''' </summary>
    Private Sub Update_ActionList()

        Table1.Open("SELECT * FROM [Action List]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Action List")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Action List] ([Animal Number],[Date],[Action])"
            X = X & " VALUES (" & Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = X & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Table1.Fields("Action").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Builds one UPDATE for BCMS Parameters from three sources: the old Business Parameters row,
    ''' registry values for this business, and two optional data files. The statement has no WHERE
    ''' clause, so every row of the new table receives these values.
    ''' </summary>
    Private Sub Update_BCMSParameters()

        Dim F As Short = FreeFile()
        Dim I As Short
        Dim SCE As Short
        Dim X As String
        Dim Y As String = ""
        X = "SELECT * FROM [Business Parameters]"
        Table1.Open(X, cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        ' The SIS number and the two last-notified dates come from the old Business Parameters
        ' row. Table1 is closed straight after, because the rest of the statement does not need
        ' it.
        X = "UPDATE [BCMS Parameters] SET [SIS Number] = '" & Table1.Fields("CTSSIS Number").Value & "'"
        X = X & ",[Last Movement Notified] = #" & Format_Date(Table1.Fields("Last CTSSIS Date").Value) & "#"
        X = X & ",[Last Passport Notified] = #" & Format_Date(Table1.Fields("Last IPASIS Date").Value) & "#"
        Table1.Close()
        ' REG_KEY is set before the Get_RegistryKey calls that follow. Each value name ends in a
        ' space and the business number from Label3, so business 2 reads User ID 2, Password 2 and
        ' Calf Premium 2.
        REG_KEY = "Software\\VB and VBA Program Settings\\Solrevo\\" & PRODUCT & "data"
        ' LSet pads or cuts the value to exactly 15 characters; for example, a 6-character ID gets
        ' 9 trailing spaces.
        X = X & ",[BCMS ID] = '" & LSet(Get_RegistryKey(("User ID") & " " & Label3.Text), 15) & "'"
        X = X & ",[BCMS Password] = '" & LSet(Get_RegistryKey(("Password") & " " & Label3.Text), 15) & "'"
        Y = Get_RegistryKey(("Calf Premium") & " " & Label3.Text)
        ' The premium date clause is added only when the registry returned some text, which CDate
        ' then converts before Format_Date.
        If Y <> "" Then X = X & ",[Last Premium Claimed] = #" & Format_Date(CDate(Y)) & "#"
        ' When present, COWSIS.DAT supplies three integers in a fixed order: the last movement,
        ' passport and premium numbers. I - 1 maps them to cases 0, 1 and 2.
        If My.Computer.FileSystem.FileExists(DATA_PATH & "DAT\COWSIS.DAT") Then
            FileOpen(F, DATA_PATH & "DAT\COWSIS.DAT", OpenMode.Input)
            For I = 1 To 3
                Input(F, SCE)
                Select Case I - 1
                    Case 0 : X = X & ",[Last Movement Number] = " & SCE
                    Case 1 : X = X & ",[Last Passport Number] = " & SCE
                    Case 2 : X = X & ",[Last Premium Number] = " & SCE
                End Select
            Next I
            FileClose(F)
        End If

        I = 1
        If My.Computer.FileSystem.FileExists(DATA_PATH & "DAT\COWMAIL.DAT") Then
            FileOpen(F, DATA_PATH & "DAT\COWMAIL.DAT", OpenMode.Input)
            Do While Not EOF(F)
                Input(F, Y)
                Select Case I - 1
                    Case 0 : X = X & ",[Directory for BCMS Files] = '" & LSet(Y, 50) & "'"
                    ' This value and Method Used go into the SQL unquoted, so the file must hold
                    ' numeric text for them.
                    Case 1 : X = X & ",[Automatically Send Valid Files] = " & Y
                    Case 2 : X = X & ",[SMTP Mail Server] = '" & LSet(Y, 50) & "'"
                    Case 3 : X = X & ",[SIS Source Address] = '" & LSet(Y, 50) & "'"
                    Case 4 : X = X & ",[SIS Destination Address] = '" & LSet(Y, 50) & "'"
                    Case 5 : X = X & ",[SIS Carbon Copy Address] = '" & LSet(Y, 50) & "'"
                    Case 9 : X = X & ",[Method Used] = " & Y
                End Select
                I += 1
            Loop
            FileClose(F)
        End If

        cn.Execute(X)

    End Sub
    ''' <summary>
    ''' Copies the ten performance values for each bull. Str adds a leading space, so the columns
    ''' are named [Value 1] to [Value 10] in both the column list and the field lookups.
    ''' </summary>
    Private Sub Update_BullPerformance()

        Table1.Open("SELECT * FROM [Bull Performance]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Bull Performance")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Bull Performance] ([Animal Number]"
            Dim I As Short
            For I = 1 To 10
                X = X & ",[Value" & Str(I) & "]"
            Next I
            X = X & " ) VALUES (" & Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            For I = 1 To 10
                X = X & "," & Table1.Fields("Value" & Str(I)).Value
            Next I
            X = X & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies each calving with up to three calves. The old Lactation Number fills the new Sequence
    ''' column. Both the cow's tag and the Bull Used tag become animal numbers, which is why this
    ''' runs after the animal tables.
    ''' </summary>
    Private Sub Update_Calvings()

        Table1.Open("SELECT * FROM [Calvings]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Calvings")

        Do While Not Table1.EOF

            Dim I As Short
            Dim X As String = "INSERT INTO [Calvings] ([Animal Number],[Date],[Sequence]"
            X = X & ",[No of Calves],[Score Code],[Bull Used]"
            Dim ST As String

            For I = 1 To 3
                ST = Str(I)
                X = X & ",[Calf" & ST & " ID]"
                X = X & ",[Calf" & ST & " Tag]"
                X = X & ",[Calf" & ST & " Sex]"
                X = X & ",[Calf" & ST & " Colour]"
                X = X & ",[Calf" & ST & " Status]"
            Next I
            X = X & ",[Peak Yield],[Total Yield],[305 Day Yield],[Butterfat],[Protein]"
            X = X & ",[Lactose],[Cell Count],[Times Milked],[Production Index],[Dried Off])"
            X = X & " VALUES (" & Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = X & ",#" & Format_Date(Table1.Fields("Date").Value) & "#,"
            X = X & Table1.Fields("Lactation Number").Value
            X = X & "," & Table1.Fields("No of Calves").Value
            X = X & ",'" & Table1.Fields("Score Code").Value & "'"
            X = X & "," & Get_AnimalNumber(Table1.Fields("Bull Used").Value)
            Dim CT As String

            For I = 1 To 3
                ST = Str(I)
                CT = "Calf" & ST
                ' A null calf ID or tag is replaced with 10 or 20 spaces in the source recordset
                ' before it is read, so Check_String receives text. Because the recordset is
                ' updatable, ADO saves such edits to the old row when MoveNext leaves it.
                If IsDBNull(Table1.Fields(CT & " ID").Value) Then Table1.Fields(CT & " ID").Value = Space(10)
                X = X & ",'" & Check_String(Table1.Fields(CT & " ID").Value) & "'"
                If IsDBNull(Table1.Fields(CT & " Tag").Value) Then Table1.Fields(CT & " Tag").Value = Space(20)
                X = X & ",'" & Check_String(Table1.Fields(CT & " Tag").Value) & "'"

                ' A null Sex or Status is written as the SQL keyword Null, so the VALUES list
                ' never has an empty slot between commas.
                X = X & "," & If(IsDBNull(Table1.Fields(CT & " Sex").Value), "Null", Table1.Fields(CT & " Sex").Value)
                X = X & ",'" & Table1.Fields(CT & " Colour").Value & "'"
                X = X & "," & If(IsDBNull(Table1.Fields(CT & " Status").Value), "Null", Table1.Fields(CT & " Status").Value)
            Next I

            X = X & "," & Table1.Fields("Peak Yield").Value
            X = X & "," & Table1.Fields("Total Yield").Value
            X = X & "," & Table1.Fields("305 Day Yield").Value
            X = X & "," & Table1.Fields("Butterfat").Value
            X = X & "," & Table1.Fields("Protein").Value

            X = X & "," & Table1.Fields("Lactose").Value
            X = X & "," & Table1.Fields("Cell Count").Value
            X = X & "," & Table1.Fields("Times Milked").Value
            X = X & "," & Table1.Fields("Production Index").Value

            X = X & ",#" & Format_Date(Table1.Fields("Dried Off").Value) & "#)"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Replaces the contents of one code table in the new database with the rows of the same-named
    ''' old table. With RecType 0, the code is quoted and padded to six characters and Omit from
    ''' Occurrences is added; any other RecType writes the code unquoted. Options adds extra columns
    ''' for one kind of table, and the column and VALUES lists use matching Select blocks so their
    ''' orders line up.
    ''' </summary>
    Private Sub Update_Code(ByVal TableX As String, ByVal RecType As Short, ByVal Options As Short)

        ' Emptying the target first means that after this call the table holds only the old
        ' database's codes.
        cn.Execute("DELETE * FROM [" & TableX & "]")

        Dim I As Short
        Dim X As String

        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, _
                    CursorTypeEnum.adOpenStatic, _
                    LockTypeEnum.adLockOptimistic)

        Show_ProgressBar(TableX)

        Do While Not Table1.EOF
            ' Any column added to one of the Options cases here must also be added, at the same
            ' position, to the matching case in the VALUES Select below.
            X = "INSERT INTO [" & TableX & "] ([Code],[Desc]"
            Select Case Options
                Case 1
                    X = X & ",[Unit Code],[Batch Number],[Expiry],[Beef Withdrawal]"
                    X = X & ",[Milk Withdrawal]"
                Case 2
                    X = X & ",[Times Milked],[Parlour Concs for Heifers],[Parlour Concs for Cows]"
                    X = X & ",[Total Milk],[Total Cows],[Total Concs],[Cost of Concs]"
                    X = X & ",[Total Other Concs],[Cost of Other Concs],[Milk Correction]"
                    X = X & ",[Parlour Concs],[Parlour Concs Value],[Other Concs],[Other Concs Value]"
                Case 3
                    X = X & ",[Start Date],[Total Services],[Total Positives],[Total Negatives]"
                    X = X & ",[Total Wastes],[Total PD Positives],[Total PD Negatives],[Comment]"
                Case 4
                    For I = 1 To 4
                        X = X & ",[Address" & Str(I) & "]"
                    Next I
                    X = X & ",[Holding Number],[Herd Number],[Location Type]"
                Case 5
                    X = X & ",[Units]"
                Case 6
                    X = X & ",[Eligible for SPS]"
            End Select
            If RecType = 0 Then X = X & ",[Omit from Occurrences]"
            X = X & ") VALUES ("
            If RecType = 0 Then
                X = X & "'" & LSet(Table1.Fields("Code").Value, 6) & "'"
            Else
                X = X & Table1.Fields("Code").Value
            End If
            X = X & ",'" & Check_String(Table1.Fields("Desc").Value) & "'"
            Select Case Options
                Case 1
                    ' Drug codes get a blank 20-character batch number, a fixed 01/01/1980 expiry
                    ' and zero withdrawal periods. Actual batches are copied into Pharmacy by
                    ' Update_DrugDetails.
                    X = X & ",'" & LSet(Table1.Fields("Unit Code").Value, 6) & "'"
                    X = X & ",'" & Space(20) & "',#01/01/1980#,0,0"
                Case 2
                    X = X & "," & Table1.Fields("Times Milked").Value
                    X = X & "," & Table1.Fields("Parlour Concs for Heifers").Value
                    X = X & "," & Table1.Fields("Parlour Concs for Cows").Value
                    X = X & "," & Table1.Fields("Total Milk").Value
                    X = X & "," & Table1.Fields("Total Cows").Value
                    X = X & "," & Table1.Fields("Total Concs").Value
                    X = X & "," & Table1.Fields("Cost of Concs").Value
                    X = X & "," & Table1.Fields("Total Other Concs").Value
                    X = X & "," & Table1.Fields("Cost of Other Concs").Value
                    X = X & "," & Table1.Fields("Milk Correction").Value
                    X = X & "," & Table1.Fields("Parlour Concs").Value
                    X = X & "," & Table1.Fields("Parlour Concs Value").Value
                    X = X & "," & Table1.Fields("Other Concs").Value
                    X = X & "," & Table1.Fields("Other Concs Value").Value
                Case 3
                    ' The new [Start Date] column is filled from the old Date of Birth field.
                    X = X & ",#" & Format_Date(Table1.Fields("Date of Birth").Value) & "#,"
                    X = X & Table1.Fields("Total Services").Value
                    X = X & "," & Table1.Fields("Total Positives").Value
                    X = X & "," & Table1.Fields("Total Negatives").Value
                    X = X & "," & Table1.Fields("Total Wastes").Value
                    X = X & "," & Table1.Fields("Total PD Positives").Value
                    X = X & "," & Table1.Fields("Total PD Negatives").Value
                    X = X & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "'"
                Case 4
                    For I = 1 To 4
                        X = X & ",'" & Check_String(Table1.Fields("Address" & Str(I)).Value) & "'"
                    Next I
                    ' The CPH Number goes into Holding Number, and Herd Number is written as 0.
                    X = X & ",'" & Table1.Fields("CPH Number").Value & "',0"
                    X = X & "," & Table1.Fields("Location Type").Value
                Case 5
                    X = X & ",'" & Table1.Fields("Units").Value & "'"
                Case 6
                    X = X & "," & Table1.Fields("Eligible for SPS").Value
            End Select
            If RecType = 0 Then X = X & "," & Table1.Fields("Omit from Occurrences").Value
            X = X & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Converts ten code tables. Every call passes RecType 0, so each code is a padded
    ''' six-character string. The Options value picks the extra columns: 6 for cull codes, 1 for
    ''' drugs, 2 for groups, 3 for inseminators and 4 for locations.
    ''' </summary>
    Private Sub Update_Codes()

        Update_Code("Breed Codes", 0, 0)
        Update_Code("Calving Codes", 0, 0)
        Update_Code("Colour Codes", 0, 0)
        Update_Code("Cull Codes", 0, 6)
        Update_Code("Drug Codes", 0, 1)
        Update_Code("Group Codes", 0, 2)
        Update_Code("Health Codes", 0, 0)
        Update_Code("Inseminator Records", 0, 3)
        Update_Code("Location Codes", 0, 4)
        Update_Code("Unit Codes", 0, 0)

    End Sub
    ''' <summary>
    ''' Copies daily milk totals one row at a time. Each date is placed between # signs, the Jet
    ''' date literal form, after Format_Date.
    ''' </summary>
    Private Sub Update_DailyMilk()

        Table1.Open("SELECT * FROM [Daily Milk]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Daily Milk")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Daily Milk] ([Date],[Total Milk],[Total Concs])"
            X = X & " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Table1.Fields("Total Milk").Value
            X = X & "," & Table1.Fields("Total Concs").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Moves old Drug Details rows into the new Pharmacy table. Each row takes its Sequence from
    ''' Get_NextPharmacySequence for its padded drug code. Withdrawal 1 and 2 become the beef and
    ''' milk withdrawals, Expired is set to 0, and the old Comment becomes Supplier.
    ''' </summary>
    Private Sub Update_DrugDetails()

        Table1.Open("SELECT * FROM [Drug Details]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Drug Details")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Pharmacy] ([Drug Code],[Date],[Sequence],[Quantity Purchased]"
            X = X & ",[Current Stock],[Cost],[Batch Number],[Expiry]"
            X = X & ",[Beef Withdrawal],[Milk Withdrawal],[Expired],[Supplier])"
            X = X & " VALUES ('" & LSet(Table1.Fields("Code").Value, 6) & "'"
            X = X & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Get_NextPharmacySequence(LSet(Table1.Fields("Code").Value, 6))
            X = X & "," & Table1.Fields("Quantity Purchased").Value
            X = X & "," & Table1.Fields("Current Stock").Value
            X = X & "," & Table1.Fields("Cost").Value
            X = X & ",'" & Check_String(Table1.Fields("Batch Number").Value) & "'"
            X = X & ",#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
            X = X & "," & Table1.Fields("Withdrawal 1").Value
            X = X & "," & Table1.Fields("Withdrawal 2").Value
            X = X & ",0,'" & Check_String(Table1.Fields("Comment").Value) & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Old Ration Analysis rows become Feed Analysis rows, keyed by the code padded to six
    ''' characters.
    ''' </summary>
    Private Sub Update_FeedAnalysis()

        Table1.Open("SELECT * FROM [Ration Analysis]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Analysis")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Feed Analysis] ([Code]"
            X = X & ",[Analysis Code],[Value]) VALUES ('"
            X = X & LSet(Table1.Fields("Code").Value, 6) & "',"
            X = X & Table1.Fields("Analysis Code").Value
            X = X & "," & Table1.Fields("Value").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Feed budgets keep their group code and sequence, and the old Ration Code becomes Feed Code;
    ''' both codes are padded to six characters.
    ''' </summary>
    Private Sub Update_FeedBudgets()

        Table1.Open("SELECT * FROM [Feed Budgets]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Budgets")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Feed Budgets] ([Group Code],[Sequence]"
            X = X & ",[Feed Code],[Actual Quantity],[Budget Quantity],[Price]) VALUES ('"
            X = X & LSet(Table1.Fields("Group Code").Value, 6) & "',"
            X = X & Table1.Fields("Sequence").Value & ",'"
            X = X & LSet(Table1.Fields("Ration Code").Value, 6) & "',"
            X = X & Table1.Fields("Actual Quantity").Value
            X = X & "," & Table1.Fields("Budget Quantity").Value
            X = X & "," & Table1.Fields("Price").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Updates the new Feed Parameters only when the old table has a row; with an empty old table
    ''' no statement runs. The UPDATE has no WHERE clause.
    ''' </summary>
    Private Sub Update_FeedParameters()
        Table1.Open("SELECT * FROM [Feed Parameters]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            Dim X As String = "UPDATE [Feed Parameters] SET [Milk Price] = " & Table1.Fields("Milk Price").Value
            X = X & ",[Total Milk] = " & Table1.Fields("Total Milk").Value
            X = X & ",[Total Concs] = " & Table1.Fields("Total Concs").Value
            X = X & ",[Cost of Concs] = " & Table1.Fields("Cost of Concs").Value
            X = X & ",[Total Other Concs] = " & Table1.Fields("Total Other Concs").Value
            X = X & ",[Cost of Other Concs] = " & Table1.Fields("Cost of Other Concs").Value
            X = X & ",[Total Other Feeds] = " & Table1.Fields("Total Other Feeds").Value
            X = X & ",[Cost of Other Feeds] = " & Table1.Fields("Cost of Other Feeds").Value
            cn.Execute(X)
        End If

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Old Rations become Feeds. Apostrophes in Desc are removed rather than swapped for backticks,
    ''' and a null Omit from Occurrences is set to 0 in the source row before it is read.
    ''' </summary>
    Private Sub Update_Feeds()

        Table1.Open("SELECT * FROM [Rations]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feeds")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Feeds] ([Code],[Desc],[Feed Type],[Analysis Type]"
            X = X & ",[Price],[Omit from Occurrences])"
            X = X & " VALUES ('" & LSet(Table1.Fields("Code").Value, 6) & "','"
            X = X & Replace(Table1.Fields("Desc").Value, "'", "") & "'"
            X = X & ",'" & Table1.Fields("Ration Type").Value & "','"
            X = X & Table1.Fields("Analysis Type").Value & "'"
            If IsDBNull(Table1.Fields("Omit from Occurrences").Value) Then Table1.Fields("Omit from Occurrences").Value = 0
            X = X & "," & Table1.Fields("Price").Value
            X = X & "," & Table1.Fields("Omit from Occurrences").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    Private Sub Update_FeedStatistics()

        Table1.Open("SELECT * FROM [Feed Statistics]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Statistics")

        Do While Not Table1.EOF
            ' The old singular fields Total Other Feed and Cost of Other Feed fill the new columns
            ' Total Other Feeds and Cost of Other Feeds.
            Dim X As String = "INSERT INTO [Feed Statistics] ([Date],[Group Code],[Total Cows],[Total Milk]"
            X = X & ",[Total Concs],[Cost of Concs],[Total Other Feeds],[Cost of Other Feeds]"
            X = X & ",[Milk Value])"
            X = X & " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & ",'" & Table1.Fields("Group Code").Value & "',"
            X = X & Table1.Fields("Total Cows").Value
            X = X & "," & Table1.Fields("Total Milk").Value
            X = X & "," & Table1.Fields("Total Concs").Value
            X = X & "," & Table1.Fields("Cost of Concs").Value
            X = X & "," & Table1.Fields("Total Other Feed").Value
            X = X & "," & Table1.Fields("Cost of Other Feed").Value
            X = X & "," & Table1.Fields("Milk Value").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Price is written as 0 for every row, while Value is copied from the old row.
    ''' </summary>
    Private Sub Update_FeedUsage()

        Table1.Open("SELECT * FROM [Feed Usage]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Feed Usage")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Feed Usage] ([Feed Code],[Actual Quantity]"
            X = X & ",[Budget Quantity],[Price],[Value]) VALUES ('"
            X = X & LSet(Table1.Fields("Ration Code").Value, 6) & "',"
            X = X & Table1.Fields("Actual Quantity").Value
            X = X & "," & Table1.Fields("Budget Quantity").Value
            X = X & ",0,"
            X = X & Table1.Fields("Value").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies 84 numbered values per row. Every value is followed by a comma, and the text field
    ''' Dummy closes both lists, so no trailing comma is left.
    ''' </summary>
    Private Sub Update_FertilityStatistics()

        Table1.Open("SELECT * FROM [Fertility Statistics]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Fertility Statistics")

        Dim I As Short
        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Fertility Statistics] ("
            For I = 1 To 84
                X = X & "[Value" & Str(I) & "],"
            Next I
            X = X & "[Dummy]) VALUES ("
            For I = 1 To 84
                X = X & Table1.Fields("Value" & Str(I)).Value & ","
            Next I
            X = X & "'" & Table1.Fields("Dummy").Value & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies the twelve monthly values in one UPDATE without a WHERE clause. A comma is added only
    ''' after months 1 to 11, giving ...[Month 11] = a,[Month 12] = b with nothing after the last
    ''' value.
    ''' </summary>
    Private Sub Update_ForageParameters()

        Table1.Open("SELECT * FROM [Forage Parameters]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Dim I As Short
        Dim X As String = "UPDATE [Forage Parameters] SET "
        For I = 1 To 12
            X = X & "[Month" & Str(I) & "] = " & Table1.Fields("Month" & Str(I)).Value
            If I < 12 Then X = X & ","
        Next I
        cn.Execute(X)
        Table1.Close()

    End Sub
    Private Sub Update_Groups()
        ' Touches only the new database: group code 0000, padded to six characters, is marked as
        ' omitted from occurrences.
        Dim X As String = "UPDATE [Group Codes] SET [Omit from Occurrences] = 1 WHERE [Code] = '" & LSet("0000", 6) & "'"
        cn.Execute(X)
    End Sub
    ''' <summary>
    ''' Copies group statistics, padding the group code to six characters.
    ''' </summary>
    Private Sub Update_GroupStatistics()

        Table1.Open("SELECT * FROM [Group Statistics]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Group Statistics")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Group Statistics] ([Date],[Group Code],[Total Milk],[Total Cows]"
            X = X & ",[Total Concs]) VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & ",'" & LSet(Table1.Fields("Group Code").Value, 6) & "',"
            X = X & Table1.Fields("Total Milk").Value
            X = X & "," & Table1.Fields("Total Cows").Value
            X = X & "," & Table1.Fields("Total Concs").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    Private Sub Update_Headings()

        Dim I As Short
        Table1.Open("SELECT * FROM [Headings]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            Dim X As String = "UPDATE [Headings] SET "
            For I = 1 To 5
                X = X & "[Heading" & Str(I) & "] = '" & Check_String(Table1.Fields("Heading" & Str(I)).Value & "") & "',"
            Next I
            X = X & "[Copyright] = '" & Check_String(Table1.Fields("Copyright").Value & "") & "'"
            cn.Execute(X)
        End If

        Table1.Close()
    End Sub
    ''' <summary>
    ''' Copies health treatments for each animal. Rows are read in tag, date and old sequence order,
    ''' so each animal's rows reach Get_NextSequence in date order. Get_BatchID links each treatment
    ''' to the Pharmacy batch with the same drug code and batch number, or gives 0.
    ''' </summary>
    Private Sub Update_Health()

        Dim X As String = "SELECT * FROM [Health]"
        X = X & " ORDER BY [Metal Tag],[Date],[Sequence]"

        Table1.Open(X, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Health")

        Do While Not Table1.EOF
            Animal_Number = Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = "INSERT INTO [Health] ([Animal Number],[Date],[Sequence]"
            X = X & ",[Health Code],[Drug Code],[Quantity],[Cost],[Batch ID],[Batch Number]"
            X = X & ",[Expiry],[Beef Withdrawal],[Milk Withdrawal],[Person],[Comment])"
            X = X & " VALUES (" & Animal_Number & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Get_NextSequence("Health", Animal_Number)
            X = X & ",'" & LSet(Table1.Fields("Health Code").Value, 6) & "'"
            X = X & ",'" & LSet(Table1.Fields("Drug Code").Value, 6) & "',"
            X = X & Table1.Fields("Quantity").Value
            X = X & "," & Table1.Fields("Cost").Value
            X = X & "," & Get_BatchID(LSet(Table1.Fields("Drug Code").Value, 6), Table1.Fields("Batch Number").Value)
            X = X & ",'" & Check_String(Table1.Fields("Batch Number").Value) & "',"
            X = X & "#" & Format_Date(Table1.Fields("Expiry").Value) & "#"
            X = X & "," & Table1.Fields("Withdrawal 1").Value
            X = X & "," & Table1.Fields("Withdrawal 2").Value
            X = X & ",'" & Check_String(Table1.Fields("Person").Value) & "',"
            X = X & "'" & Check_String(Table1.Fields("Comment").Value) & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies herd-level milk analysis rows field for field, with the date first.
    ''' </summary>
    Private Sub Update_HerdMilkAnalysis()

        Table1.Open("SELECT * FROM [Herd Milk Analysis]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Herd Milk Analysis")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Herd Milk Analysis] ([Date],[Butterfat],[Protein],[Lactose]"
            X = X & ",[Cell Count],[Bacterial Count])"
            X = X & " VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#,"
            X = X & Table1.Fields("Butterfat").Value
            X = X & "," & Table1.Fields("Protein").Value
            X = X & "," & Table1.Fields("Lactose").Value
            X = X & "," & Table1.Fields("Cell Count").Value
            X = X & "," & Table1.Fields("Bacterial Count").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Maps the old livestock-unit fields onto the new column names in one UPDATE; for example, Cow
    ''' LU goes to LUs for Cows and Ewe LU to LUs for Sheep.
    ''' </summary>
    Private Sub Update_IACSParameters()

        Table1.Open("SELECT * FROM [IACS Parameters]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Dim X As String = "UPDATE [IACS Parameters] SET [Density Limit] = " & Table1.Fields("Density Limit").Value
        X = X & ",[LUs for Cows] = " & Table1.Fields("Cow LU").Value
        X = X & ",[LUs for Males under 2] = " & Table1.Fields("Male LU").Value
        X = X & ",[LUs for Males over 2] = " & Table1.Fields("Male 2 LU").Value
        X = X & ",[LUs for Heifers under 2] = " & Table1.Fields("Heifer LU").Value
        X = X & ",[LUs for Heifers over 2] = " & Table1.Fields("Heifer 2 LU").Value
        X = X & ",[LUs for Sheep] = " & Table1.Fields("Ewe LU").Value
        X = X & ",[Sheep Claimed] = " & Table1.Fields("Sheep").Value
        X = X & ",[LUs for Dairy Cows] = " & Table1.Fields("Dairy LU").Value
        X = X & ",[Dairy Cows Claimed] = " & Table1.Fields("Dairy Cows").Value
        X = X & ",[Forage Area] = " & Table1.Fields("Forage Area").Value
        cn.Execute(X)

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Each recording keeps the old Metal Tag as Official Tag and also gets the animal number found
    ''' for that tag, plus the three recording values.
    ''' </summary>
    Private Sub Update_MilkRecordings()

        Table1.Open("SELECT * FROM [Milk Recordings]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Milk Recordings")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Milk Recordings] ([Ear Number],[Official Tag],[Animal Number],[Group Code]"
            Dim I As Short
            For I = 1 To 3
                X = X & ",[Recording" & Str(I) & "]"
            Next I
            X = X & ") VALUES (" & "'" & Table1.Fields("Ear Number").Value & "'"
            X = X & ",'" & Table1.Fields("Metal Tag").Value & "'"
            X = X & "," & Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = X & ",'" & Table1.Fields("Group Code").Value & "'"
            For I = 1 To 3
                X = X & "," & Table1.Fields("Recording" & Str(I)).Value
            Next I
            X = X & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' The single old Calf Weight and Calf Price values are copied into the male, female and bull
    ''' calf columns alike. Go Direct to Animal Records is always set to 0.
    ''' </summary>
    Private Sub Update_MiscValues()
        Table1.Open("SELECT * FROM [Misc Values]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            Dim X As String = "UPDATE [Misc Values] SET [Male Calf Weight] = " & Table1.Fields("Calf Weight").Value
            X = X & ",[Male Calf Value] = " & Table1.Fields("Calf Price").Value
            X = X & ",[Male DLWG] = " & Table1.Fields("Male DLWG").Value
            X = X & ",[Female Calf Weight] = " & Table1.Fields("Calf Weight").Value
            X = X & ",[Female Calf Value] = " & Table1.Fields("Calf Price").Value
            X = X & ",[Female DLWG] = " & Table1.Fields("Female DLWG").Value
            X = X & ",[Bull Calf Weight] = " & Table1.Fields("Calf Weight").Value
            X = X & ",[Bull Calf Value] = " & Table1.Fields("Calf Price").Value
            X = X & ",[Bull DLWG] = " & Table1.Fields("Bull DLWG").Value
            X = X & ",[Pence Kg LWG] = " & Table1.Fields("Pence Kg LWG").Value
            X = X & ",[Cow Value] = " & Table1.Fields("Cow Price").Value
            X = X & ",[Bull Value] = " & Table1.Fields("Bull Price").Value
            X = X & ",[Verify Official Tags] = " & Table1.Fields("Verify Tags").Value
            X = X & ",[Show Official Tags on Reports] = " & Table1.Fields("Show Metal Tags").Value
            X = X & ",[Sort Animals By Official Tag] = " & Table1.Fields("Sort By Metal Tags").Value
            X = X & ",[Double Spaced SRP] = " & Table1.Fields("Double Spaced SRP").Value
            X = X & ",[Stock Control in Pharmacy] = " & Table1.Fields("Stock Control in Pharmacy").Value
            X = X & ",[Go Direct to Animal Records] = 0"
            cn.Execute(X)
        End If

        Table1.Close()
    End Sub
    ''' <summary>
    ''' Six quantity and value pairs are listed in the same interleaved order in both lists:
    ''' Quantity 1, Value 1, Quantity 2 and so on.
    ''' </summary>
    Private Sub Update_MonthlyAverages()

        Table1.Open("SELECT * FROM [Monthly Averages]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Monthly Averages")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Monthly Averages] ([Month]"
            Dim I As Short
            For I = 1 To 6
                X = X & ",[Quantity" & Str(I) & "],[Value" & Str(I) & "]"
            Next I
            X = X & ",[Times Served],[Total Served],[FCI],[Total FCI])"
            X = X & " VALUES (" & Table1.Fields("Month").Value
            For I = 1 To 6
                X = X & "," & Table1.Fields("Quantity" & Str(I)).Value
                X = X & "," & Table1.Fields("Value" & Str(I)).Value
            Next I
            X = X & "," & Table1.Fields("Times Served").Value
            X = X & "," & Table1.Fields("Total Served").Value
            X = X & "," & Table1.Fields("FCI").Value
            X = X & "," & Table1.Fields("Total FCI").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies monthly herd figures. ME and DM of Concs are filled with the fixed numbers 13 and
    ''' 0.87. The ME and DM columns for other concentrates and other feeds get 0, as no old field is
    ''' read for them.
    ''' </summary>
    Private Sub Update_MonthlyFigures()

        Table1.Open("SELECT * FROM [Monthly Figures]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Monthly Figures")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Monthly Figures] ([Year],[Month],[Sequence]"
            X = X & ",[Total Cows],[Total in Milk],[Total Culled],[Total Purchased]"
            X = X & ",[Total Calvings],[Total Milk],[Total Other Milk],[Milk Quota]"
            X = X & ",[Milk Price],[Butterfat],[Protein],[Lactose],[Cell Count]"
            X = X & ",[Bacterial Count],[Total Concs],[Cost of Concs],[ME of Concs]"
            X = X & ",[DM of Concs],[Total Other Concs],[Cost of Other Concs]"
            X = X & ",[ME of Other Concs],[DM of Other Concs],[Total Other Feeds]"
            X = X & ",[Cost of Other Feeds],[ME of Other Feeds],[DM of Other Feeds])"
            X = X & " VALUES (" & Table1.Fields("Year").Value & "," & Table1.Fields("Month").Value
            X = X & "," & Table1.Fields("Sequence").Value
            X = X & "," & Table1.Fields("Total Cows").Value
            X = X & "," & Table1.Fields("Total in Milk").Value
            X = X & "," & Table1.Fields("Total Culled").Value
            X = X & "," & Table1.Fields("Total Purchased").Value
            X = X & "," & Table1.Fields("Total Calvings").Value
            X = X & "," & Table1.Fields("Total Milk").Value
            X = X & "," & Table1.Fields("Total Other Milk").Value
            X = X & "," & Table1.Fields("Milk Quota").Value
            X = X & "," & Table1.Fields("Milk Price").Value
            X = X & "," & Table1.Fields("Butterfat").Value
            X = X & "," & Table1.Fields("Protein").Value
            X = X & "," & Table1.Fields("Lactose").Value
            X = X & "," & Table1.Fields("Cell Count").Value
            X = X & "," & Table1.Fields("Bacterial Count").Value
            X = X & "," & Table1.Fields("Total Concs").Value
            X = X & "," & Table1.Fields("Cost of Concs").Value
            X = X & ",13,0.87," & Table1.Fields("Total Other Concs").Value
            X = X & "," & Table1.Fields("Cost of Other Concs").Value
            X = X & ",0,0," & Table1.Fields("Total Other Feeds").Value
            X = X & "," & Table1.Fields("Cost of Other Feeds").Value
            X = X & ",0,0)"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Same layout as Update_FertilityStatistics, but with 160 numbered values before the Dummy
    ''' text field.
    ''' </summary>
    Private Sub Update_MonthlyPerformance()

        Table1.Open("SELECT * FROM [Monthly Performance]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Monthly Performance")

        Dim I As Short
        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Monthly Performance] ("
            For I = 1 To 160
                X = X & "[Value" & Str(I) & "],"
            Next I
            X = X & "[Dummy]) VALUES ("
            For I = 1 To 160
                X = X & Table1.Fields("Value" & Str(I)).Value & ","
            Next I
            X = X & "'" & Table1.Fields("Dummy").Value & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Any null quantity or value among the 24 pairs is set to 0 in the source row before being
    ''' read, so the unquoted VALUES list never has an empty slot.
    ''' </summary>
    Private Sub Update_MonthlyYields()

        Table1.Open("SELECT * FROM [Monthly Yields]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Monthly Yields")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Monthly Yields] ([Year],[Month],[Sequence]"
            Dim I As Short
            For I = 1 To 24
                X = X & ",[Quantity" & Str(I) & "],[Value" & Str(I) & "]"
            Next I
            X = X & ",[Total Dry],[Total Culled],[Total Purchased],[Total Entries])"
            X = X & " VALUES (" & Table1.Fields("Year").Value & "," & Table1.Fields("Month").Value
            X = X & "," & Table1.Fields("Sequence").Value
            For I = 1 To 24
                If IsDBNull(Table1.Fields("Quantity" & Str(I)).Value) Then Table1.Fields("Quantity" & Str(I)).Value = 0
                If IsDBNull(Table1.Fields("Value" & Str(I)).Value) Then Table1.Fields("Value" & Str(I)).Value = 0
                X = X & "," & Table1.Fields("Quantity" & Str(I)).Value
                X = X & "," & Table1.Fields("Value" & Str(I)).Value
            Next I
            X = X & "," & Table1.Fields("Total Dry").Value
            X = X & "," & Table1.Fields("Total Culled").Value
            X = X & "," & Table1.Fields("Total Purchased").Value
            X = X & "," & Table1.Fields("Total Entries").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Splits old movement rows by Movement Type. M, or a null treated as M, goes to the Movements
    ''' table and anything else goes to Groups. Both tables take the same columns, and
    ''' Get_NextSequence is given the name of the chosen table.
    ''' </summary>
    Private Sub Update_Movements()

        Dim X As String = "SELECT * FROM [Movements]"
        X = X & " ORDER BY [Metal Tag],[Date],[Sequence]"

        Table1.Open(X, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Movements")

        Do While Not Table1.EOF
            Animal_Number = Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            Dim S As String
            If IsDBNull(Table1.Fields("Movement Type").Value) Then
                Table1.Fields("Movement Type").Value = "M"
            End If
            If Table1.Fields("Movement Type").Value = "M" Then S = "Movements" Else S = "Groups"
            X = "INSERT INTO [" & S & "] ([Animal Number],[Date],[Sequence]"
            X = X & ",[Moved From],[Moved To],[Registered],[Comment])"
            X = X & " VALUES (" & Animal_Number & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Get_NextSequence(S, Animal_Number)
            X = X & ",'" & LSet(Table1.Fields("Moved From").Value, 6) & "','"
            X = X & LSet(Table1.Fields("Moved To").Value, 6) & "'"
            X = X & "," & Table1.Fields("Registered").Value
            X = X & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies a group code, 30 numbered values with nulls set to 0, and the Dummy text field.
    ''' </summary>
    Private Sub Update_OtherStatistics()

        Table1.Open("SELECT * FROM [Other Statistics]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Other Statistics")

        Dim I As Short
        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Other Statistics] ([Group Code]"
            For I = 1 To 30
                X = X & ",[Value" & Str(I) & "]"
            Next I
            X = X & ",[Dummy]) VALUES ('" & Table1.Fields("Group Code").Value & "'"
            For I = 1 To 30
                If IsDBNull(Table1.Fields("Value" & Str(I)).Value) Then Table1.Fields("Value" & Str(I)).Value = 0
                X = X & "," & Table1.Fields("Value" & Str(I)).Value
            Next I
            X = X & ",'" & Table1.Fields("Dummy").Value & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub
    ''' <summary>
    ''' Moves the business name, address, phone numbers and settings from the old Business
    ''' Parameters row into the new one; the old CPH Number becomes Holding Number.
    ''' </summary>
    Private Sub Update_Parameters()

        Dim I As Short
        Table1.Open("SELECT * FROM [Business Parameters]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            Dim X As String = "UPDATE [Business Parameters] SET [Business Name] = '" & Check_String(Table1.Fields("Business Name").Value) & "'"
            For I = 1 To 4
                X = X & ",[Address" & Str(I) & "] = '" & Check_String(Table1.Fields("Address" & Str(I)).Value & "") & "'"
            Next I
            X = X & ",[Tel Number] = '" & Check_String(Table1.Fields("Tel Number").Value) & "'"
            X = X & ",[Fax Number] = '" & Check_String(Table1.Fields("Fax Number").Value & "") & "'"
            X = X & ",[Holding Number] = ' " & Table1.Fields("CPH Number").Value & "'"
            X = X & ",[Password] = '" & Table1.Fields("Password").Value & "'"
            X = X & ",[Anilog Version] = " & Table1.Fields("Anilog Version").Value
            X = X & ",[Com Port] = " & Table1.Fields("Com Port").Value
            cn.Execute(X)
        End If

        Table1.Close()
    End Sub
    ''' <summary>
    ''' Only the first old Peaks row is copied, as an INSERT. Heifer and cow values alternate for
    ''' each of the 12 months.
    ''' </summary>
    Private Sub Update_Peaks()

        Dim I As Short
        Table1.Open("SELECT * FROM [Peaks]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            Dim X As String = "INSERT INTO [Peaks] ("
            For I = 1 To 12
                X = X & "[Heifers" & Str(I) & "],[Cows" & Str(I) & "],"
            Next I
            X = X & "[Dummy]) VALUES ("
            For I = 1 To 12
                X = X & Table1.Fields("Heifers" & Str(I)).Value & "," & Table1.Fields("Cows" & Str(I)).Value & ","
            Next I
            X = X & "'" & Table1.Fields("Dummy").Value & "')"
            cn.Execute(X)
        End If

        Table1.Close()
    End Sub
    ''' <summary>
    ''' Premium claims for each animal, read in tag, date and sequence order before each is numbered
    ''' through Get_NextSequence.
    ''' </summary>
    Private Sub Update_Premiums()

        Dim X As String = "SELECT * FROM [Premiums]"
        X = X & " ORDER BY [Metal Tag],[Date],[Sequence]"

        Table1.Open(X, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Premiums")

        Do While Not Table1.EOF
            Animal_Number = Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = "INSERT INTO [Premiums] ([Animal Number],[Date],[Sequence]"
            X = X & ",[Year],[Claimed],[Comment])"
            X = X & " VALUES (" & Animal_Number & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Get_NextSequence("Premiums", Animal_Number)
            X = X & "," & Table1.Fields("Year").Value
            X = X & "," & Table1.Fields("Claimed").Value
            X = X & ",'" & Check_String(Table1.Fields("Comment").Value) & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    Private Sub Update_ProgressBar()
        '
        'Show_ProgressBar Must Be Called On Each Table
        '
        RecNo += 1
        ' Advances RecNo and shows it as a percentage of RecCount, capped at 100. With RecCount 3,
        ' the first call gives 2 / 3 * 100 = 66.67, which CInt rounds to 67; the third call would
        ' give 133 and is capped. DoEvents lets the form repaint during the long loops.
        ProgressBar1.Value = CInt(Math.Min(100, RecNo / RecCount * 100))
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Copies quota rows; the old Sequence field fills the new Month column.
    ''' </summary>
    Private Sub Update_Quota()

        Table1.Open("SELECT * FROM [Quota]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Quota")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Quota] ([Year],[Month],[Quota],[Price])"
            X = X & " VALUES (" & Table1.Fields("Year").Value & "," & Table1.Fields("Sequence").Value
            X = X & "," & Table1.Fields("Quota").Value & "," & Table1.Fields("Price").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' One UPDATE maps the old recording, service, feeding and record-keeping settings onto the new
    ''' column names, and runs only when the old table has a row.
    ''' </summary>
    Private Sub Update_RecordingParameters()

        Table1.Open("SELECT * FROM [Recording Parameters]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            Dim X As String = "UPDATE [Recording Parameters] SET [Milk Region] = " & Table1.Fields("Milk Region").Value
            X = X & ",[Milk Recording Method] = " & Table1.Fields("Milk Recording Method").Value
            X = X & ",[Current Recording Date] = #" & Format_Date(Table1.Fields("Current Recording Date").Value) & "#"
            X = X & ",[Last Recording Date] = #" & Format_Date(Table1.Fields("Last Recording Date").Value) & "#"
            X = X & ",[Previous Recording Date] = #" & Format_Date(Table1.Fields("Previous Recording Date").Value) & "#"
            X = X & ",[Inter Recording Change Trigger] = " & Table1.Fields("Inter Recording Change Trigger").Value
            X = X & ",[Drop in Yield Trigger] = " & Table1.Fields("Drop in Yield Trigger").Value
            X = X & ",[Total Milk] = " & Table1.Fields("Total Milk").Value
            X = X & ",[Current Action List Date] = #" & Format_Date(Table1.Fields("Current Action List Date").Value) & "#"
            X = X & ",[Last Action List Date] = #" & Format_Date(Table1.Fields("Last Action List Date").Value) & "#"
            X = X & ",[Period Covered by Action List] = " & Table1.Fields("Action List Period").Value
            X = X & ",[Service Year Start Date] = #" & Format_Date(Table1.Fields("Service Year Date").Value) & "#"
            X = X & ",[Target days for 1st Service] = " & Table1.Fields("Target Days for 1st Service").Value
            X = X & ",[Financial Year Start Date] = #" & Format_Date(Table1.Fields("Financial Year Date").Value) & "#"
            X = X & ",[PD Period] = " & Table1.Fields("PD Period").Value
            X = X & ",[Dry Period] = " & Table1.Fields("Dry Period").Value
            X = X & ",[Minimum Concentrates for Cows] = " & Table1.Fields("Min Concs Cows").Value
            X = X & ",[Maximum Concentrates for Cows] = " & Table1.Fields("Max Concs Cows").Value
            X = X & ",[Minimum Concentrates for Heifers] = " & Table1.Fields("Min Concs Heifers").Value
            X = X & ",[Maximum Concentrates for Heifers] = " & Table1.Fields("Max Concs Heifers").Value
            X = X & ",[In Parlour Concentrates Value] = " & Table1.Fields("In Parlour Concs Value").Value
            X = X & ",[Parlour Feeder Graduation] = " & Table1.Fields("Parlour Feeder Graduation").Value
            X = X & ",[Lead Feed Method] = " & Table1.Fields("Lead Feed Method").Value
            X = X & ",[Lead Feed Period] = " & Table1.Fields("Lead Feed Period").Value
            X = X & ",[Feed Value for Cows] = " & Table1.Fields("Feed Value for Cows").Value
            X = X & ",[Feed Value for Heifers] = " & Table1.Fields("Feed Value for Heifers").Value
            X = X & ",[Feed Budgeting Required] = " & Table1.Fields("Feed Budgeting").Value
            X = X & ",[Maintain Bull Records] = " & Table1.Fields("Bull Records").Value
            X = X & ",[Maintain Inseminator Records] = " & Table1.Fields("Inseminator Records").Value
            ' A nonzero Calf Records value becomes 1: the comparison is True, CShort(True) is -1,
            ' and Abs gives 1, while 0 gives 0. The raw value is also kept as Calf Business
            ' Number, so 3 gives Maintain 1 and Business Number 3.
            X = X & ",[Maintain Calf Records] = " & Abs(CShort(Table1.Fields("Calf Records").Value <> 0))
            X = X & ",[Calf Business Number] = " & Table1.Fields("Calf Records").Value
            X = X & ",[Calf Location] = '" & LSet(Table1.Fields("Calf Location").Value, 6) & "'"
            cn.Execute(X)
        End If

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies one animal table into the new table of the same name, giving each animal a fresh
    ''' number from Get_NextAnimalNumber and keeping the old Metal Tag as Official Tag. The column
    ''' list has a common part, a part for each table, and a breeding part for cows and calves. The
    ''' VALUES list follows the same order, so a new column must go into both lists at the same
    ''' position.
    ''' </summary>
    Private Sub Update_Records(ByVal TableX As String)

        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar(TableX)

        Do While Not Table1.EOF

            Dim Service As Short
            Dim X As String = "INSERT INTO [" & TableX & "] ([Ear Number],[Live Flag],[Date of Birth],[Genetic Sire]"
            X = X & ",[Genetic Sire Tag],[Genetic Dam],[Genetic Dam Tag],[Surrogate Dam]"
            X = X & ",[Surrogate Dam Tag],[Breed],[Colour],[Animal Number],[Official Tag]"
            X = X & ",[Electronic Tag],[Name],[Comment],[Current Location],[Date Moved]"
            X = X & ",[Current Group],[Date Grouped],[Last Claimed],[Last Health],[Last ReTagged]"
            X = X & ",[Last Weighed],[Date Bought],[Bought From],[Purchase Price]"
            X = X & ",[Purchase Invoice Number],[Passport Type],[Method Used],[Premium Status]"
            X = X & ",[CCD Number],[Date Registered],[First Premium Date],[First Premium Value]"
            X = X & ",[Second Premium Date],[Second Premium Value],[Date Sold],[Sale Type]"
            X = X & ",[Cull Code],[Sold To],[Dead Weight],[Sale Price],[Sales Invoice Number]"
            X = X & ",[Grade],[Replaced By],[Date Replaced],[Slaughter Premium Claimed]"
            X = X & ",[Slaughter Premium Date],[Slaughter Premium Value],[Status],[Sub Status]"
            X = X & ",[Dried Off]"
            Dim ST As String
            Select Case TableX
                Case "Cow Records"
                    X = X & ",[Lactation Number],[Lactation Week],[First Calved],[Last Calved]"
                    X = X & ",[Condition Score],[Current Recording],[Previous Recording]"
                    X = X & ",[Current Concentrates],[Previous Concentrates],[Milk Input]"
                    X = X & ",[Peak Yield],[Total Yield],[305 Day Yield],[Butterfat],[Protein]"
                    X = X & ",[Lactose],[Cell Count],[Current MOPF],[Previous MOPF],[4 Weeks MOPF]"
                    X = X & ",[Current Kg / Litre],[Previous Kg / Litre],[Weeks < Par]"
                Case "Calf Records"
                    X = X & ",[Sex],[Date Castrated]"
                Case "Bull Records"
                    X = X & ",[Bull Type],[Gestation],[Current Stock],[Stock Price]"
                    For Service = 1 To 2
                        If Service = 1 Then ST = "Total " Else ST = "Current "
                        X = X & ",[" & ST & "Services],[" & ST & "Positives],[" & ST & "Negatives]"
                        X = X & ",[" & ST & "Wastes],[" & ST & "Males],[" & ST & "Females]"
                        X = X & ",[" & ST & "Male Twins],[" & ST & "Female Twins]"
                        X = X & ",[" & ST & "Other Twins],[" & ST & "Stillborns]"
                    Next Service
                    X = X & ",[Omit from Occurrences]"
            End Select
            ' Cows and calves carry service history and bulls do not, so a bull's list ends after
            ' Omit from Occurrences.
            If TableX <> "Bull Records" Then
                X = X & ",[Times Served],[First Oestrus],[Last Oestrus],[First Served],[Last Served]"
                X = X & ",[Bull Used],[Inseminator Used],[Claimed]"
            End If
            ' From here on, values are appended in exactly the column order built above.
            X = X & ") VALUES ('" & Check_String(Table1.Fields("Ear Number").Value) & "'"
            X = X & ",'" & Table1.Fields("Live Flag").Value & "'"
            X = X & ",#" & Format_Date(Table1.Fields("Date of Birth").Value) & "#"
            X = X & ",'" & Check_String(Table1.Fields("Sire").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Sire Tag").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Genetic Dam").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Genetic Dam Tag").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Surrogate Dam").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Surrogate Dam Tag").Value) & "'"
            X = X & ",'" & LSet(Table1.Fields("Breed").Value, 6) & "'"
            X = X & ",'" & LSet(Table1.Fields("Colour").Value, 6) & "'"
            ' Get_NextAnimalNumber is passed cn, so the number comes from the new database.
            X = X & "," & Get_NextAnimalNumber(cn, True) & ","
            X = X & "'" & Table1.Fields("Metal Tag").Value & "'"
            X = X & ",'" & Check_String(Table1.Fields("Electronic Tag").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Name").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Comment").Value) & "'"
            X = X & ",'" & LSet(Table1.Fields("Current Location").Value, 6) & "'"
            X = X & ",#" & Format_Date(Table1.Fields("Date Moved").Value) & "#"
            X = X & ",'" & LSet(Table1.Fields("Current Group").Value, 6) & "',"
            ' A null Date Grouped is set to 01/01/1980 in the source row before Format_Date reads
            ' it.
            If IsDBNull(Table1.Fields("Date Grouped").Value) Then Table1.Fields("Date Grouped").Value = "01/01/1980"
            X = X & "#" & Format_Date(Table1.Fields("Date Grouped").Value) & "#"
            X = X & ",#" & Format_Date(Table1.Fields("Last Claimed").Value) & "#"
            X = X & ",#" & Format_Date(Table1.Fields("Last Health").Value) & "#"
            X = X & ",#" & Format_Date(Table1.Fields("Last ReTagged").Value) & "#"
            X = X & ",#" & Format_Date(Table1.Fields("Last Weighed").Value) & "#"
            X = X & ",#" & Format_Date(Table1.Fields("Date Bought").Value) & "#"
            X = X & ",'" & Table1.Fields("Bought From").Value & "'"
            X = X & "," & Table1.Fields("Purchase Price").Value
            X = X & ",'" & Check_String(Table1.Fields("Purchase Invoice Number").Value) & "'"
            X = X & "," & Table1.Fields("Passport Type").Value
            X = X & "," & Table1.Fields("Method Used").Value
            ' Old fields map to new names here: CCD Status to Premium Status, Prem 1 and Prem 2 to
            ' the first and second premium columns, Date Culled to Date Sold, and Cull Flag to
            ' Sale Type.
            X = X & "," & Table1.Fields("CCD Status").Value & ""
            X = X & ",'" & Check_String(Table1.Fields("CCD Number").Value) & "'"
            X = X & ",#" & Format_Date(Table1.Fields("Date Registered").Value) & "#"
            X = X & ",#" & Format_Date(Table1.Fields("Prem 1 Date").Value) & "#"
            X = X & "," & Table1.Fields("Prem 1 Value").Value
            X = X & ",#" & Format_Date(Table1.Fields("Prem 2 Date").Value) & "#"
            X = X & "," & Table1.Fields("Prem 2 Value").Value
            X = X & ",#" & Format_Date(Table1.Fields("Date Culled").Value) & "#"
            X = X & ",'" & Table1.Fields("Cull Flag").Value & "'"
            X = X & ",'" & LSet(Table1.Fields("Cull Code").Value, 6) & "'"
            X = X & ",'" & LSet(Table1.Fields("Sold To").Value, 6) & "'"
            X = X & "," & Table1.Fields("Dead Weight").Value
            X = X & "," & Table1.Fields("Sale Price").Value
            X = X & ",'" & Check_String(Table1.Fields("Sales Invoice Number").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Grade").Value) & "'"
            X = X & ",'" & Check_String(Table1.Fields("Replaced By").Value) & "'"
            X = X & ",#" & Format_Date(Table1.Fields("Date Replaced").Value) & "#"
            X = X & "," & Table1.Fields("Prem 3 Claimed").Value
            X = X & ",#" & Format_Date(Table1.Fields("Prem 3 Date").Value) & "#"
            X = X & "," & Table1.Fields("Prem 3 Value").Value
            ' Status is copied and Sub Status is written as 0.
            X = X & "," & Table1.Fields("Status").Value & ",0"
            ' Only cows have a Dried Off date in the old table; calves and bulls get 01/01/1980.
            If TableX = "Cow Records" Then
                X = X & ",#" & Format_Date(Table1.Fields("Dried Off").Value) & "#"
            Else
                X = X & ",#01/01/1980#"
            End If
            Select Case TableX
                Case "Cow Records"
                    X = X & "," & Table1.Fields("Lactation Number").Value
                    X = X & "," & Table1.Fields("Lactation Week").Value
                    X = X & ",#" & Format_Date(Table1.Fields("First Calved").Value) & "#"
                    X = X & ",#" & Format_Date(Table1.Fields("Last Calved").Value) & "#"
                    X = X & "," & Table1.Fields("Condition Score").Value
                    X = X & "," & Table1.Fields("Current Recording").Value
                    X = X & "," & Table1.Fields("Previous Recording").Value
                    X = X & "," & Table1.Fields("Current Concentrates").Value
                    X = X & "," & Table1.Fields("Previous Concentrates").Value
                    X = X & "," & Table1.Fields("Milk Input").Value
                    X = X & "," & Table1.Fields("Peak Yield").Value
                    X = X & "," & Table1.Fields("Total Yield").Value
                    X = X & "," & Table1.Fields("305 Day Yield").Value
                    X = X & "," & Table1.Fields("Butterfat").Value
                    X = X & "," & Table1.Fields("Protein").Value
                    X = X & "," & Table1.Fields("Lactose").Value
                    X = X & "," & Table1.Fields("Cell Count").Value
                    X = X & "," & Table1.Fields("Current MOPF").Value
                    X = X & "," & Table1.Fields("Previous MOPF").Value
                    X = X & "," & Table1.Fields("4 Weeks MOPF").Value
                    X = X & "," & Table1.Fields("Current Kg / Litre").Value
                    X = X & "," & Table1.Fields("Previous Kg / Litre").Value
                    X = X & "," & Table1.Fields("Weeks < Par").Value
                Case "Calf Records"
                    X = X & "," & Table1.Fields("Sex").Value
                    X = X & ",#" & Format_Date(Table1.Fields("Date Castrated").Value) & "#"
                Case "Bull Records"
                    X = X & "," & Table1.Fields("Bull Type").Value
                    X = X & "," & Table1.Fields("Gestation").Value
                    X = X & "," & Table1.Fields("Current Stock").Value
                    X = X & "," & Table1.Fields("Stock Price").Value
                    For Service = 1 To 2
                        If Service = 1 Then ST = "Total " Else ST = "Current "
                        X = X & "," & Table1.Fields(ST & "Services").Value
                        X = X & "," & Table1.Fields(ST & "Positives").Value
                        X = X & "," & Table1.Fields(ST & "Negatives").Value
                        X = X & "," & Table1.Fields(ST & "Wastes").Value
                        X = X & "," & Table1.Fields(ST & "Males").Value
                        X = X & "," & Table1.Fields(ST & "Females").Value
                        X = X & "," & Table1.Fields(ST & "Male Twins").Value
                        X = X & "," & Table1.Fields(ST & "Female Twins").Value
                        X = X & "," & Table1.Fields(ST & "Other Twins").Value
                        X = X & "," & Table1.Fields(ST & "Stillborns").Value
                    Next Service
                    ' The closing parenthesis is added here for bulls, because they skip the
                    ' breeding block below; cows and calves close the list at the end of that
                    ' block.
                    X = X & "," & Table1.Fields("Omit from Occurrences").Value & ")"
            End Select
            If TableX <> "Bull Records" Then
                X = X & "," & Table1.Fields("Times Served").Value
                X = X & ",#" & Format_Date(Table1.Fields("First Oestrus").Value) & "#"
                X = X & ",#" & Format_Date(Table1.Fields("Last Oestrus").Value) & "#"
                X = X & ",#" & Format_Date(Table1.Fields("First Served").Value) & "#"
                X = X & ",#" & Format_Date(Table1.Fields("Last Served").Value) & "#"
                ' Bull Used becomes the animal number for that bull's tag, written as a quoted
                ' string. A bull not yet in the new tables is not found, and 0 is written.
                X = X & ",'" & Get_AnimalNumber(Table1.Fields("Bull Used").Value) & "'"
                X = X & ",'" & LSet(Table1.Fields("Inseminator Used").Value, 6) & "',"
                X = X & Table1.Fields("Claimed").Value & ")"
            End If
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Replacement history for each animal, read in tag, date and sequence order and renumbered
    ''' through Get_NextSequence.
    ''' </summary>
    Private Sub Update_Replacements()

        Dim X As String = "SELECT * FROM [Replacements]"
        X = X & " ORDER BY [Metal Tag],[Date],[Sequence]"

        Table1.Open(X, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Replacements")

        Do While Not Table1.EOF
            Animal_Number = Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = "INSERT INTO [Replacements] ([Animal Number],[Date],[Sequence]"
            X = X & ",[Replaced By],[Last Claimed],[Comment])"
            X = X & " VALUES (" & Animal_Number & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Get_NextSequence("Replacements", Animal_Number)
            X = X & ",'" & Check_String(Table1.Fields("Replaced By").Value) & "'"
            X = X & ",#" & Format_Date(Table1.Fields("Last Claimed").Value) & "#"
            X = X & ",'" & Check_String(Table1.Fields("Comment").Value) & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Retag history for each animal. Appending an empty string lets a null previous tag or comment
    ''' pass to Check_String as empty text.
    ''' </summary>
    Private Sub Update_ReTaggings()

        Dim X As String = "SELECT * FROM [ReTaggings]"
        X = X & " ORDER BY [Metal Tag],[Date],[Sequence]"

        Table1.Open(X, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("ReTaggings")

        Do While Not Table1.EOF
            Animal_Number = Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = "INSERT INTO [ReTaggings] ([Animal Number],[Date],[Sequence]"
            X = X & ",[Previous Tag],[Comment])"
            X = X & " VALUES (" & Animal_Number & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Get_NextSequence("ReTaggings", Animal_Number)
            X = X & ",'" & Check_String(Table1.Fields("Previous Tag").Value & "") & "'"
            X = X & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    Private Sub Update_SelectiveReports()
        '
        'We cannot write the file directly as we do not know what file was
        'opened before us, therefore we have to modify within a temp folder
        '
        Dim Reply As Short
        Dim I As Short
        Dim J, K As Short
        ' This local T hides the class array of animal tables within this method. Index 0 holds a
        ' single entry, and indexes 1 to 3 hold the parts of a triple.
        Dim T(4) As String
        Dim X As String

        ' F is taken before the loop and F_ inside it after F is opened, so FreeFile returns a
        ' different number for F_. Both are closed at the end of each file.
        Dim F As Short = FreeFile()
        Dim F_ As Short

        ' Progress is counted over the 50 possible file numbers rather than records, so each pass
        ' moves the bar by about 2 percent.
        RecNo = 1
        RecCount = 50
        Label5.Text = "Selective Reports"

        For I = 1 To 50
            ' Format with 00 gives two-digit names, COWSRP01.DAT to COWSRP50.DAT. A number with no
            ' file is skipped but still advances the progress bar.
            X = "COWSRP" & Format(I, "00") & ".DAT"
            If My.Computer.FileSystem.FileExists(DATA_PATH & "DAT\" & X) Then
                FileOpen(F, DATA_PATH & "DAT\" & X, OpenMode.Input)
                F_ = FreeFile()
                FileOpen(F_, TEMP_PATH & X, OpenMode.Output)
                ' Each file has three sections, each a count followed by that many entries. The
                ' first and third sections hold single screen numbers, and the second holds
                ' triples whose first item is a screen number. Each screen number passes through
                ' Get_Mapping, and the other items are copied unchanged.
                Input(F, Reply) : PrintLine(F_, Reply)
                For J = 1 To Reply
                    Input(F, T(0)) : PrintLine(F_, Get_Mapping(T(0)))
                Next J
                Input(F, Reply) : PrintLine(F_, Reply)
                For J = 1 To Reply
                    For K = 1 To 3
                        Input(F, T(K))
                    Next K
                    ' The triple is written back as three quoted, comma-separated strings so Input
                    ' can read it the same way next time; a first item of 47 is written as "105".
                    PrintLine(F_, """" & Get_Mapping(T(1)) & """,""" & T(2) & """,""" & T(3) & """")
                Next J
                Input(F, Reply) : PrintLine(F_, Reply)
                For J = 1 To Reply
                    Input(F, T(0)) : PrintLine(F_, Get_Mapping(T(0)))
                Next J
                FileClose(F)
                FileClose(F_)
            End If
            Update_ProgressBar()
        Next I

        ' Files are copied back only after all 50 have been converted, and each temp copy is
        ' deleted once copied.
        For I = 1 To 50
            X = "COWSRP" & Format(I, "00") & ".DAT"
            If My.Computer.FileSystem.FileExists(TEMP_PATH & X) Then
                FileCopy(TEMP_PATH & X, DATA_PATH & "DAT\" & X)
                Kill(TEMP_PATH & X)
            End If
        Next I

    End Sub
    ''' <summary>
    ''' A null service type becomes 0, and Bull Used is turned into an animal number. Date Out is
    ''' fixed at 01/01/1980, and a null PD Result is written as Null.
    ''' </summary>
    Private Sub Update_Services()

        Dim X As String = "SELECT * FROM [Services]"
        X = X & " ORDER BY [Metal Tag],[Date],[Sequence]"

        Table1.Open(X, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Services")

        Do While Not Table1.EOF
            Animal_Number = Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = "INSERT INTO [Services] ([Animal Number],[Date],[Sequence]"
            X = X & ",[Service Type],[Bull Used],[Inseminator Used],[Date Out]"
            X = X & ",[PD Date],[PD Result],[Comment])"
            X = X & " VALUES (" & Animal_Number & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Get_NextSequence("Services", Animal_Number)
            If IsDBNull(Table1.Fields("Service Type").Value) Then Table1.Fields("Service Type").Value = 0
            X = X & "," & Table1.Fields("Service Type").Value
            X = X & "," & Get_AnimalNumber(Table1.Fields("Bull Used").Value)
            X = X & ",'" & LSet(Table1.Fields("Inseminator Used").Value, 6) & "',#01/01/1980#"
            X = X & ",#" & Format_Date(Table1.Fields("PD Date").Value) & "#"
            X = X & "," & If(IsDBNull(Table1.Fields("PD Result").Value), "Null", Table1.Fields("PD Result").Value)
            X = X & ",'" & Check_String(Table1.Fields("Comment").Value & "") & "')"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Builds one UPDATE for Premium Parameters from two old tables: region and first-premium
    ''' figures from Statistics, then Do Startup Checks from Misc Values. Table1 is closed and
    ''' reopened between the two reads, and the statement runs only after both.
    ''' </summary>
    Private Sub Update_Statistics()
        Dim X As String = "SELECT * FROM [Statistics]"
        Table1.Open(X, cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        X = "UPDATE [Premium Parameters] SET [Region] = " & Table1.Fields("Region").Value
        X = X & ",[Enable Beef Calf Premium] = " & Table1.Fields("Heifers").Value
        X = X & ",[Beef Calf Limit] = " & Table1.Fields("Prem 1 Limit").Value
        X = X & ",[Beef Calf Claimed] = " & Table1.Fields("Prem 1 Claimed").Value
        X = X & ",[Beef Calf Value] = " & Table1.Fields("Prem 1 Value").Value
        Table1.Close()
        Table1.Open("SELECT * FROM [Misc Values]", cn2, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        X = X & ",[Check for Claims on Startup] = " & Table1.Fields("Do Startup Checks").Value
        Table1.Close()
        cn.Execute(X)

    End Sub
    ''' <summary>
    ''' Weekly per-animal figures, with the metal tag turned into an animal number and type,
    ''' sequence and value copied.
    ''' </summary>
    Private Sub Update_WeeklyFigures()

        Table1.Open("SELECT * FROM [Weekly Figures]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Weekly Figures")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Weekly Figures] ([Animal Number],[Lactation Number]"
            X = X & ",[Type],[Sequence],[Value])"
            X = X & " VALUES (" & Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = X & "," & Table1.Fields("Lactation Number").Value
            X = X & "," & Table1.Fields("Type").Value & ","
            X = X & Table1.Fields("Sequence").Value
            X = X & "," & Table1.Fields("Value").Value & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Copies the date and 56 numbered values for each week.
    ''' </summary>
    Private Sub Update_WeeklyStatistics()

        Table1.Open("SELECT * FROM [Weekly Statistics]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Weekly Statistics")

        Do While Not Table1.EOF
            Dim I As Short
            Dim X As String = "INSERT INTO [Weekly Statistics] ([Date]"
            For I = 1 To 56
                X = X & ",[Value" & Str(I) & "]"
            Next I
            X = X & ") VALUES (#" & Format_Date(Table1.Fields("Date").Value) & "#"
            For I = 1 To 56
                X = X & "," & Table1.Fields("Value" & Str(I)).Value
            Next I
            X = X & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    Private Sub Update_Weighings()

        Dim X As String = "SELECT * FROM [Weighings]"
        X = X & " ORDER BY [Metal Tag],[Date],[Sequence]"

        Table1.Open(X, cn2, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Weighings")

        Do While Not Table1.EOF
            Animal_Number = Get_AnimalNumber(Table1.Fields("Metal Tag").Value)
            X = "INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence]"
            X = X & ",[Weight],[Comment])"
            X = X & " VALUES (" & Animal_Number & ",#" & Format_Date(Table1.Fields("Date").Value) & "#"
            X = X & "," & Get_NextSequence("Weighings", Animal_Number)
            X = X & "," & Table1.Fields("Weight").Value & ",'"
            X = X & Check_String(Table1.Fields("Comment").Value & "") & "')"
            ' The progress bar is advanced before the INSERT here; the other methods advance it
            ' after.
            Update_ProgressBar()
            cn.Execute(X)
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Empties the new table first, then copies each row's set number padded to six characters, its
    ''' type, its sequence and its twelve values.
    ''' </summary>
    Private Sub Update_YieldBreakdowns()

        cn.Execute("DELETE * FROM [Yield Breakdowns]")

        Table1.Open("SELECT * FROM [Yield Breakdowns]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Yield Breakdowns")

        Do While Not Table1.EOF
            Dim I As Short
            Dim X As String = "INSERT INTO [Yield Breakdowns] ([Set Number],[Type],[Sequence]"
            For I = 1 To 12
                X = X & ",[Value" & Str(I) & "]"
            Next I
            X = X & ") VALUES ('" & LSet(Table1.Fields("Set Number").Value, 6) & "'"
            X = X & "," & Table1.Fields("Type").Value
            X = X & "," & Table1.Fields("Sequence").Value
            For I = 1 To 12
                X = X & "," & Table1.Fields("Value" & Str(I)).Value
            Next I
            X = X & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Empties the new set table and copies each set's description, with Omit from Occurrences
    ''' written as 0 for every set.
    ''' </summary>
    Private Sub Update_YieldBreakdownSets()

        cn.Execute("DELETE * FROM [Yield Breakdown Sets]")

        Table1.Open("SELECT * FROM [Yield Breakdown Sets]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar("Yield Breakdown Sets")

        Do While Not Table1.EOF
            Dim X As String = "INSERT INTO [Yield Breakdown Sets] ([Set Number],[Desc]"
            X = X & ",[Omit from Occurrences])"
            X = X & " VALUES ('" & LSet(Table1.Fields("Set Number").Value, 6) & "','"
            X = X & Check_String(Table1.Fields("Desc").Value & "") & "',0)"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()
    End Sub
    ''' <summary>
    ''' Copies the yield and prediction dates only when the old table has a row.
    ''' </summary>
    Private Sub Update_YieldParameters()

        Dim X As String
        Table1.Open("SELECT * FROM [Yield Parameters]", cn2, _
              CursorTypeEnum.adOpenForwardOnly, _
              LockTypeEnum.adLockOptimistic)

        If Not Table1.EOF Then
            X = "UPDATE [Yield Parameters] SET [Yield Date] = #" & Format_Date(Table1.Fields("Yield Date").Value) & "#"
            X = X & ",[Prediction Date] = #" & Format_Date(Table1.Fields("Prediction Date").Value) & "#"
            cn.Execute(X)
        End If

        Table1.Close()

    End Sub
    ''' <summary>
    ''' Empties the named yield table in the new database, then copies each row's Type, Sequence and
    ''' Mx numbered values. With Mx 12 the lists hold [Value 1] to [Value 12]; with Mx 1, only
    ''' [Value 1].
    ''' </summary>
    Private Sub Update_Yields(ByVal TableX As String, ByVal Mx As Short, ByVal Options As Short)

        cn.Execute("DELETE * FROM [" & TableX & "]")

        Table1.Open("SELECT * FROM [" & TableX & "]", cn2, _
              CursorTypeEnum.adOpenStatic, _
              LockTypeEnum.adLockOptimistic)

        Show_ProgressBar(TableX)

        Do While Not Table1.EOF
            Dim I As Short
            Dim X As String = "INSERT INTO [" & TableX & "] ([Type],[Sequence]"
            For I = 1 To Mx
                X = X & ",[Value" & Str(I) & "]"
            Next I
            X = X & ") VALUES (" & Table1.Fields("Type").Value & "," & Table1.Fields("Sequence").Value
            For I = 1 To Mx
                X = X & "," & Table1.Fields("Value" & Str(I)).Value
            Next I
            X = X & ")"
            cn.Execute(X)
            Update_ProgressBar()
            Table1.MoveNext()
        Loop

        Table1.Close()

    End Sub

End Class
