' Shared helpers for a Windows Forms program that keeps one Jet database per business under a data
' folder. Startup routines fill module-level path variables (program, help, registry, temp and
' data folders), and Get_Names builds the driver, log and names file paths from them; New_Business
' later writes to those files. Dialog wrappers set shared variables, show a modal form, then read
' back fixed-width list lines whose value starts at character 71. This matches the 70-character
' padding that Load_Animals and Load_Codes use when they fill combo boxes. Get_Config must run
' before the registry helpers, because they build their key from REG_KEY.
Imports System.Data.OleDb
Imports System.ServiceProcess
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Data.SqlClient
Imports Ionic.Zip
Imports System.Drawing.Printing
Imports ADODB

Partial Module basHeader

    ''' <summary>
    ''' Gives the assembly version in its dotted string form.
    ''' </summary>
    Public Function Get_AppNumber() As String
        Return My.Application.Info.Version.ToString
    End Function

    Public Sub Get_Config()
        Dim APP_PATH As String = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' Keeps the running assembly's path up to and including the last backslash, so
        ' "C:\App\prog.exe" gives "C:\App\", which later names are appended to directly.
        PROG_PATH = Left(APP_PATH, InStrRev(APP_PATH, "\"))
        '
        Prog_Dir = PROG_PATH
        ' PRODUCT must already be set, because both the help file and the registry key are built
        ' from it.
        HELP_FILE = PROG_PATH & PRODUCT & "data.chm"
        REG_KEY = "Software\\Solrevo\\" & PRODUCT & "data"
        ' The trailing separator lets file names be appended straight onto Temp_Dir.
        Temp_Dir = My.Computer.FileSystem.SpecialDirectories.Temp & "\"
    End Sub

    Public Sub Get_Defaults()
        ' Val turns blank or non-numeric registry text into 0, so the height never drops below 22:
        ' a stored "18" gives 22 and a stored "30" gives 30.
        GridRowHeight = Math.Max(22, Val(Get_RegistryKey("GridRow Height")))
    End Sub

    Public Sub Get_DataFolder()
        DATA_PATH = Get_RegistryKey("Folder for Data Files")
        ' A blank setting is replaced by a default folder built from PRODUCT and saved back, so
        ' later starts read it from the registry.
        If Trim(DATA_PATH) = "" Then
            DATA_PATH = "C:\SOLREVO\" & PRODUCT & "32\"
            Set_RegistryKey("Folder for Data Files", DATA_PATH)
        End If
        If My.Computer.FileSystem.DirectoryExists(DATA_PATH) = False Then
            MessageBox.Show("The folder '" & DATA_PATH & "' specified for the Data Files cannot be found.", APP_NAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' When the folder is missing, the setup form is shown; if that leaves CancelFlag set,
            ' the whole program stops here.
            Show_Setup(1)
            If CancelFlag Then
                End
            End If
        End If
        ' Get_Names appends "DAT\" directly to DATA_PATH, so the separator step must come before
        ' that call.
        Add_Separator(DATA_PATH, "\")
        Get_Names()
    End Sub

    Public Function Get_FileSize(FileName As String) As Long
        Dim info As System.IO.FileInfo
        ' A missing file reports 0, the same as an empty file.
        Get_FileSize = 0
        If My.Computer.FileSystem.FileExists(FileName) Then
            info = New System.IO.FileInfo(FileName)
            Get_FileSize = info.Length
        End If
    End Function

    Public Function Get_Folder(FileName As String) As String
        Dim I As Short
        '
        Get_Folder = "C:\"
        If Len(FileName) Then
            I = InStrRev(FileName, "\", Len(FileName))
            If I > 0 Then
                Get_Folder = Left(FileName, I)
            End If
        End If
    End Function

    ''' <summary>
    ''' Shows frmInput modally and returns exactly MaxChars characters: the typed text padded or cut
    ''' by LSet, or MaxChars spaces when cancelled, so a cancel looks the same as a blank entry.
    ''' </summary>
    Public Function Get_Input(Title As String,
                              Header As String,
                              Prompt As String,
                              MaxChars As Short, Password As String) As String
        frmInput.Text = Title
        frmInput.Label1.Text = Header
        frmInput.Label2.Text = Prompt
        frmInput.TextBoxInput.Text = ""
        frmInput.TextBoxInput.MaxLength = MaxChars
        ' With a password, input is masked and the expected value is handed to the form's
        ' TextBoxPassword; without one, the dialog is centred on Form.ActiveForm, which must exist
        ' at that moment.
        If Password <> "" Then
            frmInput.TextBoxInput.PasswordChar = "*"
            frmInput.TextBoxPassword.Text = Password
        Else
            frmInput.Left = Form.ActiveForm.Left + (Form.ActiveForm.Width - frmInput.Width) / 2
            frmInput.Top = Form.ActiveForm.Top + (Form.ActiveForm.Height - frmInput.Height) / 2
        End If
        If frmInput.ShowDialog = MsgBoxResult.Ok Then
            Get_Input = LSet(frmInput.TextBoxInput.Text, MaxChars)
        Else
            Get_Input = Space(MaxChars)
        End If
        ' Disposing the default instance means the next call gets a fresh frmInput instead of one
        ' holding the previous text.
        frmInput.Dispose()
    End Function

    Public Sub Get_Names()
        ' DATA_PATH must end in a separator and PREFIX must be set, since the file names are built
        ' by plain concatenation.
        DRVR_FILE = DATA_PATH & "DAT\" & PREFIX & "DRVR.DAT"
        LOG_FILE = DATA_PATH & "DAT\" & PREFIX & "BACKUP.LOG"
        ' Dir returns an empty string when the backup log doesn't exist, and that triggers
        ' Update_Log(0).
        If Dir(LOG_FILE) = "" Then
            Update_Log(0)
        End If
        NAMES_FILE = DATA_PATH & "DAT\" & PREFIX & "NAMES.DAT"
    End Sub

    ''' <summary>
    ''' The arguments reach frmCodeList through the shared TableName, SelectionString and GroupName.
    ''' If the user confirms, Item becomes the chosen line; otherwise the passed Item is parsed.
    ''' Either way, characters 71-80 hold the code after the 70-character padding, so a line with a
    ''' description followed by "12" gives 12, and a blank code gives 0.
    ''' </summary>
    Public Function Get_NumericCodeList(Table_Name As String, Item As String, Options As String) As Short
        TableName = Table_Name
        SelectionString = Item
        GroupName = Options
        If frmCodeList.ShowDialog = MsgBoxResult.Ok Then
            Item = frmCodeList.ListBox1.SelectedItem
        End If
        frmCodeList.Dispose()
        Get_NumericCodeList = Val(Trim(Mid(Item, 71, 10)))
    End Function

    ''' <summary>
    ''' Works like Get_NumericCodeList, but returns ItemLen characters from position 71, trimmed, as
    ''' text.
    ''' </summary>
    Public Function Get_StringCodeList(Table_Name As String, Item As String, ItemLen As Short) As String
        TableName = Table_Name
        SelectionString = Item
        If frmCodeList.ShowDialog = MsgBoxResult.Ok Then
            Item = frmCodeList.ListBox1.SelectedItem
        End If
        frmCodeList.Dispose()
        Get_StringCodeList = Trim(Mid(Item, 71, ItemLen))
    End Function

    ''' <summary>
    ''' Tries TEMP_PATH &amp; X &amp; N &amp; ".MDB" from N = 1 upward and returns the first name
    ''' not on disk; with X1.MDB and X2.MDB present it returns X3.MDB. Only a name is chosen, no
    ''' file is created, and Get_TempFolder must have set TEMP_PATH first.
    ''' </summary>
    Public Function Get_TempFile(X As String) As String
        Dim N As Short
        Dim Q As Boolean
        N = 1
        Q = False
        While Not Q
            If Dir(TEMP_PATH & X & ToStr(N) & ".MDB") = "" Then
                Q = True
            Else
                N = N + 1
            End If
        End While
        Get_TempFile = TEMP_PATH & X & ToStr(N) & ".MDB"
    End Function

    Public Sub Get_TempFolder()
        TEMP_PATH = My.Computer.FileSystem.SpecialDirectories.Temp
        Add_Separator(TEMP_PATH, "\")
    End Sub

    ''' <summary>
    ''' With the new-row line shown, a RowCount of 1 means there are no data rows. True is returned
    ''' only after the user confirms and a real row has been removed.
    ''' </summary>
    Public Function Grid_Delete(ByRef DataGridView1 As DataGridView, Item As String, Title As String) As Boolean
        Grid_Delete = False
        If DataGridView1.RowCount > 1 Then
            If Not DataGridView1.CurrentRow.IsNewRow Then
                If MessageBox.Show("Please confirm the deletion of this " & Item & " ?", Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
                    Grid_Delete = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Moves to column StartCol of the last row, the new-row line when one is shown, unless the
    ''' cursor is already on it.
    ''' </summary>
    Public Sub Grid_New(ByRef DataGridView1 As DataGridView, StartCol As Short)
        If DataGridView1.RowCount > 1 Then
            If Not DataGridView1.CurrentRow.IsNewRow Then
                DataGridView1.CurrentCell = DataGridView1(StartCol, DataGridView1.RowCount - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps one row down in the same column and stops at the last row; Grid_Previous mirrors this
    ''' at row 0.
    ''' </summary>
    Public Sub Grid_Next(ByRef DataGridView1 As DataGridView)
        If DataGridView1.CurrentCell IsNot Nothing Then
            If DataGridView1.CurrentCell.RowIndex < DataGridView1.RowCount - 1 Then
                DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex + 1)
            End If
        End If
    End Sub

    Public Sub Grid_Previous(ByRef DataGridView1 As DataGridView)
        If DataGridView1.CurrentCell IsNot Nothing Then
            If DataGridView1.CurrentCell.RowIndex > 0 Then
                DataGridView1.CurrentCell = DataGridView1(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex - 1)
            End If
        End If
    End Sub

    Public Sub Grid_SetValue(ByRef DataGridView1 As DataGridView, I As Short)
        If IsDBNull(DataGridView1.CurrentCell.Value) Then
            DataGridView1.CurrentCell.Value = ""
        End If
        DataGridView1.CurrentCell.Value = LSet(DataGridView1.CurrentCell.Value, I)
    End Sub

    ''' <summary>
    ''' Checks for the column by loading every row of the table into a DataTable and looking the
    ''' name up; IndexOf gives -1 when the column is absent. The Finally still closes the connection
    ''' if the query throws, for example when the table doesn't exist.
    ''' </summary>
    Public Function IsColumn_Present(Table1 As String, Field1 As String, DB_FILE As String) As Boolean
        Dim N As Short
        Dim cnMdb As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)
        cnMdb.Open()
        Try
        '
        Dim dt As New DataTable()
        Dim da As New OleDb.OleDbDataAdapter("SELECT * FROM [" & Table1 & "]", cnMdb)
        da.Fill(dt)
        '
        'Get column index of Field
        N = dt.Columns.IndexOf(Field1)
        '
        dt.Dispose()
        Finally
        cnMdb.Close()
        cnMdb.Dispose()
        End Try
        IsColumn_Present = (N >= 0)
    End Function

    Public Function IsTable_Present(Table1 As String, DB_FILE As String) As Boolean
        ' The four restriction slots are catalog, schema, table name and table type; only the name
        ' is fixed, so any table of that name counts.
        Dim restrictions As String() = New String(3) {Nothing, Nothing, Table1, Nothing}
        Dim cnMdb As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB_FILE)
        cnMdb.Open()

        Dim dt As DataTable = cnMdb.GetSchema("Tables", restrictions)
        IsTable_Present = (dt.Rows.Count > 0)
        dt.Dispose()
        cnMdb.Close()
        cnMdb.Dispose()
    End Function

    ''' <summary>
    ''' Compares, trimmed and upper-cased, the SearchLength characters at StartPos of each item and
    ''' selects the first match; with no match it selects the first item.
    ''' </summary>
    Public Sub List_Exact(ByRef CBox As ComboBox, SearchString As String, StartPos As Short, SearchLength As Short)
        Dim I As Integer
        SearchString = UCase(Trim(SearchString))
        For I = 0 To CBox.Items.Count - 1
            If UCase(Trim(Mid(CBox.Items(I), StartPos, SearchLength))) = SearchString Then
                CBox.SelectedIndex = I
                Exit Sub
            End If
        Next
        CBox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Steps one item within the list bounds, then returns focus so keyboard navigation carries on;
    ''' List_Previous mirrors this.
    ''' </summary>
    Public Sub List_Next(ByRef CBox As ComboBox)
        If CBox.SelectedIndex < CBox.Items.Count - 1 Then
            CBox.SelectedIndex = CBox.SelectedIndex + 1
        End If
        CBox.Focus()
    End Sub

    Public Sub List_Previous(ByRef CBox As ComboBox)
        If CBox.SelectedIndex > 0 Then
            CBox.SelectedIndex = CBox.SelectedIndex - 1
        End If
        CBox.Focus()
    End Sub

    ''' <summary>
    ''' With WholeWord, selects the first item that sorts at or after the search text, which suits a
    ''' sorted list; otherwise it selects the first item containing it. Both tests ignore case, and
    ''' with no match N equals Items.Count after the loop, so N - 1 selects the last item.
    ''' </summary>
    Public Sub List_Seek(ByRef CBox As ComboBox, SearchString As String, WholeWord As Boolean, MatchCase As Boolean)
        Dim N As Short
        '
        For N = 0 To CBox.Items.Count - 1
            If WholeWord Then
                If UCase(CBox.Items(N)) >= UCase(SearchString) Then
                    CBox.SelectedIndex = N
                    Exit Sub
                End If
            Else
                If InStr(1, UCase(CBox.Items(N)), UCase(SearchString)) Then
                    CBox.SelectedIndex = N
                    Exit Sub
                End If
            End If
        Next
        CBox.SelectedIndex = N - 1
    End Sub

    ''' <summary>
    ''' Selects the second item when there are two or more items, otherwise the first.
    ''' </summary>
    Public Sub List_Set(ByRef CBox As ComboBox)
        If CBox.Items.Count > 1 Then
            CBox.SelectedIndex = 1
        Else
            CBox.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Each item is the ear number, a space and the official tag, padded to 70 characters, followed
    ''' by the animal number that Get_NumericCodeList reads from position 71. The shared cn must
    ''' already be open. Bull Records rows with Bull Type 2 are left out, and with CheckOmit rows
    ''' whose omit flag is nonzero are skipped.
    ''' </summary>
    Public Sub Load_Animals(TableX As String, ByRef CBox As ComboBox, CheckOmit As Boolean)
        Dim RS As Recordset
        Dim SQL As String
        '
        RS = New Recordset
        SQL = "SELECT * FROM [" & TableX & "]"
        If TableX = "Bull Records" Then
            SQL = SQL & " WHERE [Bull Type] <> 2"
        End If
        SQL = SQL & " ORDER BY [Ear Number] ASC"
        RS.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        Do While Not RS.EOF
            If CheckOmit Then
                If RS.Fields("Omit from Occurrences").Value = 0 Then
                    CBox.Items.Add(LSet(RS.Fields("Ear Number").Value & " " & RS.Fields("Official Tag").Value, 70) & RS.Fields("Animal Number").Value)
                End If
            Else
                CBox.Items.Add(LSet(RS.Fields("Ear Number").Value & " " & RS.Fields("Official Tag").Value, 70) & RS.Fields("Animal Number").Value)
            End If
            RS.MoveNext()
        Loop
        RS.Close()
    End Sub

    ''' <summary>
    ''' Options is inserted as-is between the table name and ORDER BY, so it must be empty or a
    ''' valid WHERE clause. With NoCode, only the padded description is added, so the item has
    ''' nothing after position 70.
    ''' </summary>
    Public Sub Load_Codes(TableX As String, ByRef CBox As ComboBox, Options As String, CheckOmit As Boolean, NoCode As Boolean)
        Dim RS As Recordset
        Dim SQL As String
        Dim X As String
        Dim Y As Boolean
        '
        RS = New Recordset
        SQL = "SELECT * FROM [" & TableX & "] " & Options & " ORDER BY [Code] ASC"
        RS.Open(SQL, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
        Do While Not RS.EOF

            If CheckOmit Then
                Y = (RS.Fields("Omit from Occurrences").Value = 0)
            Else
                Y = True
            End If
            If Y Then
                If NoCode Then
                    X = ""
                Else
                    X = RS.Fields("Code").Value
                End If
                CBox.Items.Add(LSet(RS.Fields("Desc").Value, 70) & X)
            End If
            RS.MoveNext()
        Loop
        RS.Close()
    End Sub

    ''' <summary>
    ''' Right-aligns X in N characters and keeps the rightmost N when X is longer: Lpad("7", 3)
    ''' gives "  7" and Lpad("1234", 3) gives "234".
    ''' </summary>
    Public Function Lpad(X As String, N As Short) As String
        Lpad = Right(Space(N) & X, N)
    End Function

    Public Sub Make_Directory(DirectoryName As String)
        If My.Computer.FileSystem.DirectoryExists(DirectoryName) = False Then
            My.Computer.FileSystem.CreateDirectory(DirectoryName)
        End If
    End Sub

    ''' <summary>
    ''' On equal dates the second argument is returned; Min behaves the same way.
    ''' </summary>
    Public Function Max(Date1 As Date, Date2 As Date) As Date
        If Date1 > Date2 Then
            Max = Date1
        Else
            Max = Date2
        End If
    End Function

    Public Function Min(Date1 As Date, Date2 As Date) As Date
        If Date1 < Date2 Then
            Min = Date1
        Else
            Min = Date2
        End If
    End Function

    Public Sub New_Business()
        Dim F As Short
        Dim PATH As String
        Dim BusNxt As Integer
        '
        'Find gap in BusinessName file if one exists
        F = FreeFile()
        ' This number becomes the new business number when the user confirms. CancelFlag stays
        ' True unless the licence limit allows another business and the user agrees.
        BusNxt = Check_DataFilesNxtBusNo()
        '
        CancelFlag = True
        If busCount < App_MxBusU _
        AndAlso MessageBox.Show("Please confirm that you wish to create a new Business, Ref " & BusNxt & " ?", APP_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            CancelFlag = False
            '
            BusNum = BusNxt
            ' mxBusNo keeps the highest business number in use, which is later written to the
            ' driver file.
            mxBusNo = {BusNum, mxBusNo}.Max()
            busCount = busCount + 1
            BusName = Space(32)
            BusStr = BusNum
            'Create New Folder
            PATH = DATA_PATH & "BUS" & BusStr
            Make_Directory(PATH)
            BUS_FILE = DATA_PATH & "BUS" & BusStr & "\" & PRODUCT & ".MDB"
            Create_BusDb()
            '
            'Store BusName
            FileOpen(F, NAMES_FILE, OpenMode.Random, , , 32)
            ' NAMES_FILE holds 32-byte random-access records indexed by business number, so
            ' business 3 occupies bytes 65-96. The name starts as 32 spaces and is written without
            ' a length prefix.
            FilePut(F, BusName, BusNum, True)
            FileClose(F)
            frmMessage.Dispose()
            'Configure Herd Setup
            cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
            frmParameters.ShowDialog()
            frmParameters.Dispose()
            cn.Close()
            '
            FileOpen(F, DRVR_FILE, OpenMode.Output)
            PrintLine(F, mxBusNo)
            FileClose(F)
            '
        Else
            If busCount >= App_MxBusU Then
                MessageBox.Show("This system is only licensed for " & App_MxBusU & " herds." & vbNewLine & "Contact Solrevo to discuss your options.", _
                    "Unable to add another herd.", MessageBoxButtons.OK)
            End If
        End If
        ' If no business is selected after this, for example when the first one was declined, the
        ' program stops.
        If BusNum = 0 Then
            End
        End If
    End Sub

    Public Sub Run_Conversion()
        ' The shared connection is closed before conversion. Every path ends with End, so the
        ' caller never resumes; after a successful conversion a new instance is started first.
        cn.Close()
        If MessageBox.Show("Your data needs converted to the latest format. Do you wish to continue ?", APP_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = MsgBoxResult.Yes Then
            If frmConversion.ShowDialog = MsgBoxResult.Ok Then
                Process.Start(Application.ExecutablePath)
            End If
            frmConversion.Dispose()
        End If
        End
    End Sub

    Public Sub Run_Upgrade()
        ' Closes the connection, optionally shows the update download form, and then always ends
        ' the program.
        cn.Close()
        If MessageBox.Show("This Program is older than the Data. Do you wish to check for an update ?", APP_NAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = MsgBoxResult.Yes Then
            frmDownloadUpdate.ShowDialog()
            frmDownloadUpdate.Dispose()
        End If
        End
    End Sub

    ''' <summary>
    ''' Reads from an already open sequential file: first the count of codes, then the fields for
    ''' each one. Each code is inserted into a table created by Create_Code, and quotes are doubled
    ''' for SQL. Fixed codes (RecType 1) are numbered from 0, so a list of three gets codes 0, 1 and
    ''' 2; with Options 9, BES Ref No repeats that number.
    ''' </summary>
    Public Sub Set_Code(FileNo As Short, TableX As String, RecType As Short, Options As Short)
        'Recordtype   0 = user defined
        '             1 = fixed codes
        Dim M As Short
        Dim SQL As String
        Dim Q As String
        Dim MaxCode As Short
        Dim TypeCode As Short
        '
        Q = ""
        Call Create_Code(TableX, RecType, Options)
        'Get no of codes to be loaded
        Input(FileNo, MaxCode)
        ' Options 5 to 9 add extra columns, and only Options 5 reads its extra value from the
        ' file. The others insert fixed defaults, so the file layout depends on both RecType and
        ' Options.
        For TypeCode = 1 To MaxCode
            Input(FileNo, Q)
            SQL = "INSERT INTO [" & TableX & "] ([Code],[Desc]"
            If Options = 5 Then
                SQL = SQL & ",[Units]"
            ElseIf Options = 6 Then
                SQL = SQL & ",[Eligible for SPS],[Disposal Reason]"
            ElseIf Options = 7 Then
                SQL = SQL & ",[Vehicle Number]"
            ElseIf Options = 8 Then
                SQL = SQL & ",[Calving Ease],[Calving Score]"
            ElseIf Options = 9 Then
                SQL = SQL & ",[BES Ref No]"
            End If
            If RecType = 0 Then
                SQL = SQL & ",[Omit from Occurrences]"
            End If
            SQL = SQL & ") VALUES ("
            'Add Code Number
            If RecType = 0 Then
                'User Defined Code
                SQL = SQL & "'" & Replace(LSet(Q, 6), "'", "''") & "'"
                ' For user-defined codes the first field read was the code, so a second read
                ' fetches the description.
                Input(FileNo, Q)
            Else
                'Fixed Code
                SQL = SQL & CStr(TypeCode - 1)
            End If
            ' The description is padded or cut to 20 characters before its quotes are doubled.
            SQL = SQL & ",'" & Replace(LSet(Q, 20), "'", "''") & "'"
            If Options = 5 Then
                Input(FileNo, Q)
                SQL = SQL & ",'" & Replace(LSet(Q, 10), "'", "''") & "'"
            ElseIf Options = 6 Then
                SQL = SQL & ",1,'" & LSet("UR", 6) & "'"
            ElseIf Options = 7 Then
                SQL = SQL & ",'" & Space(15) & "'"
            ElseIf Options = 8 Then
                SQL = SQL & ",0,0"
            ElseIf Options = 9 Then
                SQL = SQL & "," & CStr(TypeCode - 1)
            End If
            If RecType = 0 Then
                SQL = SQL & ",0"
            End If
            SQL = SQL & ")"
            NewBusiness.Execute(SQL)
        Next
    End Sub

    ''' <summary>
    ''' Renames a folder under the Windows directory from OldKey to NewKey when it exists;
    ''' RenameDirectory takes only the new name, not a path, and any error is swallowed so startup
    ''' carries on.
    ''' </summary>
    Public Sub Set_CrystalFolder(OldKey As String, NewKey As String)
        Dim ReportsFolder As String
        '
        ReportsFolder = Environment.GetEnvironmentVariable("windir")
        If ReportsFolder <> "" Then
            Add_Separator(ReportsFolder, "\")
            Try
                If My.Computer.FileSystem.DirectoryExists(ReportsFolder & OldKey) Then
                    My.Computer.FileSystem.RenameDirectory(ReportsFolder & OldKey, NewKey)
                End If
            Catch ex As Exception
                'Do Nothing
            End Try
        End If
    End Sub

    Public Sub Set_Defaults()
        ' Saves the value that Get_Defaults reads back at the next start.
        Set_RegistryKey("GridRow Height", CStr(GridRowHeight))
    End Sub

    ''' <summary>
    ''' Maps a numeric setting index to a module flag: index 2 chooses the sort column, and index 5
    ''' is inverted, so a Value of 0 sets ScotEIDFlag to True.
    ''' </summary>
    Public Sub Set_Flags(Item As Short, Value As Short)
        Select Case Item
            Case 0
                ReaderFlag = Value
            Case 1
                PortNumber = Value
            Case 2
                If Value = 0 Then
                    SortFlag = "[Ear Number]"
                Else
                    SortFlag = "[Official Tag]"
                End If
            Case 3
                StockFlag = Value <> 0
            Case 4
                GroupFlag = Value <> 0
            Case 5
                ScotEIDFlag = Value = 0
            Case 6
                PremiumFlag = Value <> 0
            Case 7
                FeedFlag = Value <> 0
            Case 8
                FeatureFlag = Value
            Case 9
                InvoiceFlag = Value
            Case 10
                SaleReturnsFlag = Value <> 0
        End Select
    End Sub

    Public Sub Set_LastColumnWidth(ListView1 As ListView)
        Dim I As Short
        Dim X As Short
        '
        X = ListView1.ClientSize.Width
        For I = 0 To ListView1.Columns.Count - 2
            X = X - ListView1.Columns(I).Width
        Next
        ListView1.Columns(I).Width = X
    End Sub

    Public Function Get_RegistryKey(strKey As String, Optional SubKey As String = "") As String
        Dim Key As Microsoft.Win32.RegistryKey
        '
        Get_RegistryKey = ""
        Dim FullName As String = REG_KEY
        If Trim(SubKey) <> "" Then
            FullName = FullName & "\\" & SubKey
        End If
        ' The key is opened read-only; a missing key or value gives "".
        Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullName, False)
        If Not Key Is Nothing Then
            Get_RegistryKey = CStr(Key.GetValue(strKey, ""))
            Key.Close()
        End If
    End Function

    Public Sub Set_RegistryKey(strKey As String, strValue As String, Optional SubKey As String = "")
        Dim Key As Microsoft.Win32.RegistryKey
        '
        Dim FullName As String = REG_KEY
        If Trim(SubKey) <> "" Then
            FullName = FullName & "\\" & SubKey
        End If
        ' Opens the key for writing and creates it if it is missing; every value is stored as a
        ' string.
        Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(FullName, True)
        If Key Is Nothing Then
            Key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(FullName)
        End If
        Key.SetValue(strKey, strValue)
        Key.Close()
    End Sub

End Module
