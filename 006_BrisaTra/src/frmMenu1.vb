' Main menu form of the application. Load either prepares a hidden command-line run or does an
' interactive start, which reads setup, configuration, colours and licence details, picks one of
' two product variants, finds the data folder and optional SQL Server settings, and then opens a
' starting business. The open business is reached through the shared ADO connection cn on the Jet
' file BUS_FILE. Handlers that replace or remove that file close cn first, then reopen it or run
' Start or Get_Startup afterwards. Most menu and toolbar handlers show a modal form and dispose
' it, and the import handlers are first gated by checks on existing data and parameters. The
' shared array T holds column headers and print widths: SetMenuHeaders fills it at load, and
' Print_Head and Print_List read it to write a fixed-width text listing of the animal list view.
Partial Public Class frmMenu
    Inherits System.Windows.Forms.Form

    Private Sub frmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dotNetFlag As Boolean = True

        ' Check whether command line arguments have been passed
        Dim cmdArgs As String() = Environment.GetCommandLineArgs()
        ' GetCommandLineArgs puts the program path at index 0, so UBound > 0 means at least one
        ' real argument was passed; two arguments give UBound 2 and a silent run with the form
        ' hidden.
        cmdLine = UBound(cmdArgs) > 0
        If cmdLine Then
            Visible = False

            Hide()                                  ' Hide Menu
        End If

        App_Actkey = ""
        ' T must be filled here, before any list can be printed or searched against it.
        SetMenuHeaders()                            ' Save Menu Headers
        SelectionString = ""

        ' set pointers to SQL Server (main) databases
        Set_SystemKey("SystemDB", "SysDB")
        Set_CrystalFolder("Crystal", "Crystalx")

        ' Command-line runs skip the setup, configuration, licence and data-folder steps below and
        ' call preparefor_cmdline instead.
        If cmdLine Then
            preparefor_cmdline()

        Else
            Get_Setup()
            Get_Config()                            ' Obtain Configuration Settings
            Get_Defaults()
            ' These three values are the starting colour passed to retrieve_DefColour.
            Dim Red As Integer = 185
            Dim Green As Integer = 209
            Dim Blue As Integer = 234
            retrieve_DefColour(Red, Green, Blue)    ' Obtain Default Colours

            ' This form is made visible only when the registry value UseLegacyMenu is "1" or
            ' MilkFlag is set; otherwise it stays hidden and frmMenu2020 is shown near the end of
            ' Load.
            dotNetFlag = Get_RegistryKey("UseLegacyMenu", "") = "1" OrElse MilkFlag
            Me.Visible = dotNetFlag

            Check_FirstTime()                       ' If first Time, create data files

            ' The sample-install item is enabled only when Check_Samples returns a non-empty
            ' string.
            ToolStripMenuItemInstallSampleFiles.Enabled = (Check_Samples() <> "")
            ErrorFlag = True
            CHK_TRANS = False

            ' Each pass rereads the serial number from the registry. A failing serial or expiry
            ' check ends the whole application with End rather than returning to the menu.
            While ErrorFlag
                App_Actkey = Get_RegistryKey("Serial Number", "")

                If Not Check_Serial(App_Actkey) Then End

                If Not Check_Expiry(App_Actkey, App_ExpDate) Then End
            End While

            set_Optflags(App_Actkey)
            ' With MilkFlag off this gives "Brisatra. Cattle Management System".
            APP_STRING = APP_NAME + ". " + StrConv(PRODUCT, vbProperCase) + " Management System"

            Me.Text = APP_STRING
            ToolStripMenuItemAbout.Text = "&About " + APP_NAME
            COPYRIGHT = APP_NAME & " © 1980 - " & Year(Today()) & " Solrevo, a division of Example Group plc"

            ' An empty serial number only produces a warning, and start-up continues.
            If App_Actkey = "" Then Show_Warning()

            Get_DataFolder()        ' Create and/or Save location where data files are stored

            CheckForBrisatraSync()
        End If

        ' Working_Dir follows DATA_PATH, so the .udl check below looks in the data folder.
        Working_Dir = DATA_PATH
        ' SQL Server use needs both the Brisatra.udl file in the data folder and a nonzero
        ' OPT_FLAG(4). If either is missing, sqlActive stays False and the block below is skipped.
        sqlActive = My.Computer.FileSystem.FileExists(Working_Dir + "Brisatra.udl") AndAlso OPT_FLAG(4) <> 0

        If sqlActive Then
            Get_SQLServerSettings()
            DatDBConnection = Set_DBConnection(DAT_DB)
            dbServer = Trim(ServerConfig.DataSource)

            ' Keeps only the machine name from a named-instance data source. For example,
            ' "HOST\SQLEXPRESS" gives dbInst 5 and dbServer "HOST"; a name without a backslash is
            ' left whole.
            Dim dbInst As Integer = InStr(dbServer, "\")
            If dbInst > 0 Then
                dbServer = Strings.Left(dbServer, dbInst - 1)
            End If
        End If

        Get_TempFolder()        ' Create and Start temp folder (where Backups are saved)
        ' Must follow the sqlActive setup above, because Get_Startup checks SQL services only when
        ' sqlActive is True.
        Get_Startup()           ' Get a Business to start with

        If cmdLine Then
            process_cmdline(cmdArgs)
            ' A command-line run closes the form once the arguments are processed, so the menu is
            ' never shown.
            Close()

        Else
            If Not dotNetFlag Then
                frmMenu2020.ShowDialog()
                frmMenu2020.Dispose()
                ' This branch is reached only when MilkFlag is False, so only the registry value
                ' is reread here. This form becomes visible only if UseLegacyMenu is now "1".
                dotNetFlag = Get_RegistryKey("UseLegacyMenu", "") = "1"
                Me.Visible = dotNetFlag
            End If

            ' The tick shows whether this form ended up as the visible menu.
            TSM_UseLegacy.Checked = dotNetFlag
        End If
    End Sub

    ''' <summary>
    ''' Chooses one of two product variants from MilkFlag. It sets PRODUCT, PREFIX and APP_NO, and
    ''' shows only the import menu items and images that suit that variant.
    ''' </summary>
    Private Sub Get_Setup()
        If MilkFlag Then
            PRODUCT = "Dairy"
            PREFIX = "COW"
            APP_NO = 2

            ToolStripMenuItemImportFromHolstein.Visible = True
            ToolStripMenuItemImportFromNMR.Visible = True
            Me.Icon = frmDAIRYImport.Icon

        Else
            PRODUCT = "Cattle"
            PREFIX = "CAT"
            APP_NO = 1

            PictureBox1.Image = PictureBox2.Image
            ToolStripMenuItemImportFromDAIRYdata.Visible = True
        End If

        ' Gives "Dairydata" or "Brisatra". APP_STRING then reads e.g. "Dairydata. Dairy
        ' Management System".
        APP_NAME = If(MilkFlag, PRODUCT + "data", "Brisatra")

    End Sub

    ''' <summary>
    ''' Called at load and again after a business is deleted or the data folder changes, so the
    ''' choice of business is made afresh each time. Its branches rely on mxBusNo and busCount as
    ''' left by Check_DataFilesNxtBusNo.
    ''' </summary>
    Private Sub Get_Startup()
        ' Get the Business to be loaded, from either a new business or one selected as Default
        Check_DataFilesNxtBusNo()

        If sqlActive Then
            ' SQL service checks run only when SQL is active and at least one business exists.
            If mxBusNo > 0 Then
                CheckServicesRunning()

                checkSQL()
            End If
        End If

        ' In a command-line run no business is chosen, started or displayed here.
        If Not cmdLine Then
            If busCount > 1 Then
                ' With more than one business the user must pick one, and Cancel ends the
                ' application.
                If frmSelectBusiness.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then End

                frmSelectBusiness.Dispose()

            Else
                ' With at most one business, an mxBusNo of 0 means a new business is created;
                ' otherwise that business number is used directly.
                If mxBusNo = 0 Then
                    New_Business()

                Else
                    BusNum = mxBusNo
                End If
            End If

            Start()                             ' Start with your default business/create a new one

            DisplayTreeView()                   ' TreeView Initialise
        End If
    End Sub

    Private Function IsImport_OK() As Boolean
        ' Make sure a Business only gets DAIRYdata, BCMS or NMR imported once!

        ' Check that there are no Animals in existence
        Dim rst As New ADODB.Recordset

        ' The result starts True, so an empty Movements table allows the import. Only the
        ' first-row EOF test is needed, so a forward-only cursor is enough.
        IsImport_OK = True

        rst.Open("SELECT * FROM [Movements]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rst.EOF Then
            MessageBox.Show("This Business already contains some Animals so an Import cannot be done. Please create a new one and try again.", "Import from BCMS", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            IsImport_OK = False
        End If

        rst.Close()
    End Function

    Private Function IsReaderUpload_OK() As Boolean
        ' Make sure no attempt is made to upload Tag Reader details before in the Sales/Slaughter Module
        Dim i As Short
        Dim CH As Boolean = True

        Dim rst As New ADODB.Recordset
        Dim DBTable(1) As String

        DBTable(0) = "History" : DBTable(1) = "New Tags"

        ' Stops at the first table that has rows. If "Anilog History" is empty and "Anilog New
        ' Tags" has rows, CH is True after i = 0 and False after i = 1, and the loop ends with i
        ' at 2.
        While i < 2 And CH
            rst.Open("SELECT * FROM [Anilog " & DBTable(i) & "]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
            CH = rst.EOF
            rst.Close()

            i += 1
        End While

        IsReaderUpload_OK = CH

        ' On OK both tables are emptied and True is returned. On Cancel nothing is deleted and
        ' False is returned.
        If Not CH Then      '  If History or New Animals present, compels User to Delete them 
            IsReaderUpload_OK = (MessageBox.Show("There are Histories or New Tags from a previous upload present." &
                                 vbCrLf & vbCrLf & "Press OK to Delete them and Continue, or Cancel to Abandon.", "Upload from Reader", MessageBoxButtons.OKCancel,
                                 MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK)

            If IsReaderUpload_OK Then
                For i = 0 To UBound(DBTable)            ' Delete previous files
                    cn.Execute("DELETE * FROM [Anilog " & DBTable(i) & "]")
                Next
            End If
        End If
    End Function

    Private Function IsSet_BESParameters(Title As String) As Boolean
        ' Check whether BES Parameters are set
        Dim rst As New ADODB.Recordset

        rst.Open("SELECT * FROM [ScotEID Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        ' The Username & Password fields must be filled for this to work!!!
        IsSet_BESParameters = Trim(rst.Fields("ScotEID Username").Value) <> "" And Trim(rst.Fields("ScotEID Password").Value) <> ""

        rst.Close()

        ' When the details are not set, the parameters form is opened, but the function still
        ' returns False. The caller's action is therefore skipped and must be started again.
        If Not IsSet_BESParameters Then       '  If not set, requires User's attention 
            MessageBox.Show("Please check the Web Services details in the Parameters.", Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            frmScotEIDParameters.ShowDialog()
            frmScotEIDParameters.Dispose()
        End If
    End Function

    Private Function IsSet_BCMSParameters(Title As String) As Boolean
        ' Check whether BCMS Parameters are set
        Dim Meth_Used = ""
        Dim rst As New ADODB.Recordset

        rst.Open("SELECT * FROM [Business Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        ' The first stage requires a non-blank holding number that passes IsInvalidHolding. Only
        ' then are the method-specific fields checked.
        IsSet_BCMSParameters = Not IsInvalidHolding(rst.Fields("Holding Number").Value, 1, 99) And Trim(rst.Fields("Holding Number").Value) <> ""

        rst.Close()

        If Not IsSet_BCMSParameters Then       '  If not set, requires User's attention
            MessageBox.Show("Please check the Holding Number in the Business Parameters.", Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ' A bad holding number returns False without looking at the method-specific
            ' parameters.
            frmParameters.ShowDialog()
            frmParameters.Dispose()

        Else
            rst.Open("SELECT * FROM [BCMS Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

            ' Method 0 needs a username and password, 1 needs the SIS number and 2 needs nothing.
            ' Any other value keeps the True from the holding check. Meth_Used names the method in
            ' the warning below.
            Select Case rst.Fields("Method Used").Value
                Case 0      ' The Username & Password fields must be filled for this to work!!!
                    IsSet_BCMSParameters = Trim(rst.Fields("BCMS Username").Value) <> "" And Trim(rst.Fields("BCMS Password").Value) <> ""
                    Meth_Used = "Web Services"

                Case 1      ' The SIS Number field must be filled for this to work!!!
                    IsSet_BCMSParameters = Trim(rst.Fields("SIS Number").Value) <> ""
                    Meth_Used = "SIS"

                Case 2      ' No fields required 
                    IsSet_BCMSParameters = True
            End Select

            rst.Close()

            If Not IsSet_BCMSParameters Then       '  If not set, requires User's attention 
                MessageBox.Show("Please check the " & Meth_Used & " details in the Parameters.", Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                frmBCMSParameters.ShowDialog()
                frmBCMSParameters.Dispose()
            End If
        End If
    End Function

    Private Function IsValid_MobileDownload() As Boolean
        ' If an Upload from PPC is pending, return false
        IsValid_MobileDownload = True

        ' A leftover file in the Mobile\Uploads folder marks a failed upload. Its presence always
        ' makes the function return False, whether or not the user retries.
        If My.Computer.FileSystem.FileExists(DATA_PATH & "Mobile\Uploads\" & MobileDB) Then
            If MessageBox.Show("The last Upload from the Pocket PC was not Successful." &
                               vbCrLf & vbCrLf & "Press OK to Retry this, or Cancel to Abandon.", "Download to Pocket PC", MessageBoxButtons.OKCancel,
                               MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
                ' SetupFlag is 1 only while the upload form is open, and is set back to 0
                ' afterwards.
                SetupFlag = 1

                frmMobileUpload.ShowDialog()
                frmMobileUpload.Dispose()

                SetupFlag = 0
            End If

            IsValid_MobileDownload = False
        End If
    End Function

    ''' <summary>
    ''' For each list column, the matching T row (searched among rows 0 to 11) supplies a width, and
    ''' the header text is padded or cut to that width by LSet, with a leading space. Columns with
    ''' width 0 or no match in T are left out; for example, "Sex" with width 3 adds " Sex".
    ''' </summary>
    Sub Print_Head(FileNo As Short)
        'This gets Column 1 Data to the File
        Dim A, B As Short
        Dim CH As Boolean
        Dim S_Line As String = ""

        For A = 0 To ClassListView1.Columns.Count - 1   ' Process each Column Header
            B = 0
            CH = False

            While B < 12 And Not CH
                If T(B, 1) = ClassListView1.Columns(A).Text Then
                    CH = True
                Else
                    B += 1
                End If
            End While

            If CH Then
                If T(B, 2) <> 0 Then
                    S_Line = S_Line & " " & LSet(T(B, 1), CInt(T(B, 2)))    ' Append Header
                End If
            End If
        Next

        PrintLine(FileNo, S_Line)
    End Sub

    Private Sub Print_List()
        'This bit to be in a procedure to make it easier to change later
        Dim A, B, C As Short
        Dim CH As Boolean
        Dim H_Line As String = ""
        Dim S_Line As String
        Dim Foutput As String

        Dim ThisFile As Short = FreeFile()

        ' Only a list whose first header equals T(1,1) is printed. Any other list falls through
        ' the Select Case and nothing happens.
        Select Case ClassListView1.Columns(0).Text          ' A few exceptions..
            Case T(1, 1)                                    ' On Animal lists need to print Head once only
                Foutput = TEMP_PATH & "Animals.txt"
                FileOpen(ThisFile, Foutput, OpenMode.Output)
                For A = 0 To ClassListView1.Items.Count - 1
                    H_Line = ""

                    For B = 0 To ClassListView1.Columns.Count - 1   ' Process each Column Header
                        C = 0
                        CH = False

                        While C < 12 And Not CH     ' Find Column Header in Variable array
                            If T(C, 1) = ClassListView1.Columns(B).Text Then
                                CH = True

                            Else
                                C += 1
                            End If
                        End While

                        If CH Then
                            ' Breed comes from the six characters of the item's Tag that start at
                            ' position 24, not from the displayed sub-item.
                            If T(C, 1) = "Breed" Then
                                S_Line = Mid(ClassListView1.Items(A).Tag, 24, 6)

                            Else
                                S_Line = ClassListView1.Items(A).SubItems(B).Text
                            End If

                            If T(C, 2) <> 0 Then
                                H_Line = H_Line & " " & LSet(S_Line, CInt(T(C, 2))) ' Append Header
                            End If
                        End If
                    Next

                    ' The header is written just before the first data row, so an empty list
                    ' produces a file with no header line.
                    If A = 0 Then
                        Print_Head(ThisFile)
                    End If

                    PrintLine(ThisFile, H_Line)
                Next

                FileClose(ThisFile)
                H_Line = ""

                ' TableName gives the noun of the report title. A LiveFlag of "L" appends " in
                ' Herd", and any other flag adds the prefix "Ex Herd ", giving for example "Ex
                ' Herd Calves".
                Select Case TableName
                    Case "Cow Records"
                        H_Line = "Cows"

                    Case "Calf Records"
                        H_Line = "Calves"

                    Case "Bull Records"
                        H_Line = "Bulls"
                End Select

                If LiveFlag = "L" Then
                    H_Line &= " in Herd"
                Else
                    H_Line = "Ex Herd " & H_Line
                End If

                Print_File("Animals", Foutput, " " & H_Line, 0)     ' 0 = portrait
                ' On Error Resume Next stops a failure to delete the temporary file from raising
                ' an error after printing.
                On Error Resume Next
                Kill(Foutput)
        End Select
    End Sub

    ''' <summary>
    ''' T(n,1) is the header text and T(n,2) the printed width, where 0 leaves the column out of the
    ''' print (Name, Colour). Row 0 is not set here, so header searches can only match rows 1 to 11.
    ''' </summary>
    Private Sub SetMenuHeaders()    ' Headers for Files that can be printed
        T(1, 1) = "Ear Number" : T(1, 2) = "10"
        T(2, 1) = "Born" : T(2, 2) = "10"
        T(3, 1) = "Sex" : T(3, 2) = "3"
        T(4, 1) = "Type" : T(4, 2) = "11"
        T(5, 1) = "Official Tag" : T(5, 2) = "20"
        T(6, 1) = "Status" : T(6, 2) = "15"
        T(7, 1) = "Name" : T(7, 2) = 0
        T(8, 1) = "Breed" : T(8, 2) = 5
        T(9, 1) = "Colour" : T(9, 2) = 0
        T(10, 1) = "Location" : T(10, 2) = 20
        T(11, 1) = "Group" : T(11, 2) = 20
    End Sub

    Private Sub Set_TableName()
        ' Takes the first four characters of the first column header and trims them. A header
        ' starting "Cow " gives "Cow Records" and one starting "Calf" gives "Calf Records",
        ' matching the cases tested in Print_List and the refresh handler.
        TableName = Trim(Strings.Left(ClassListView1.Columns(0).Text, 4)) & " Records"
    End Sub

    Private Sub ShowBackUpRestore(frm As Form)
        ' Show Backup/Restore forms to do the business
        cn.Close()

        frm.ShowDialog()
        frm.Dispose()

        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
    End Sub

    Private Sub ToolStripButtonFind_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFind.Click
        ' This will allow the user to search for records that match a specific number
        ' they will be presented with a list containing all databases for the selected 
        ' farm which contain that number

        SelectionString = Trim(Get_Input("Find Animal", "Please enter all or part of the Official Tag", "Official Tag:", 20, ""))
        ' The input is trimmed and limited to 20 characters, and blank input shows nothing.
        ' SelectionString is reset to empty after the search view is built, the same value Load
        ' gives it.
        If SelectionString <> "" Then
            ViewListView("Search Results")
            SelectionString = ""
        End If
    End Sub

    Private Sub ToolStripButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrint.Click
        Print_List()
    End Sub

    Private Sub ToolStripButtonRefresh_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRefresh.Click
        ' Refresh the display of the current list
        Dim Title = ""

        ' For the animal node, the title is rebuilt from TableName and LiveFlag, as in Print_List.
        ' Any other non-blank node reloads the list by its own text.
        If TreeView1.SelectedNode.Text = "Animal Records" Then
            '  Refresh depends on which artefact is listed 
            Select Case TableName
                Case "Cow Records"
                    Title = "Cows"

                Case "Calf Records"
                    Title = "Calves"

                Case "Bull Records"
                    Title = "Bulls"
            End Select

            If LiveFlag = "L" Then
                Title = Title & " in Herd"
            Else
                Title = "Ex Herd" & Title
            End If

            ViewListView(Title)

        ElseIf TreeView1.SelectedNode.Text <> "" Then
            ViewListView(TreeView1.SelectedNode.Text)
        End If
    End Sub

    Private Sub ToolStripMenuItemAbout_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemAbout.Click
        ' Display the 'About' form
        frmAbout.ShowDialog()
        frmAbout.Dispose()
    End Sub

    Private Sub ToolStripMenuItemBackupData_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemBackupData.Click, ToolStripButtonBackupData.Click
        ShowBackUpRestore(frmBackup)
    End Sub

    Private Sub ToolStripMenuItemChangeBusiness_Click(sender As Object, e As EventArgs) Handles ToolStripButtonChangeBusiness.Click, ToolStripMenuItemChangeBusiness.Click
        '   Allow the User to change the business
        If frmSelectBusiness.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Only on OK is the current connection closed and Start run for the chosen business.
            ' The dialog is disposed either way.
            cn.Close()
            Start()

            ' Refresh TreeView
            DisplayTreeView()

            ' Brings the second list view and the picture box back in front once the tree is
            ' rebuilt.
            ClassListView2.BringToFront()
            PictureBox1.BringToFront()
        End If

        frmSelectBusiness.Dispose()
    End Sub

    Private Sub ToolStripMenuItemCompactDatabase_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemCompactDatabase.Click
        ' Compact the database when called, Used from the Tools Menu
        Dim jro As New JRO.JetEngine

        ' Closing cn releases the database file so that JRO can compact it and FileCopy can
        ' overwrite it.
        cn.Close()
        Dim cpt As String = TEMP_PATH & "XX.MDB"
        ' Any old XX.MDB is deleted first, because JRO's CompactDatabase will not write to an
        ' existing destination file.
        If Dir(cpt) <> "" Then Kill(cpt)

        jro.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & cpt)
        ' The compacted copy replaces BUS_FILE, then the temporary copy is removed and the
        ' connection is reopened on the compacted file.
        FileCopy(cpt, BUS_FILE)
        Kill(cpt)

        cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
        MessageBox.Show("The database was successfully compacted.", "Compact Database", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ToolStripMenuItemContactDetails_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemContactDetails.Click
        Show_Help(Me, 12000)        ' To get Contact Details
    End Sub

    Private Sub ToolStripMenuItemContents_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemContents.Click
        ' Show a list of all HELP topics
        Help.ShowHelp(Me, HELP_FILE, HelpNavigator.TableOfContents)
    End Sub

    Private Sub ToolStripMenuItemCopyData_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemCopyData.Click
        frmCopyData.ShowDialog()
        frmCopyData.Dispose()
    End Sub

    Private Sub ToolStripMenuItemDeleteBusiness_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemDeleteBusiness.Click, ToolStripButtonDeleteBusiness.Click
        ' Delete selected business by first closing connection and, once confirmed,
        ' deleting the whole directory; otherwise reconnect
        cn.Close()

        ' The connection is already closed before the question, so the business directory can be
        ' deleted. "No" is the default button.
        If MessageBox.Show("Please confirm that you wish to delete '" & Trim(BusName) & "' ?", "Delete a Business", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            Delete_Directory(DATA_PATH & "BUS" & BusStr)        '   Delete directory and its content
            MessageBox.Show("'" & Trim(BusName) & "' was successfully deleted.", "Delete Business", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' After deletion, Get_Startup picks or creates another business, as at start-up.
            Get_Startup()

        Else
            ' Declining reopens the same business file.
            cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
        End If
    End Sub

    Private Sub ToolStripMenuItemDownloadLatestUpdate_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemDownloadLatestUpdate.Click
        frmDownloadUpdate.ShowDialog()
        frmDownloadUpdate.Dispose()
    End Sub

    Private Sub ToolStripMenuItemExit_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemExit.Click
        Close()
    End Sub

    Private Sub ToolStripMenuItemExportToAnidata_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemExportToAnidata.Click
        '   EXPORT DATA
        frmAnidataExport.ShowDialog()
        frmAnidataExport.Dispose()
    End Sub

    Private Sub ToolStripMenuItemFolderForDataFiles_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemFolderForDataFiles.Click
        Show_Setup(1)
        ' CancelFlag is read after Show_Setup. On acceptance the connection is closed and
        ' Get_Startup runs again, so the business list follows the new data folder.
        If Not CancelFlag Then
            '  Set up several variables derived from Data directory  
            cn.Close()

            Get_Startup()
        End If
    End Sub

    Private Sub ToolStripMenuItemImportFromBCMS_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemImportFromBCMS.Click
        ' Imports only into a business with no Movements rows and valid parameters, checked in
        ' that order. The parameters form is therefore never offered for a business that already
        ' has animals.
        If IsImport_OK() Then
            If IsSet_BCMSParameters("Import from BCMS") Then

                frmBCMSImport.ShowDialog()
                frmBCMSImport.Dispose()
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItemImportFromDAIRYdata_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemImportFromDAIRYdata.Click
        If IsImport_OK() Then
            frmDAIRYImport.ShowDialog()
            frmDAIRYImport.Dispose()
        End If
    End Sub

    Private Sub ToolStripMenuItemImportFromDovecote_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemImportFromDovecote.Click
        ' Unlike the other import handlers, this one does not check for existing animals.
        frmDovecoteImport.ShowDialog()
        frmDovecoteImport.Dispose()
    End Sub

    Private Sub ToolStripMenuItemImportFromHolstein_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemImportFromHolstein.Click
        If IsImport_OK() Then
            frmHolsteinImport.ShowDialog()
            frmHolsteinImport.Dispose()
        End If
    End Sub

    Private Sub ToolStripMenuItemImportFromNMR_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemImportFromNMR.Click
        If IsImport_OK() Then
            frmNMRImport.ShowDialog()
            frmNMRImport.Dispose()
        End If
    End Sub

    Private Sub ToolStripMenuItemInstallSampleFiles_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemInstallSampleFiles.Click
        Show_Setup(2)
    End Sub

    Private Sub ToolStripMenuItemNewBusiness_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNewBusiness.Click, ToolStripMenuItemNewBusiness.Click
        ' New_Business runs with the connection closed. If CancelFlag is set, the previous
        ' business file is reopened; otherwise the new business is started and the tree refreshed,
        ' as when changing business.
        cn.Close()
        New_Business()

        If Not CancelFlag Then
            Start()
            DisplayTreeView()

            ClassListView2.BringToFront()
            PictureBox1.BringToFront()
        Else
            cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & BUS_FILE)
        End If
    End Sub

    Private Sub ToolStripMenuItemRegister_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemRegister.Click
        ' The register, data-folder and sample-file items all call Show_Setup and differ only in
        ' the argument passed: 0, 1 and 2 respectively.
        Show_Setup(0)
    End Sub

    Private Sub ToolStripMenuItemRestoreData_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemRestoreData.Click
        ShowBackUpRestore(frmRestore)
    End Sub

End Class
