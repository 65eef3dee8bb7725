Imports BrisaTra
Imports Microsoft.Win32

''' <summary>
''' The program started in a process of its own, as it is started: with no argument (any argument makes it run its
''' command-line job instead), its own HOME (the registry), and the main window shown so its Load runs the start.
''' BRISATRA_SCENARIO names what to do, BRISATRA_DATA the data folder, BRISATRA_LOG the file where it writes what it
''' saw, one "name=value" a line.
''' </summary>
Partial Module Child
    ''' <summary>
    ''' Read once. Every scenario hands it to SetUpBefore, and the first run types it into frmSetup
    ''' as the data folder.
    ''' </summary>
    Private ReadOnly DataDir As String = Environment.GetEnvironmentVariable("BRISATRA_DATA")
    ''' <summary>
    ''' Filled by all scenarios and flushed only by Write. The scenarios that end the process early,
    ''' convert and expired, call Write themselves, because Main never reaches its last line there.
    ''' </summary>
    Private ReadOnly Log As New List(Of String)

    Sub Main()
        ' The relative "BrisaTra.exe" in the command line case, and any other relative path,
        ' resolves against the test binaries' folder.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' A single answer object is reused by most scenarios. It clicks OK on frmWarning, which
        ' the start shows first.
        Dim warning As New Answer("frmWarning", Sub(f As frmWarning) f.ButtonOK.PerformClick())
        Dim scenario = Environment.GetEnvironmentVariable("BRISATRA_SCENARIO")
        ' Any scenario that starts with "run " falls into the one "run" case, which reads the
        ' names after it. For example, "run a,b" runs a and then b.
        Select Case If(scenario Like "run *", "run", scenario)
            Case "first run"
                ' No SetUpBefore here, so the program starts unset. The answers must come in the
                ' order the windows appear: setup with the data folder, the warning, Yes to a
                ' message box, then the parameters with the business name.
                Started(StartMenu(New Answer("frmSetup", Sub(f As frmSetup)
                                                             f.TextBoxFolder.Text = DataDir
                                                             f.ButtonOK.PerformClick()
                                                         End Sub),
                                  warning,
                                  New Answer("MessageBoxForm", "Yes"),
                                  New Answer("frmParameters", Sub(f As frmParameters)
                                                                  f.TextBoxBusinessName.Text = "Home Farm"
                                                                  f.ButtonSave.PerformClick()
                                                              End Sub)))
                ' These four values read back what the first run stored under RegKey in the
                ' current user's registry.
                For Each name In {"Folder for Data Files", "Setup Complete", "ID", "Serial Number"}
                    Log.Add(name & "=" & CStr(Registry.CurrentUser.OpenSubKey(RegKey).GetValue(name)))
                Next
                ' A leaf lists the animals in the main view.
                Dim root = Menu().TreeView1.Nodes(0)
                Log.Add("folders=" & String.Join(",", root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
                ' Setting SelectedNode drives the main list as a user's click does. The first
                ' three column headers logged next show what the list now holds.
                Menu().TreeView1.SelectedNode = root.Nodes("Animal Records").Nodes("Cows in Herd")
                Log.Add("list=" & String.Join(",", Menu().ClassListView1.Columns.Cast(Of ColumnHeader).Take(3).Select(Function(c) c.Text)))
            Case "choice"
                SetUpBefore(DataDir)
                Started(StartMenu(warning, New Answer("frmSelectBusiness", Sub(f As frmSelectBusiness)
                                                                               ' Each grid row is logged as its first two cells
                                                                               ' trimmed, before any choice is made.
                                                                               Log.Add("listed=" & String.Join(",", f.DGV_Herds.Rows.Cast(Of DataGridViewRow).Select(Function(r) Trim(CStr(r.Cells(0).Value)) & " " & Trim(CStr(r.Cells(1).Value)))))
                                                                               ' Position 1 picks the grid's second row. The BusNum
                                                                               ' logged after the start shows which business that
                                                                               ' opened.
                                                                               f.BS_Herds.Position = 1
                                                                               f.ButtonOK.PerformClick()
                                                                           End Sub)))
                Log.Add("business=" & BusNum)
            Case "password"
                SetUpBefore(DataDir)
                ' The wrong password is refused with a message box answered OK, and the second
                ' prompt takes the right one. If a window comes in an order the queue doesn't
                ' expect, Answers closes it and notes "unexpected".
                Started(StartMenu(warning,
                                  New Answer("frmInput", Sub(f As frmInput)
                                                             f.TextBoxInput.Text = "wrong"
                                                             f.ButtonOK.PerformClick()
                                                         End Sub),
                                  New Answer("MessageBoxForm", "OK"),
                                  New Answer("frmInput", Sub(f As frmInput)
                                                             f.TextBoxInput.Text = "secret"
                                                             f.ButtonOK.PerformClick()
                                                         End Sub)))
            Case "start"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
            Case "about"
                SetUpBefore(DataDir)
                ' Started is not called here, so the start's seen lines are dropped and only the
                ' About label is logged.
                StartMenu(warning)
                ' The About window must be answered while PerformClick runs. The Answers timer
                ' ticks from the message loop that keeps running while the window is open, and
                ' Using stops it afterwards.
                Using New Answers({New Answer("frmAbout", Sub(f As frmAbout)
                                                              Log.Add("about=" & f.Label5.Text)
                                                              f.Close()
                                                          End Sub)})
                    Menu().ToolStripMenuItemAbout.PerformClick()
                End Using
            Case "parameters"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                ' Business Parameters opened twice from the tree: a number typed, then closed without saving;
                ' then a number and two official tags typed, and saved.
                Dim node = Menu().TreeView1.Nodes(0).Nodes("Maintenance Routines").Nodes("Business Parameters")
                ' The answers are built before any node is selected, so their timer is already
                ' ticking when the tree opens frmParameters.
                Dim params As New Answers({New Answer("frmParameters", Sub(f As frmParameters)
                                                                           ' Typed moves focus on afterwards, so the box's
                                                                           ' validation and formatting run and the logged text
                                                                           ' is what the window kept. Exiting unsaved then
                                                                           ' raises a message box that is answered No.
                                                                           Typed(f.TextBoxCowValue, "1234.4")
                                                                           Log.Add("typed=" & f.TextBoxCowValue.Text)
                                                                           f.ButtonExit.PerformClick()
                                                                       End Sub),
                                           New Answer("MessageBoxForm", "No"),
                                           New Answer("frmParameters", Sub(f As frmParameters)
                                                                           Log.Add("reopened=" & f.TextBoxCowValue.Text)
                                                                           f.CheckBoxGenerateOfficialTags.CheckState = CheckState.Checked
                                                                           Typed(f.TextBoxMaleCalfWeight, "42.6")
                                                                           Typed(f.TextBoxOfficialTag1, "UK123456100001")
                                                                           Typed(f.TextBoxOfficialTag2, "UK123456200001")
                                                                           ' The error texts are read after both tags were
                                                                           ' typed and left, since leaving a box is what sets
                                                                           ' its error.
                                                                           Log.Add("errors=" & f.ErrorProvider1.GetError(f.TextBoxOfficialTag1) & "|" & f.ErrorProvider1.GetError(f.TextBoxOfficialTag2))
                                                                           f.ButtonSave.PerformClick()
                                                                       End Sub)})
                Menu().TreeView1.SelectedNode = node
                Menu().TreeView1.SelectedNode = node.Parent
                ' Selecting the same node again would change nothing. Going to the parent first
                ' makes the second selection open the window again.
                Menu().TreeView1.SelectedNode = node
                ' Disposing stops the timer before Seen is read, so no later window is added to
                ' what gets logged.
                params.Dispose()
                Log.AddRange(params.Seen.Select(Function(s) "seen=" & s))
            Case "find"
                SetUpBefore(DataDir)
                StartMenu(warning)
                ' The Find prompt is placed over the active window, so a window manager must be
                ' running while it opens.
                Using WindowManager()
                    Answered(Sub() Menu().ToolStripButtonFind.PerformClick(),
                             New Answer("frmInput", Sub(f As frmInput)
                                                        f.TextBoxInput.Text = "UK"
                                                        f.ButtonOK.PerformClick()
                                                    End Sub))
                End Using
                ' Each found item is logged as its text and its third column.
                Log.AddRange(Menu().ClassListView1.Items.Cast(Of ListViewItem).Select(Function(i) "found=" & Trim(i.Text) & "|" & Trim(i.SubItems(2).Text)))
            Case "purchases typed", "purchases imported", "purchases refused"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                ' Buy gets the scenario name and picks the typed, imported or refused path from
                ' it.
                Log.AddRange(Buy(Environment.GetEnvironmentVariable("BRISATRA_SCENARIO"), DataDir).Select(Function(s) "seen=" & s))
            Case "calving", "calving refused", "transfer"
                SetUpBefore(DataDir)
                ' Occurrences.Run does its own start and logging into the shared Log, so Started
                ' is not called here.
                Occurrences.Run(Environment.GetEnvironmentVariable("BRISATRA_SCENARIO"), Log)
            Case "animal record", "new animal", "delete animal", "history rows", "history delete"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                OpenCows(Environment.GetEnvironmentVariable("BRISATRA_SCENARIO"))
            Case "reader upload", "reader download"
                ' The reader stand-in's port, linked in the data folder, is the business's COM3; the folder "drive" in it
                ' stands for the removable drive of a USB reader, the folder "hhr" for BioControl's reader behind HHR Manager.
                SetUpBefore(DataDir)
                ' The business's COM3 is registered under RegKey's Ports subkey, as a path in the
                ' data folder.
                Registry.CurrentUser.CreateSubKey(RegKey & "\\Ports").SetValue("COM3", Path.Combine(DataDir, "COM3"))
                Registry.CurrentUser.CreateSubKey(RegKey).SetValue("Reader Drive", Path.Combine(DataDir, "drive"))
                Registry.CurrentUser.CreateSubKey(RegKey).SetValue("HHR Manager", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HHRManager.exe"))
                Environment.SetEnvironmentVariable("HHR_READER", Path.Combine(DataDir, "hhr"))
                Started(StartMenu(warning))
                Dim window = If(Environment.GetEnvironmentVariable("BRISATRA_SCENARIO") = "reader upload", "frmReaderUpload", "frmReaderDownload")
                ' The answer's lambda takes frmReaderTransfer, so whichever window is named must
                ' convert to that type. Start is clicked, then the window is closed so the answers
                ' can end.
                Log.AddRange(Choose("Electronic Identification", If(window = "frmReaderUpload", "Upload from Reader", "Download to Reader"),
                                    New Answer(window, Sub(f As frmReaderTransfer)
                                                           f.ButtonStart.PerformClick()
                                                           f.Close()
                                                       End Sub)).Select(Function(s) "seen=" & s))
            Case "convert"
                SetUpBefore(DataDir)
                ' Convert: Yes to the offer, then the conversion window. The last OK answers the
                ' message box shown after it.
                StartMenu(warning, New Answer("MessageBoxForm", "Yes"),
                          New Answer("frmConversion", Sub(f As frmConversion)
                                                          f.ButtonStart.PerformClick()
                                                          ' Written now: the program ends once the conversion closes.
                                                          Log.AddRange(Answers.Current.Seen.Select(Function(s) "seen=" & s))
                                                          Write()
                                                          ' It then starts itself again, in this environment: that start
                                                          ' is the plain one, logged apart.
                                                          Environment.SetEnvironmentVariable("BRISATRA_SCENARIO", "start")
                                                          ' Write has already flushed this log. Pointing
                                                          ' BRISATRA_LOG elsewhere keeps the restart's final
                                                          ' Write from overwriting it.
                                                          Environment.SetEnvironmentVariable("BRISATRA_LOG", Path.Combine(DataDir, "restart.log"))
                                                      End Sub),
                          New Answer("MessageBoxForm", "OK"))
            Case "scotmoves movements"
                StandIn.PointAt(Environment.GetEnvironmentVariable("BRISATRA_SERVICES"))
                SetUpBefore(DataDir)
                StartMenu(warning)
                ' The tree's item opens the window (the menu sets LiveFlag first); all it lists are ticked and sent.
                Dim window As New Answers({New Answer("frmScotEIDMovements", Sub(f As frmScotEIDMovements)
                                                                                  ' Every listed event is ticked before Send, so the
                                                                                  ' outcome covers all of them.
                                                                                  For Each item As ListViewItem In f.ListViewEvents.Items
                                                                                      item.Checked = True
                                                                                  Next
                                                                                  f.ButtonSend.PerformClick()
                                                                                  ' The outcome's line breaks become "|" so it fits on
                                                                                  ' one log line.
                                                                                  Log.Add("outcome=" & f.TextBoxOutcome.Text.Replace(vbCrLf, "|"))
                                                                                  Log.Add("listed=" & String.Join(",", f.ListViewEvents.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
                                                                                  f.Close()
                                                                              End Sub)})
                ' Selecting the ScotMoves node opens the window, and the answer runs while it is
                ' open.
                Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes("ScotEID").Nodes("ScotMoves Movements")
                ' Disposing afterwards stops the timer before the main window is closed.
                window.Dispose()
            Case "expired"
                ' SetUpBefore is given a date a month back. The start then shows a message box
                ' before frmSetup asks for a key, and again after the key is refused.
                SetUpBefore(DataDir, Today.AddMonths(-1))
                Started(StartMenu(New Answer("MessageBoxForm", "OK"),
                                  New Answer("frmSetup", Sub(f As frmSetup)
                                                             f.TextBoxKey.Text = "ABCDEFGHIJ"
                                                             f.ButtonOK.PerformClick()
                                                         End Sub),
                                  New Answer("MessageBoxForm", "OK"),
                                  New Answer("frmSetup", Sub(f As frmSetup)
                                                             ' Written now: cancelling ends the process.
                                                             Log.AddRange(Answers.Current.Seen.Select(Function(s) "seen=" & s))
                                                             ' The ID is logged and written before Cancel,
                                                             ' because cancelling ends the process and Main's
                                                             ' final Write never runs.
                                                             Log.Add("ID=" & CStr(Registry.CurrentUser.OpenSubKey(RegKey).GetValue("ID")))
                                                             Write()
                                                             f.ButtonCancel.PerformClick()
                                                         End Sub)))
            Case "breed codes"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Answered(Sub() Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes("Maintenance Routines").Nodes("Breed Codes"),
                         New Answer("frmBreedCodes", Sub(f As frmBreedCodes)
                                                         ' Split(code)(0) is the code and Mid(code, 5) the
                                                         ' description, so "LIM Limousin" gives LIM and
                                                         ' "Limousin". The third entry repeats LIM in lower
                                                         ' case, and its message box is answered OK.
                                                         For Each code In {"LIM Limousin", "SIM Simmental", "lim Again"}
                                                             f.TextBoxCode.Text = Split(code)(0)
                                                             f.TextBoxDescription.Text = Mid(code, 5)
                                                             f.ButtonAdd.PerformClick()
                                                         Next
                                                         ' SIM is selected and deleted. The confirmation is
                                                         ' the second message box, answered Yes.
                                                         f.ListViewCodes.FindItemWithText("SIM").Selected = True
                                                         f.ButtonDelete.PerformClick()
                                                         f.ButtonExit.PerformClick()
                                                     End Sub),
                         New Answer("MessageBoxForm", "OK"), New Answer("MessageBoxForm", "Yes"))
            Case "picker"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                ' Get_StringCodeList runs inside Answered, and its returned choice is logged as
                ' chosen. Clicking New opens frmColourCodes from inside the code list, and the
                ' queue answers it next, adding PNK.
                Answered(Sub() Log.Add("chosen=" & Get_StringCodeList("Colour Codes", "", 6)),
                         New Answer("frmCodeList", Sub(f As frmCodeList)
                                                       f.ButtonNew.PerformClick()
                                                       Log.Add("selected=" & Trim(CStr(f.ListBox1.SelectedItem)))
                                                       ' The double-click raised through OnDoubleClick
                                                       ' picks the selected item, as a user's double-click
                                                       ' on the list would.
                                                       Raise(f.ListBox1, "OnDoubleClick")
                                                   End Sub),
                         New Answer("frmColourCodes", Sub(f As frmColourCodes)
                                                          f.TextBoxCode.Text = "PNK"
                                                          f.TextBoxDescription.Text = "Pink"
                                                          f.ButtonAdd.PerformClick()
                                                      End Sub))
            Case "add bull"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Dim root = Menu().TreeView1.Nodes(0)
                Menu().TreeView1.SelectedNode = root.Nodes("Animal Occurrences").Nodes("Cow Occurrences")
                ' The Calving item must be selected before the click raised on the list opens
                ' frmCalving.
                Menu().ClassListView1.FindItemWithText("Calving").Selected = True
                Answered(Sub() Raise(Menu().ClassListView1, "OnClick"),
                         New Answer("frmCalving", Sub(f As frmCalving)
                                                      ' Add Bull opens frmAddBull from inside frmCalving,
                                                      ' and that answer runs before the bull is logged.
                                                      ' The message box after it is answered No.
                                                      f.ButtonAddBull.PerformClick()
                                                      Log.Add("bull=" & CStr(f.ComboBoxBull.SelectedItem))
                                                      f.Close()
                                                  End Sub),
                         New Answer("frmAddBull", Sub(f As frmAddBull)
                                                      f.TextBoxEarNumber.Text = "B7"
                                                      f.TextBoxOfficialTag.Text = "UK700001"
                                                      f.ButtonOK.PerformClick()
                                                  End Sub),
                         New Answer("MessageBoxForm", "No"))
                ' Afterwards the bulls list shows each bull's text and fourth column, including
                ' the added B7.
                Menu().TreeView1.SelectedNode = root.Nodes("Animal Records").Nodes("Bulls in Herd")
                Log.Add("bulls=" & String.Join(",", Menu().ClassListView1.Items.Cast(Of ListViewItem).Select(Function(i) Trim(i.Text) & " " & Trim(i.SubItems(3).Text))))
            Case "code lists"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                ' The same path is given to SaveAs and read back at the end, so the export's
                ' content lands in the log.
                Dim export = Path.Combine(DataDir, "codes.txt")
                ' The answers follow the windows in order. Display opens a viewer that saves to
                ' the export file, the group codes are displayed in a second viewer, and Exit
                ' closes the report window.
                Open(Log, "Code Lists", New Answer("frmCodeListReports", Sub(f As frmCodeListReports) f.ButtonDisplay.PerformClick()),
                     Viewer(Log, export), SaveAs(export),
                     New Answer("frmCodeListReports", Sub(f As frmCodeListReports)
                                                          f.RadioButtonGroupCodes.Checked = True
                                                          f.ButtonDisplay.PerformClick()
                                                      End Sub),
                     Viewer(Log), New Answer("frmCodeListReports", Sub(f As frmCodeListReports) f.ButtonExit.PerformClick()))
                Log.Add("export=" & String.Join("|", File.ReadAllLines(export)))
            Case "census and register"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                For Each report In {"Management Reports", "Statutory Reports"}
                    Dim export = Path.Combine(DataDir, report & ".txt")
                    ' The window name is built from the report name, so "Management Reports"
                    ' becomes frmManagementReports. Both report windows must convert to
                    ' frmReportWindow for the lambda.
                    Open(Log, report, New Answer("frm" & report.Replace(" ", ""), Sub(f As frmReportWindow) f.ButtonExport.PerformClick()),
                         SaveAs(export), New Answer("frm" & report.Replace(" ", ""), Sub(f As frmReportWindow) f.ButtonExit.PerformClick()))
                    Log.Add(report & "=" & String.Join("|", File.ReadAllLines(export)))
                Next
            Case "selective"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Open(Log, "Selective Reporting", New Answer("frmSelectiveReports", Sub(f As frmSelectiveReports)
                                                                                  For Each column In {"Ear Number", "Breed"}
                                                                                      ' The trailing space stops FindString, which matches
                                                                                      ' items by their start, from taking a longer name
                                                                                      ' that merely begins with the column's name.
                                                                                      f.ListBoxAvailable.SelectedIndex = f.ListBoxAvailable.FindString(column & " ")
                                                                                      f.ButtonAdd.PerformClick()
                                                                                  Next
                                                                                  f.ButtonDisplay.PerformClick()
                                                                              End Sub),
                     Viewer(Log), New Answer("frmSelectiveReports", Sub(f As frmSelectiveReports)
                                                                        ' Index 1 is Breed, the second column added. Limits
                                                                        ' then opens frmSelectiveCodes, where Holstein is
                                                                        ' picked to limit the report.
                                                                        f.ListBoxChosen.SelectedIndex = 1
                                                                        f.ButtonLimits.PerformClick()
                                                                    End Sub),
                     New Answer("frmSelectiveCodes", Sub(f As frmSelectiveCodes)
                                                         f.ListBox1.SetSelected(f.ListBox1.FindString("Holstein"), True)
                                                         f.ButtonOK.PerformClick()
                                                     End Sub),
                     New Answer("frmSelectiveReports", Sub(f As frmSelectiveReports) f.ButtonDisplay.PerformClick()), Viewer(Log), New Answer("frmSelectiveReports", Sub(f As frmSelectiveReports) f.ButtonExit.PerformClick()))
            Case "mobile app"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                ' Behind the licence's mobile app option, which the trial lacks: the start with the option points the
                ' program's SQL databases where the .udl says and keeps their herd list (checkSQL); then the sync runs.
                Get_SQLServerSettings()
                ' The connection is set before checkSQL, which reads through it, and the sync runs
                ' last.
                DatDBConnection = Set_DBConnection(DAT_DB)
                checkSQL()
                TPO_ExportImport(Path.Combine(DataDir, "export.json"), Path.Combine(DataDir, "import.json"), True)
            Case "tpo window"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Using WindowManager()
                    Answered(Sub() Menu().ToolStripMenuItemRun.PerformClick(),
                             New Answer("frmInput", Sub(f As frmInput)
                                                        f.TextBoxInput.Text = "tpo"
                                                        f.ButtonOK.PerformClick()
                                                    End Sub),
                             New Answer("frmTPOMobExp", Sub(f As frmTPOMobExp)
                                                            ' The export is written to the data folder, where
                                                            ' the test can read it.
                                                            f.TextBoxExportFile.Text = Path.Combine(DataDir, "export.json")
                                                            f.ButtonStart.PerformClick()
                                                            f.Close()
                                                        End Sub),
                             New Answer("MessageBoxForm", "OK"))
                End Using
            Case "command line"
                ' A user of this PC as the command line looks for them, under HKEY_USERS (MONO_REGISTRY_PATH's Users),
                ' with the data folder and no licence key; then the program started with the sync's five arguments.
                Dim user = Registry.Users.CreateSubKey("S-1-5-21-1\Software\Solrevo\Cattledata")
                user.SetValue("Folder for Data Files", DataDir & "\")
                user.Close()
                ' Started in the data folder: its log, C:\tmp\Brisatraerrlog.txt, lands in a folder C: there under Mono.
                Process.Start(New ProcessStartInfo("mono", """" & Path.GetFullPath("BrisaTra.exe") & """ 1 import.json export.json x") With {.UseShellExecute = False, .WorkingDirectory = DataDir}).WaitForExit()
                ' On Linux "C:" is an ordinary folder name, so Path.Combine builds a path inside
                ' the data folder.
                Log.Add("errlog=" & File.ReadAllText(Path.Combine(DataDir, "C:", "tmp", "Brisatraerrlog.txt")).Trim())
            Case "pocket pc download", "pocket pc upload", "pocket pc retry"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                ' The Pocket PC: the RAPI stand-in's device folder.
                Environment.SetEnvironmentVariable("RAPI_DEVICE_ROOT", Path.Combine(DataDir, "device"))
                Dim mobile = Menu().TreeView1.Nodes(0).Nodes("Windows Mobile")
                ' A single upload answer is shared by the upload case and the retry case.
                Dim upload As New Answer("frmMobileUpload", Sub(f As frmMobileUpload) f.ButtonStart.PerformClick())
                Select Case Environment.GetEnvironmentVariable("BRISATRA_SCENARIO")
                    Case "pocket pc download"
                        Answered(Sub() Menu().TreeView1.SelectedNode = mobile.Nodes("Download to Pocket PC"),
                                 New Answer("frmMobileDownload", Sub(f As frmMobileDownload) f.ButtonStart.PerformClick()), New Answer("MessageBoxForm", "OK"))
                    Case "pocket pc upload"
                        Answered(Sub() Menu().TreeView1.SelectedNode = mobile.Nodes("Upload from Pocket PC"), upload, New Answer("MessageBoxForm", "OK"))
                    Case Else
                        ' The file of an upload that failed: the download offers to bring it in first.
                        Answered(Sub() Menu().TreeView1.SelectedNode = mobile.Nodes("Download to Pocket PC"),
                                 New Answer("MessageBoxForm", "OK"), upload, New Answer("MessageBoxForm", "OK"))
                End Select
            Case "startup report"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                ' Shown, not as a dialog, while the start went on.
                For Each shown In Application.OpenForms.OfType(Of frmViewer).ToList()
                    Viewer(Log).Act(shown)
                Next
            Case "period end"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Answered(Sub() Chosen("Milk Occurrences", "Period End"),
                         New Answer("frmPeriodEnd", Sub(f As frmPeriodEnd)
                                                        ' The two recording dates are fixed a week apart, so
                                                        ' the period end doesn't depend on today's date.
                                                        f.DateTimePickerPreviousRecording.Value = #3/1/2024#
                                                        f.DateTimePickerLastRecording.Value = #3/8/2024#
                                                        f.ButtonStart.PerformClick()
                                                    End Sub))
            Case "action list"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Answered(Sub() Chosen("Milk Occurrences", "Re-Calculate Action List"),
                         New Answer("frmActionList", Sub(f As frmActionList)
                                                         f.DateTimePickerCurrentActionListDate.Value = #3/8/2024#
                                                         f.ButtonStart.PerformClick()
                                                     End Sub))
            Case "run"
                ' Utilities › Run, once for each program named after "run ".
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Using WindowManager()
                    ' Mid(scenario, 5) drops the "run " prefix, and each comma-separated name is
                    ' typed into the Run prompt in turn, all under one window manager.
                    For Each name In Mid(scenario, 5).Split(","c)
                        Answered(Sub() Menu().ToolStripMenuItemRun.PerformClick(),
                                 New Answer("frmInput", Sub(f As frmInput)
                                                            f.TextBoxInput.Text = name
                                                            f.ButtonOK.PerformClick()
                                                        End Sub))
                    Next
                End Using
            Case "compact"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Answered(Sub() Menu().ToolStripMenuItemCompactDatabase.PerformClick(), New Answer("MessageBoxForm", "OK"))
            Case "backup restore"
                ' Backed up from the toolbar, the business changed, then restored from the menu.
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Dim zip = Path.Combine(DataDir, "saved.zip")
                Answered(Sub() Menu().ToolStripButtonBackupData.PerformClick(),
                         New Answer("frmBackup", Sub(f As frmBackup)
                                                     f.TextBoxFile.Text = zip
                                                     f.ButtonStart.PerformClick()
                                                 End Sub),
                         New Answer("MessageBoxForm", "OK"))
                ' Cows are deleted between the backup and the restore, so any cows found
                ' afterwards can only come from the restore.
                cn.Execute("DELETE * FROM [Cow Records]")
                Answered(Sub() Menu().ToolStripMenuItemRestoreData.PerformClick(),
                         New Answer("frmRestore", Sub(f As frmRestore)
                                                      f.TextBoxFile.Text = zip
                                                      f.ButtonStart.PerformClick()
                                                  End Sub),
                         New Answer("MessageBoxForm", "Yes"), New Answer("MessageBoxForm", "OK"))
            Case "copy data"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Answered(Sub() Menu().ToolStripMenuItemCopyData.PerformClick(),
                         New Answer("frmCopyData", Sub(f As frmCopyData)
                                                       f.TextBoxFolder.Text = Path.Combine(DataDir, "copy")
                                                       f.ButtonStart.PerformClick()
                                                   End Sub),
                         New Answer("MessageBoxForm", "OK"))
            Case "print"
                SetUpBefore(DataDir)
                Started(StartMenu(warning))
                Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes("Animal Records").Nodes("Cows in Herd")
                Answered(Sub() Menu().ToolStripButtonPrint.PerformClick(), New Answer("MessageBoxForm", "OK"))
            Case "ribbon", "ribbon items", "ribbon change"
                SetUpBefore(DataDir)
                ' choose builds an answer that picks the given row of the business grid: row 0 at
                ' the start, row 1 when the ribbon changes business.
                Dim choose = Function(row As Integer) New Answer("frmSelectBusiness", Sub(f As frmSelectBusiness)
                                                                                          f.BS_Herds.Position = row
                                                                                          f.ButtonOK.PerformClick()
                                                                                      End Sub)
                ' StartMenu's seen lines are dropped here, and the ribbon cases log only what
                ' their steps add.
                StartMenu(warning, choose(0))
                ' The ribbon window as a user opens it: Utilities, Run, "M2"; after each window it opens, it is on top again.
                Dim steps As New List(Of Answer) From {New Answer("frmInput", Sub(f As frmInput)
                                                                                  f.TextBoxInput.Text = "M2"
                                                                                  f.ButtonOK.PerformClick()
                                                                              End Sub)}
                ' Given a result, a dialog closes whether or not the window manager has made it the active window.
                Dim globals = Function(name As String) New Answer(name, Sub(f As Form)
                                                                            ' Logs the TableName and GroupName the ribbon set
                                                                            ' before opening the window, then cancels it.
                                                                            Log.Add(name & "=" & TableName & ", " & GroupName)
                                                                            f.DialogResult = DialogResult.Cancel
                                                                        End Sub)
                Select Case Environment.GetEnvironmentVariable("BRISATRA_SCENARIO")
                    Case "ribbon"
                        ' UseLegacyMenu is set to "1" before the ribbon opens, so its legacy box
                        ' starts ticked. The box is unticked before closing, and the value read
                        ' back at the end shows whether that was stored.
                        Registry.CurrentUser.OpenSubKey(RegKey, True).SetValue("UseLegacyMenu", "1")
                        steps.Add(Ribbon(Sub(f)
                                             Shows(f)
                                             Log.Add("legacy box=" & f.RiChkBoxLegacy.Checked)
                                             Dim opened = f.Size
                                             f.SetBounds(5, 5, 300, 200)
                                             f.RiButUtilFreset.OnClick(EventArgs.Empty)
                                             ' The expected bounds are centred using integer
                                             ' division. For example, an 800 by 600 window on a
                                             ' 1024 by 768 screen goes to 112, 84.
                                             Log.Add("reset to the centre at its first size=" & (f.Bounds = New Drawing.Rectangle((Screen.PrimaryScreen.Bounds.Width - opened.Width) \ 2, (Screen.PrimaryScreen.Bounds.Height - opened.Height) \ 2, opened.Width, opened.Height)))
                                             f.RiChkBoxLegacy.Checked = False
                                             f.Close()
                                         End Sub))
                    Case "ribbon items"
                        ' Each item's window is answered by globals in the next step, and the
                        ' ribbon then comes back on top for the step after.
                        steps.Add(Ribbon(Sub(f) f.RiButO03Cows.OnClick(EventArgs.Empty)))
                        steps.Add(globals("frmCalving"))
                        steps.Add(Ribbon(Sub(f) f.RiButO12Cows.OnClick(EventArgs.Empty)))
                        steps.Add(globals("frmMovements"))
                        steps.Add(Ribbon(Sub(f) f.Close()))
                    Case "ribbon change"
                        steps.Add(Ribbon(Sub(f) f.RiOrbChBus.OnClick(EventArgs.Empty)))
                        steps.Add(choose(1))
                        steps.Add(Ribbon(Sub(f)
                                             Shows(f)
                                             f.Close()
                                         End Sub))
                End Select
                ' The steps are answered in order: the Run prompt takes "M2", then each window the
                ' ribbon opens, then the ribbon again.
                Using WindowManager()
                    Using New Answers(steps)
                        Menu().ToolStripMenuItemRun.PerformClick()
                    End Using
                End Using
                Log.Add("UseLegacyMenu=" & CStr(Registry.CurrentUser.OpenSubKey(RegKey).GetValue("UseLegacyMenu")))
        End Select
        ' Every case ends here, with the main window closed and the connection's state logged
        ' after the close.
        Menu().Close()
        Log.Add("closed, connection state=" & cn.State)
        Write()
    End Sub

    ''' <summary>Types into a box as a user does: the box's tab shown, the box entered, the text, then on to the next box.</summary>
    Private Sub Typed(box As TextBox, text As String)
        ' This assumes the box sits on a TabPage inside a TabControl. Any other parent makes the
        ' CType fail.
        CType(box.Parent.Parent, TabControl).SelectedTab = box.Parent
        box.Focus()
        box.Text = text
        ' Moving focus to the next control is what makes the box's leave and validation handlers
        ' run, as a Tab key would.
        box.FindForm().SelectNextControl(box, True, True, True, True)
    End Sub

    ''' <summary>Notes what the windows said and the main window the start left.</summary>
    Private Sub Started(seen As List(Of String))
        Log.AddRange(seen.Select(Function(s) "seen=" & s))
        ' The title and the tree's root text show which business the start opened.
        Log.Add("title=" & Menu().Text)
        Log.Add("tree=" & Trim(Menu().TreeView1.Nodes(0).Text))
    End Sub

    ''' <summary>Does what opens a window on the started program, answering the windows it opens; notes what they said.</summary>
    Private Sub Answered(action As Action, ParamArray answers() As Answer)
        ' The answers are running before the action, so a window the action opens is answered
        ' while the action runs. Seen is read before Using stops the timer.
        Using driver As New Answers(answers)
            action()
            Log.AddRange(driver.Seen.Select(Function(s) "seen=" & s))
        End Using
    End Sub

    ''' <summary>Chooses an item of the main list that a folder of the tree shows, as the user's click does.</summary>
    Private Sub Chosen(folder As String, item As String)
        Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes(folder)
        ' FindItemWithText picks the first item whose text starts with item. The click raised next
        ' is what opens it.
        Menu().ClassListView1.FindItemWithText(item).Selected = True
        Raise(Menu().ClassListView1, "OnClick")
    End Sub

    ''' <summary>Raises a control's event as the user's mouse does, through its On... method (OnClick, OnDoubleClick).</summary>
    Private Sub Raise(c As Control, method As String)
        ' Reflection reaches Control's non-public On methods, which raise the event just as a
        ' user's input does.
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' A window manager on the display (twm, as the README's start runs) with the main window active, until disposed:
    ''' prompts such as Find Animal's are placed over the active window, which Mono learns from a window manager.
    ''' </summary>
    Private Function WindowManager() As IDisposable
        Dim twm = Process.Start(New ProcessStartInfo("twm") With {.UseShellExecute = False})
        Dim waited = Stopwatch.StartNew()
        ' Waits up to ten seconds for the window manager to make a window active, reactivating the
        ' main window and pumping messages each 100 ms.
        Do While Form.ActiveForm Is Nothing And waited.ElapsedMilliseconds < 10000
            Menu().Activate()
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        Loop
        ' Disposing kills twm and waits for it to exit, so a later WindowManager call doesn't
        ' start while the old one is still running.
        Return New Ended(Sub()
                             twm.Kill()
                             twm.WaitForExit()
                         End Sub)
    End Function

    ''' <summary>
    ''' Lets a single action run on Dispose, so WindowManager can be used in a Using block.
    ''' </summary>
    Private Class Ended
        Implements IDisposable
        Private ReadOnly Action As Action
        Friend Sub New(action As Action)
            Me.Action = action
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Action()
        End Sub
    End Class
    Private Function Ribbon(act As Action(Of frmMenu2020)) As Answer
        ' The Form the answer receives is converted to frmMenu2020 when act is called, so the
        ' answer only works for that window.
        Return New Answer("frmMenu2020", Sub(f As Form) act(f))
    End Function

    ''' <summary>
    ''' What the ribbon window shows: its caption and the animals of "Animals (New Version)", a list column's value by the
    ''' name its list gives it (Mono's grid shows the bare value).
    ''' </summary>
    Private Sub Shows(f As frmMenu2020)
        ' Clicking Animals fills DGV_Animals before its rows are read.
        f.RiButAnimals.OnClick(EventArgs.Empty)
        Log.Add("ribbon=" & f.Text)
        ' A combo box cell holds a RefName, and the matching LongName is looked up in the column's
        ' ArrayList of LongShort. If nothing matches, FirstOrDefault gives Nothing. Any other cell
        ' is logged as its value.
        Dim named = Function(c As DataGridViewCell) If(TypeOf c Is DataGridViewComboBoxCell,
            CType(CType(c.OwningColumn, DataGridViewComboBoxColumn).DataSource, ArrayList).Cast(Of LongShort).Where(Function(i) i.RefName = CInt(c.Value)).Select(Function(i) i.LongName).FirstOrDefault(),
            CStr(c.Value))
        For Each row As DataGridViewRow In f.DGV_Animals.Rows
            ' Only columns 0, 2 and 3 are logged for each row.
            Log.Add("row=" & String.Join(",", {0, 2, 3}.Select(Function(i) named(row.Cells(i)))))
        Next
    End Sub

    ''' <summary>Chooses an item of a folder in the main window's tree, answering the windows it opens; returns what they said.</summary>
    Private Function Choose(folder As String, item As String, ParamArray answers() As Answer) As List(Of String)
        Dim driver As New Answers(answers)
        Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes(folder).Nodes(item)
        ' Disposing stops the timer. Seen stays readable afterwards and is returned.
        driver.Dispose()
        Return driver.Seen
    End Function

    Private Sub Write()
        ' WriteAllLines replaces the file each time, so an early Write holds everything logged up
        ' to that point.
        File.WriteAllLines(Environment.GetEnvironmentVariable("BRISATRA_LOG"), Log)
    End Sub
End Module
