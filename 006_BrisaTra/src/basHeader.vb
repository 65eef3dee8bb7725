' Holds the program's shared settings, paths, feature flags and database connections, along with
' helpers that manage files and build or upgrade the business database. Check_FirstTime decides
' from the registry whether setup must run. Check_NewTablesAndFields applies schema additions to
' the open database on cn. Create_BusDb creates a new Jet file at BUS_FILE, opens NewBusiness on
' it, and calls a fixed sequence of Create_ routines, each of which runs its DDL and inserts
' through NewBusiness. The path globals are joined directly to file names, so they must end with a
' backslash before these helpers run.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net.Mail
Imports Microsoft.Win32

Imports BrisaTra.CudtFunctions
Imports BrisaTra.basFunctions
Imports BrisaTra.modBusPassword
Imports BrisaTra.modSetup
Imports BrisaTra.modLibrary
Imports BrisaTra.modImport
Imports BrisaTra.CENTRALBUSMOD

''' <summary>
''' Main Module for the BrisaTra Program
''' </summary>
Partial Module basHeader

    'Flags for KeyProcess Module
    Public Const qt = """" 'Quote
    Public Const sep = "," 'Seperator

    Public ServerConfig As Server_Config

    Public cSyncDBConnection As String

    Public CHK_TRANS As Boolean

    Public SuperUser As Boolean = False

    Public DatDBConnection As String
    Public BusDBConnection As String
    Public Const Cattle_DB As String = "CattleBUS"
    Public Const fwPort As Short = 8585
    Public DAT_DB As String = "CattleDAT"
    Public devSys As Boolean = True

    Public APP_STRING, COPYRIGHT As String
    Public Working_Dir As String 'Working folder for all programs
    Public Prog_Dir As String
    Public Report_Dir As String
    Public Temp_Dir As String

    Public App_Actkey As String
    Public App_SerNo As String
    Public App_ExpDate As String
    Public App_MxBusU As Integer
    Public App_MxUnits As Integer

    Public Const regWorkingDir As String = "WorkingFolder"

    Public DATA_PATH As String
    Public PROG_PATH As String
    Public TEMP_PATH As String
    Public BUS_FILE As String
    Public CODE_FILE As String
    Public DRVR_FILE As String
    Public HELP_FILE As String
    Public LOG_FILE As String
    Public NAMES_FILE As String
    Public REG_KEY As String

    Public APP_NAME As String = "Brisatra"
    Public APP_NO As Short = 1
    Public PRODUCT As String = "Cattle"
    Public PREFIX As String = "CAT"

    ''' <summary>
    ''' The upgrade checks in Check_NewTablesAndFields execute on cn, so it must already be open
    ''' against BUS_FILE when they run. NewBusiness is opened and closed only inside Create_BusDb
    ''' while a fresh database is built.
    ''' </summary>
    Public cn As New ADODB.Connection
    Public NewBusiness As New ADODB.Connection

    Public busCount As Integer
    Public BusNum As Short
    Public BusStr As String
    ''' <summary>
    ''' Starts as 32 spaces. The attribute fixes the width only for Visual Basic file I/O functions,
    ''' so a direct assignment elsewhere is not padded or cut to 32 characters.
    ''' </summary>
    <VBFixedString(32)> Public BusName As String = Space(32)
    Public RepNo As Short
    <VBFixedString(32)> Public RepName As String = Space(32)
    Public mxBusNo As Short
    Public SelectionString As String
    ''' <summary>
    ''' Has 11 elements, indexed 0 through 10.
    ''' </summary>
    Public Include(10) As Boolean
    Public dbServer As String
    Public BUS_DB As String


    ''' <summary>
    ''' Both day and month are 01, so the string converts to 1 January 1901 whatever the culture's
    ''' date order.
    ''' </summary>
    Public datezero As Date = "01/01/1901"

    Public ErrorFlag As Boolean
    Public CancelFlag As Boolean
    Public defColour As Color

    Public DeviceType As Short = 0

    ''' <summary>
    ''' LSet pads or cuts the login name to exactly 12 characters, so "bob" becomes "bob" followed
    ''' by nine spaces.
    ''' </summary>
    Public Uname As String = LSet(System.Environment.UserName, 12)
    Public Uhost As String = System.Environment.MachineName
    Public Upid As Integer = System.Diagnostics.Process.GetCurrentProcess.Id

    Public sqlActive As Boolean = False

    ''' <summary>
    ''' These Int16 flags take True as -1 and False as 0. Tests such as "If MilkFlag" treat any
    ''' non-zero value as on.
    ''' </summary>
    Public MilkFlag As Int16 = True
    Public FeedFlag As Int16 = False                 'True to have Feed Recording Facility
    Public GroupFlag As Int16 = False                'True to have Group Analysis
    Public ReaderFlag As Short
    Public StockFlag As Int16 = False                'True to have Stock Feeding and Performance
    Public InvoiceFlag As Short = False              'True to have Invoice recording
    Public SaleReturnsFlag As Short                  'True to have Sale Returns recording

    Public PremiumFlag As Short                      'True to enter Premium details
    Public PortNumber As Short                       'Ports or Platforms detected
    Public SetupFlag As Short                        'Setup Flag
    Public LiveFlag As String                        'True Date Means Timed out
    Public GridRowHeight As Short                    'Row Height used in all the DataGrids.
    Public FeatureFlag As Short
    Public ScotEIDFlag As Boolean
    Public GroupName As String
    Public SortFlag As String
    'Global Variable setup for programs to access
    Public TableName As String
    ''' <summary>
    ''' Has six elements, indexed 0 through 5.
    ''' </summary>
    Public OPT_FLAG(5) As Short

    ''' <summary>
    ''' Absolute value of a short number
    ''' </summary>
    ''' <param name="X">value to convert</param>
    ''' <returns>positive value of X</returns>
    Public Function Abs(ByVal X As Short) As Short
        ' Zero and positive values come back unchanged, and -5 gives 5.
        If X < 0 Then
            Return -X
        Else
            Return X
        End If
    End Function

    ''' <summary>
    ''' Adds a trailing separator to a path
    ''' </summary>
    ''' <param name="strPathName">path to end with the separator</param>
    ''' <param name="Separator">path separator, defaults to Windows "\"</param>
    ''' <remarks></remarks>
    Public Sub Add_Separator(ByRef strPathName As String, Optional ByVal Separator As String = "\")
        ' Trailing blanks are trimmed only when a separator is appended. "C:\Data  " becomes
        ' "C:\Data\", and an empty string becomes "\". Because the parameter is ByRef, the
        ' caller's variable is changed in place.
        If Right$(RTrim$(strPathName), 1) <> Separator Then strPathName = RTrim$(strPathName) & Separator
    End Sub

    ''' <summary>
    ''' Scans DATA_PATH for business folders named BUS plus a number. It sets mxBusNo to the highest
    ''' number and busCount to how many there are, writes mxBusNo to DRVR_FILE, and returns the
    ''' lowest unused number counting from 1. With BUS001, BUS002 and BUS004 it sets mxBusNo to 4
    ''' and busCount to 3, and returns 3.
    ''' </summary>
    Public Function Check_DataFilesNxtBusNo() As Integer
        Dim BusinessDir, BusNode As String
        Dim idx, BusN, NxtBusn, fileNo As Integer
        Dim BusList As ListBox

        NxtBusn = 1
        BusList = New ListBox
        ' The list is sorted as text. Padding to three digits at the Add below makes text order
        ' match numeric order for numbers up to 999, which the gap search relies on.
        BusList.Sorted = True
        BusinessDir = Dir$(DATA_PATH & "BUS*", FileAttribute.Directory)

        mxBusNo = 0
        Do While BusinessDir <> ""
            ' Dir with the Directory attribute also returns ordinary files that match the pattern,
            ' so GetAttr keeps only real folders.
            If (GetAttr(DATA_PATH & BusinessDir) And vbDirectory) Then
                BusNode = Mid(BusinessDir, 4)
                ' Mid drops the first three characters (the "BUS" prefix), and IsNumeric skips
                ' folders such as a BUS name followed by letters.
                If IsNumeric(BusNode) Then
                    BusN = CInt(BusNode)
                    BusList.Items.Add(Format(BusN, "000"))
                    mxBusNo = Math.Max(mxBusNo, BusN)
                End If
            End If
            ' Dir$ with no argument continues the search started above, so no other Dir call may
            ' run inside this loop.
            BusinessDir = Dir$()
        Loop
        busCount = BusList.Items.Count
        fileNo = FreeFile()
        For idx = 1 To busCount
            ' Items hold strings such as "004", and assigning one to BusN converts it to 4. The
            ' counter advances only while the sorted numbers run on without a gap.
            BusN = BusList.Items.Item(idx - 1)
            If NxtBusn = BusN Then NxtBusn = NxtBusn + 1
        Next
        ' Output mode replaces any existing content of DRVR_FILE with the single highest business
        ' number.
        FileOpen(fileNo, DRVR_FILE, OpenMode.Output)
        PrintLine(fileNo, mxBusNo)
        FileClose(fileNo)
        BusList = Nothing
        Return NxtBusn
    End Function

    ''' <summary>
    ''' checks the directory exists
    ''' </summary>
    ''' <param name="DirectoryName">name of directory to check</param>
    ''' <remarks>creates directory if it doesn't exist</remarks>
    Sub Check_DirectoryExists(ByVal DirectoryName As String)
        If My.Computer.FileSystem.DirectoryExists(DirectoryName) = False Then
            ' CreateDirectory also creates any missing parent folders.
            My.Computer.FileSystem.CreateDirectory(DirectoryName)
        End If
    End Sub

    ''' <summary>
    ''' checks to see if the Download folder is present
    ''' </summary>
    ''' <param name="FolderName">download file name</param>
    ''' <param name="ProgramName"></param>
    ''' <returns>program file details if present, blank if not present</returns>
    ''' <remarks></remarks>
    Function Check_Download(ByVal FolderName As String, ByVal ProgramName As String) As String
        Dim FolderSlash As Short
        Dim Prog_Path As String
        Dim ProgFolderName As String

        Check_Download = ""
        ' Expects PROG_PATH to be non-empty and to end with a backslash. Dropping that last
        ' character lets InStrRev find the parent folder. With PROG_PATH "C:\App\Prog\",
        ' FolderSlash is 7 and the result checked is "C:\App\" & FolderName & "\" & ProgramName &
        ' ".exe".
        Prog_Path = Left$(PROG_PATH, Len(PROG_PATH) - 1)
        FolderSlash = InStrRev(Prog_Path, "\")
        If FolderSlash > 0 Then
            ProgFolderName = Left$(PROG_PATH, FolderSlash) & FolderName & "\" & ProgramName & ".exe"
            ' Returns "" when the executable is absent, and also when no backslash is found.
            If Dir(ProgFolderName) = "" Then ProgFolderName = ""
            Check_Download = ProgFolderName
        End If
    End Function

    Public Sub Check_FirstTime()
        Dim OldSetup As String

        ' Opens the key under HKEY_CURRENT_USER for writing. A missing key is taken as a first run
        ' and triggers setup mode 3.
        Dim RemoteCmdKey As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY, True)
        If RemoteCmdKey Is Nothing Then
            Show_Setup(3)
            ' End stops the whole program at once when CancelFlag is set after setup.
            If CancelFlag = True Then End
        Else
            ' The key is only checked for presence and then closed; the value itself is read
            ' through Get_RegistryKey.
            RemoteCmdKey.Close()
            OldSetup = Get_RegistryKey("Setup Complete", "")
            ' A stored "0" for "Setup Complete" sends the user back into setup mode 4. Any other
            ' value skips setup.
            If OldSetup = "0" Then
                Show_Setup(4)
                If CancelFlag = True Then End
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks to see if Tables and Fields have been added
    ''' and to create them if not found
    ''' </summary>
    Public Sub Check_NewTablesAndFields()
        Dim TableIdx, FieldIdx As Int16
        Dim SQLString As String
        ' Three values, indexed 0 to 2, become the starting rows of the DNA/SNP Test Type table in
        ' step 10.
        Dim AllowValues(2) As String

        AllowValues(0) = "N/A"
        AllowValues(1) = "200"
        AllowValues(2) = "54K"

        For TableIdx = 1 To 11
            Select Case TableIdx
                Case 1
                    'Add Alert Codes Table
                    If Not IsTable_Present("Alert Codes", BUS_FILE) Then
                        SQLString = "CREATE TABLE [Alert Codes] ([Code] INTEGER, [Desc] TEXT (20)"
                        SQLString &= ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
                        cn.Execute(SQLString)
                    End If
                Case 2
                    'Add Anilog Feature
                    If Not IsColumn_Present("Business Parameters", "Anilog Feature", BUS_FILE) Then
                        ' The ALTER must run before the UPDATE. The UPDATE gives existing rows 0
                        ' instead of leaving the new column empty.
                        For FieldIdx = 1 To 2
                            Select Case FieldIdx
                                Case 1
                                    SQLString = "ALTER TABLE [Business Parameters] ADD COLUMN [Anilog Feature] INTEGER"
                                Case Else
                                    SQLString = "UPDATE [Business Parameters] SET [Anilog Feature] = 0"
                            End Select
                            cn.Execute(SQLString)
                        Next
                    End If
                Case 3
                    'Add Import Settings Table
                    If Not IsTable_Present("Import Settings", BUS_FILE) Then Create_ImportSettings(cn)

                Case 4
                    'Add Additions and Deductions
                    If Not IsTable_Present("Additions and Deductions", BUS_FILE) Then
                        SQLString = "CREATE TABLE [Additions and Deductions] ([Code] INTEGER"
                        SQLString &= ",[Desc] TEXT (20), [Deduction] INTEGER"
                        SQLString &= ",[VAT Applies] INTEGER"
                        SQLString &= ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
                        cn.Execute(SQLString)
                    End If
                Case 5
                    'Add Mobile Number to Business Parameters
                    If Not IsColumn_Present("Business Parameters", "Mobile Number", BUS_FILE) Then

                        For FieldIdx = 1 To 3
                            Select Case FieldIdx
                                Case 1
                                    SQLString = "ALTER TABLE [Business Parameters] ADD COLUMN [Mobile Number] TEXT (20)"
                                Case 2
                                    SQLString = "ALTER TABLE [Business Parameters] ADD COLUMN [VAT Reg Number] TEXT (20)"
                                Case Else
                                    ' Existing rows get 20 spaces, matching the TEXT (20) width of
                                    ' both new columns.
                                    SQLString = "UPDATE [Business Parameters] SET [Mobile Number] = '" & Space(20) & "'"
                                    SQLString &= ",[VAT Reg Number] = '" & Space(20) & "'"
                            End Select
                            cn.Execute(SQLString)
                        Next
                    End If
                Case 6
                    'Add Record Purchase and Sales Invoices to Misc Values
                    If Not IsColumn_Present("Misc Values", "Record Purchase and Sales Invoices", BUS_FILE) Then

                        For FieldIdx = 1 To 2
                            Select Case FieldIdx
                                Case 1
                                    SQLString = "ALTER TABLE [Misc Values] ADD COLUMN [Record Purchase and Sales Invoices] INTEGER"
                                Case Else
                                    SQLString = "UPDATE [Misc Values] SET [Record Purchase and Sales Invoices] = 0"
                            End Select
                            cn.Execute(SQLString)
                        Next
                    End If
                Case 7
                    'Add Invoice Additions and Deductions
                    If Not IsTable_Present("Invoice Additions and Deductions", BUS_FILE) Then Create_InvoiceAdditionsAndDeductions(cn)
                Case 8
                    'Add invoice Details Table
                    If Not IsTable_Present("Invoice Details", BUS_FILE) Then Create_InvoiceDetails(cn)
                Case 9
                    'Add use traditional lists in Sales Returns Table
                    If Not IsColumn_Present("Misc Values", "Use Traditional lists in Sales Returns", BUS_FILE) Then

                        For FieldIdx = 1 To 2
                            Select Case FieldIdx
                                Case 1
                                    SQLString = "ALTER TABLE [Misc Values] ADD COLUMN [Use Traditional lists in Sales Returns] INTEGER"
                                Case Else
                                    SQLString = "UPDATE [Misc Values] SET [Use Traditional lists in Sales Returns] = 0"
                            End Select
                            cn.Execute(SQLString)
                        Next
                    End If
                Case 10
                    'Add DNA/SNP Test Type
                    If Not IsTable_Present("DNA/SNP Test Type", BUS_FILE) Then
                        ' Runs from 1 to 4. Pass 1 creates the table, and passes 2 to 4 insert
                        ' codes 0 to 2. For example, pass 2 inserts Code 0 with "N/A" padded to 20
                        ' characters.
                        For AllowValue As Short = 1 To UBound(AllowValues) + 2
                            Select Case AllowValue
                                Case 1
                                    SQLString = "CREATE TABLE [DNA/SNP Test Type] ([Code] INTEGER, [Desc] TEXT (20)"
                                    SQLString &= ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
                                Case Else
                                    SQLString = "INSERT INTO [DNA/SNP Test Type] ([Code],[Desc])"
                                    SQLString &= " VALUES (" & AllowValue - 2 & ",'"
                                    SQLString &= LSet(AllowValues(AllowValue - 2), 20) & "')"
                            End Select
                            cn.Execute(SQLString)
                        Next
                    End If
                Case 11
                    'Add Calving Score
                    If Not IsColumn_Present("Calving Codes", "Calving Score", BUS_FILE) Then

                        For FieldIdx = 1 To 2
                            Select Case FieldIdx
                                Case 1
                                    SQLString = "ALTER TABLE [Calving Codes] ADD COLUMN [Calving Score] INTEGER"
                                Case Else
                                    SQLString = "UPDATE [Calving Codes] SET [Calving Score] = 0"
                            End Select
                            cn.Execute(SQLString)
                        Next
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' checks if samples.dat file exists
    ''' </summary>
    ''' <returns>flag indicating if file present</returns>
    ''' <remarks></remarks>
    Public Function Check_Samples() As String
        Dim SampleFile As String

        ' Dir returns only the file name, "SAMPLES.DAT", when the file exists and "" when it does
        ' not. Callers therefore compare the result with "" rather than using a Boolean.
        SampleFile = Dir(PROG_PATH & "DAT\SAMPLES.DAT")
        Check_Samples = SampleFile
    End Function

    Public Function Check_Save(ByVal Save_Flag As Boolean) As Short
        Dim Result As Short

        ' 7 equals DialogResult.No, so when Save_Flag is False the result reads as if the user had
        ' answered No. Otherwise the result is 6 for Yes, 7 for No or 2 for Cancel.
        Result = 7
        If Save_Flag Then Result = MessageBox.Show("Save Changes ?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        Check_Save = Result
    End Function

    Public Sub CleanUp_Files()
        Dim tempMDB As String

        tempMDB = Dir(TEMP_PATH & "*.MDB")
        If tempMDB <> "" Then
            ' On Error Resume Next stays in force to the end of the routine, so a temporary
            ' database that is locked is left behind silently.
            On Error Resume Next
            Kill(TEMP_PATH & "*.MDB")
        End If
    End Sub

    ''' <summary>
    ''' Copies file from Source to Target location
    ''' </summary>
    ''' <param name="Source">File to copy from</param>
    ''' <param name="Destination">File to copy to</param>
    ''' <param name="FileName">Filename to copy from and to</param>
    ''' <param name="DeleteOriginal">Flag to delete original file if True</param>
    ''' <remarks></remarks>
    Sub Copy_File(ByVal Source As String, ByVal Destination As String, ByVal FileName As String, ByVal DeleteOriginal As Boolean)
        Dim SourceStr As String
        Dim DestStr As String

        ' The destination folder is created first. Source and Destination are joined directly to
        ' FileName, so both must end with a backslash.
        Check_DirectoryExists(Destination)
        SourceStr = Source & FileName
        DestStr = Destination & FileName
        If My.Computer.FileSystem.FileExists(SourceStr) Then
            ' True allows an existing destination file to be overwritten.
            My.Computer.FileSystem.CopyFile(SourceStr, DestStr, True)
        End If
        ' Delete_File is called even when the source was not found and nothing was copied.
        If DeleteOriginal Then  'Delete original file
            Delete_File(SourceStr)
        End If
    End Sub

    ''' <summary>
    ''' creates the Action List Table
    ''' </summary>
    ''' <remarks>Used in Business Processing Module</remarks>
    Public Sub Create_ActionList()
        Update_Status(100)
        Dim sqlCmdStr As String
        ' Zero is passed as ADO's records-affected argument and is not read afterwards; the same
        ' pattern is used in every Create_ routine.
        Dim Zero As Object

        ' Like every Create_ routine here, this runs on NewBusiness, which Create_BusDb opens
        ' before calling it.
        sqlCmdStr = "CREATE TABLE [Action List] ([Animal Number] Long, [Date] DATETIME"
        sqlCmdStr &= ",[Action] INTEGER)"
        NewBusiness.Execute(sqlCmdStr, Zero)
    End Sub

    ''' <summary>
    ''' creates age band table and populates with defaults
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Create_AgeBands()
        Update_Status(200)
        Dim sqlCmdStr, Desc As String
        Dim Zero As Object
        Dim AgeBandIdx As Short
        Dim Limit As Single

        sqlCmdStr = "CREATE TABLE [Age Bands] ([Code] INTEGER"
        sqlCmdStr &= ",[Desc] TEXT (32), [Limit] SINGLE"
        sqlCmdStr &= ",CONSTRAINT [Main Index] PRIMARY KEY ([Code]))"
        NewBusiness.Execute(sqlCmdStr, Zero)
        ' Inserts codes 1 to 9. Limit stays 24 except for code 1, which gets 6, and code 2, which
        ' gets 12. Code 1 is stored as "Under 6 months" padded to 32 characters with a limit of 6.
        For AgeBandIdx = 1 To 9
            Desc = ""
            Limit = 24
            sqlCmdStr = "INSERT INTO [Age Bands] ([Code],[Desc],[Limit])"
            sqlCmdStr = sqlCmdStr & " VALUES (" & AgeBandIdx
            Select Case AgeBandIdx
                Case 1
                    Desc = "Under 6 months"
                    Limit = 6
                Case 2
                    Desc = "6 To 12 months"
                    Limit = 12
                Case 3
                    Desc = "12 To 24 months"
                Case 4
                    Desc = "Over 24 months"
                Case 5
                    Desc = "Unserved over 24 months"
                Case 6
                    Desc = "Served under 24 months"
                Case 7
                    Desc = "Served over 24 months"
                Case 8
                    ' Codes 8 and 9 take dairy names ("In Milk", "Dry") when MilkFlag is non-zero,
                    ' and suckler names ("Suckling", "Weaned") otherwise.
                    If MilkFlag Then
                        Desc = "In Milk"
                    Else
                        Desc = "Suckling"
                    End If
                Case Else
                    If MilkFlag Then
                        Desc = "Dry"
                    Else
                        Desc = "Weaned"
                    End If
            End Select
            ' LSet pads or cuts the description to the column's 32 characters. Limit is always a
            ' whole number, so it prints without a decimal separator.
            sqlCmdStr = sqlCmdStr & ",'" & LSet(Desc, 32) & "'," & Limit & ")"
            NewBusiness.Execute(sqlCmdStr, Zero)
        Next AgeBandIdx
    End Sub

    Public Sub Create_AnilogHistory()
        Update_Status(300)
        Dim sqlCmdStr As String
        Dim Zero As Object
        Dim DataIdx As Short

        'Create Anilog History Table
        sqlCmdStr = "CREATE TABLE [Anilog History] ([Type] TEXT (1), [Date] DATETIME"
        sqlCmdStr &= ",[Electronic Tag] TEXT (20), [Sequence] INTEGER"
        sqlCmdStr &= ",[Sub Type] TEXT (1), [Group] INTEGER"
        For DataIdx = 1 To 4
            ' Str puts a leading space before a positive number, so the columns are named "Data 1"
            ' to "Data 4".
            sqlCmdStr &= ",[Data" & Str(DataIdx) & "] TEXT (25)"
        Next
        sqlCmdStr &= ")"
        NewBusiness.Execute(sqlCmdStr, Zero)
    End Sub

    Public Sub Create_AnilogNewTags()
        Update_Status(400)
        Dim sqlCmdStr As String
        Dim Zero As Object

        'Create Anilog New Tags Table
        sqlCmdStr = "CREATE TABLE [Anilog New Tags] ([Electronic Tag] TEXT (20)"
        sqlCmdStr &= ",[Official Tag] TEXT (20), [Ear Number] TEXT (10)"
        sqlCmdStr &= ",[Date of Birth] DATETIME, [Sex] TEXT (1)"
        sqlCmdStr &= ",[Breed] TEXT (6), [Group] INTEGER"
        sqlCmdStr &= ",[Comment] TEXT (50))"
        NewBusiness.Execute(sqlCmdStr, Zero)
    End Sub

    Public Sub Create_AnilogTagBucket()
        Update_Status(500)
        Dim sqlCmdStr As String
        Dim Zero As Object

        'Create Anilog Tag Bucket Table
        sqlCmdStr = "CREATE TABLE [Anilog Tag Bucket] ([Electronic Tag] TEXT (20)"
        sqlCmdStr &= ",[Official Tag] TEXT (20), [Ear Number] TEXT (10))"
        NewBusiness.Execute(sqlCmdStr, Zero)
    End Sub

    Public Sub Create_APRHistory()
        Update_Status(600)
        Dim sqlCmdStr As String
        Dim Zero As Object

        'Create APR History Table
        sqlCmdStr = "CREATE TABLE [APR History] ([Date] DATETIME"
        sqlCmdStr &= ",[Type] TEXT (1), [Sequence] INTEGER"
        sqlCmdStr &= ",[Occurrence] TEXT (20), [Electronic Tag] TEXT (20)"
        sqlCmdStr &= ",[Group] INTEGER, [Data] TEXT (255)"
        sqlCmdStr &= ",[Omit from Occurrences] INTEGER)"
        NewBusiness.Execute(sqlCmdStr, Zero)
    End Sub

    Public Sub Create_BCMSParameters()
        Update_Status(700)
        Dim sqlCmdStr As String
        Dim Zero As Object
        Dim dirIdx As Short
        Dim BCMSCategory() As String

        BCMSCategory = {"Movement", "Passport", "Premium", "Death"}
        'Create BCMS Parameters Table
        sqlCmdStr = "CREATE TABLE [BCMS Parameters] ([Method Used] INTEGER"
        sqlCmdStr &= ",[BCMS Username] TEXT (15), [BCMS Password] TEXT (15)"
        sqlCmdStr &= ",[SIS Number] TEXT (15)"
        ' Each of the four categories adds a date column and a number column. For example,
        ' "Movement" adds [Last Movement Notified] and [Last Movement Number].
        For dirIdx = 0 To UBound(BCMSCategory)
            sqlCmdStr &= ",[Last " & BCMSCategory(dirIdx) & " Notified] DATETIME"
            sqlCmdStr &= ",[Last " & BCMSCategory(dirIdx) & " Number] INTEGER"
        Next dirIdx
        sqlCmdStr &= ",[Directory for BCMS Files] TEXT (50), [Automatically Send Valid Files] INTEGER)"
        NewBusiness.Execute(sqlCmdStr, Zero)
        'Insert default data
        sqlCmdStr = "INSERT INTO [BCMS Parameters] ([Method Used],[BCMS Username],[BCMS Password]"
        sqlCmdStr &= ",[SIS Number]"
        For dirIdx = 0 To UBound(BCMSCategory)
            sqlCmdStr &= ",[Last " & BCMSCategory(dirIdx) & " Notified],[Last " & BCMSCategory(dirIdx) & " Number]"
        Next dirIdx
        sqlCmdStr &= ",[Directory for BCMS Files],[Automatically Send Valid Files])"
        ' Method Used starts at 0, and the username, password and SIS number start as 15 spaces
        ' each, the width of their columns.
        sqlCmdStr &= " VALUES (0,'" & Space(15) & "','" & Space(15) & "','" & Space(15) & "'"
        For dirIdx = 0 To UBound(BCMSCategory)
            ' Each category starts with today's date, formatted by Format_Date and placed inside
            ' Jet's # date delimiters, and with a count of 0.
            sqlCmdStr &= ",#" & Format_Date(Today) & "#,0"
        Next dirIdx
        ' The mail folder path is padded or cut to 50 characters. Each apostrophe is then doubled
        ' so the SQL literal stays intact. Automatically Send Valid Files starts at 1.
        sqlCmdStr &= ",'" & Replace(LSet(DATA_PATH & "MAIL\", 50), "'", "''") & "',1)"
        NewBusiness.Execute(sqlCmdStr, Zero)
    End Sub

    Public Sub Create_BlankDb()

        ' Sets CODE_FILE before the build, and frmMessage is disposed once the build has finished.
        CODE_FILE = PROG_PATH & "DAT\CATCODE.DAT"
        Create_BusDb()
        frmMessage.Dispose()
    End Sub

    Public Sub Create_BullPerformance()
        Update_Status(800)
        Dim sqlCmdStr As String
        Dim Zero As Object
        Dim ValueIdx As Short

        'Create BullPerformance Table
        sqlCmdStr = "CREATE TABLE [Bull Performance] ([Animal Number] LONG"
        For ValueIdx = 1 To 10
            ' Str's leading space gives the columns the names "Value 1" to "Value 10".
            sqlCmdStr &= ",[Value" & Str(ValueIdx) & "] INTEGER"
        Next
        sqlCmdStr &= ",CONSTRAINT [Main Index] PRIMARY KEY ([Animal Number]))"
        NewBusiness.Execute(sqlCmdStr, Zero)
    End Sub

    ''' <summary>
    ''' Builds a new business database at BUS_FILE. ADOX creates the file, the catalog's own
    ''' connection is closed, and NewBusiness is opened on the file. Every table is then created in
    ''' turn, and NewBusiness is closed at the end.
    ''' </summary>
    Public Sub Create_BusDb()
        Dim cat As ADOX.Catalog = New ADOX.Catalog()

        Show_Status("Creating Database", APP_NAME, 6400, False)
        ' Engine Type=5 selects the Jet 4.0 file format. ADOX cannot create over an existing file,
        ' so BUS_FILE must not exist yet.
        cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE & ";Jet OLEDB:Engine Type=5")
        ' The catalog's connection is closed so that NewBusiness can open the file with its own
        ' connection.
        CType(cat.ActiveConnection, ADODB.Connection).Close()

        NewBusiness.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)

        Create_ActionList()
        Create_AgeBands()
        Create_AnilogHistory()
        Create_AnilogNewTags()
        Create_AnilogTagBucket()
        Create_APRHistory()
        Create_BCMSParameters()
        Create_BullPerformance()
        Create_Calvings()
        Create_Codes()
        Create_DailyMilk()
        Create_EmailParameters()
        Create_FeedAnalysis()
        Create_FeedBudgets()
        Create_FeedParameters()
        Create_FeedPlan()
        Create_FeedPlanDetails()
        Create_FeedPlanGroups()
        Create_FeedPrices()
        Create_Feeds()
        Create_FeedStatistics()
        Create_FeedUsage()
        Create_FertilityStatistics()
        Create_ForageParameters()
        Create_Groups()
        Create_GroupStatistics()
        Create_Headings()
        Create_Health()
        Create_HealthPlan()
        Create_HealthPlanDetails()
        Create_HerdMilkAnalysis()
        Create_IACSParameters()
        ' These three creators take the connection as an argument, so Check_NewTablesAndFields can
        ' reuse them with cn when upgrading an existing database.
        Create_ImportSettings(NewBusiness)
        Create_InvoiceAdditionsAndDeductions(NewBusiness)
        Create_InvoiceDetails(NewBusiness)
        Create_MilkRecordings()
        Create_MiscValues()
        Create_MonthlyAverages()
        Create_MonthlyFigures()
        Create_MonthlyPerformance()
        Create_MonthlyYields()
        Create_Months()
        Create_Movements()
        Create_Notifications()
        Create_OtherStatistics()
        Create_Parameters()
        Create_PDs()
        Create_Peaks()
        Create_Pharmacy()
        Create_PremiumParameters()
        Create_Premiums()
        Create_Quota()
        Create_RecordingParameters()
        Create_Records("Cow Records", 0)
        Create_Records("Calf Records", 1)
        Create_Records("Bull Records", 2)
        Create_Replacements()
        Create_ReTaggings()
        Create_ScotEIDParameters()
        Create_Services()
        Create_SocietyDetails()
        Create_StartupChecks()
        Create_WeeklyFigures()
        Create_WeeklyStatistics()
        Create_Weighings()
        Create_YieldBreakdowns()
        Create_YieldBreakdownSets()
        Create_YieldParameters()
        Create_Yields("Yield in Milk", 12, 0)
        Create_Yields("Yield Dried Off", 12, 0)
        Create_Yields("Yield Culled", 12, 0)
        Create_Yields("Yield Calvings", 1, 0)
        Create_Yields("Yield Dry", 1, 0)
        Create_Yields("Yield Culls", 1, 0)
        Create_Yields("Yield 305", 12, 0)
        Create_Yields("Yield Totals", 12, 0)
        Create_Yields("Yield Values", 30, 0)

        ' Closing NewBusiness ends the build, and the Create_ routines that use it cannot run
        ' again until it is reopened.
        NewBusiness.Close()

        cat.ActiveConnection = Nothing
        cat = Nothing
    End Sub

End Module
