Imports BrisaTra
Imports Microsoft.Win32

''' <summary>
''' The program started in a process of its own, as it is started: with no argument (any argument makes it run its
''' command-line job instead), its own HOME (the registry), and the main window shown so its Load runs the start.
''' BRISATRA_SCENARIO names what to do, BRISATRA_DATA the data folder, BRISATRA_LOG the file where it writes what it
''' saw, one "name=value" a line.
''' </summary>
Module Child
    Private ReadOnly DataDir As String = Environment.GetEnvironmentVariable("BRISATRA_DATA")
    Private ReadOnly Log As New List(Of String)

    Sub Main()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim warning As New Answer("frmWarning", Sub(f As frmWarning) f.ButtonOK.PerformClick())
        Select Case Environment.GetEnvironmentVariable("BRISATRA_SCENARIO")
            Case "first run"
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
                For Each name In {"Folder for Data Files", "Setup Complete", "ID", "Serial Number"}
                    Log.Add(name & "=" & CStr(Registry.CurrentUser.OpenSubKey(RegKey).GetValue(name)))
                Next
                ' A leaf lists the animals in the main view.
                Dim root = Menu().TreeView1.Nodes(0)
                Log.Add("folders=" & String.Join(",", root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
                Menu().TreeView1.SelectedNode = root.Nodes("Animal Records").Nodes("Cows in Herd")
                Log.Add("list=" & String.Join(",", Menu().ClassListView1.Columns.Cast(Of ColumnHeader).Take(3).Select(Function(c) c.Text)))
            Case "choice"
                SetUpBefore(DataDir)
                Started(StartMenu(warning, New Answer("frmSelectBusiness", Sub(f As frmSelectBusiness)
                                                                               Log.Add("listed=" & String.Join(",", f.DGV_Herds.Rows.Cast(Of DataGridViewRow).Select(Function(r) Trim(CStr(r.Cells(0).Value)) & " " & Trim(CStr(r.Cells(1).Value)))))
                                                                               f.BS_Herds.Position = 1
                                                                               f.ButtonOK.PerformClick()
                                                                           End Sub)))
                Log.Add("business=" & BusNum)
            Case "password"
                SetUpBefore(DataDir)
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
                StartMenu(warning)
                Using New Answers({New Answer("frmAbout", Sub(f As frmAbout)
                                                              Log.Add("about=" & f.Label5.Text)
                                                              f.Close()
                                                          End Sub)})
                    Menu().ToolStripMenuItemAbout.PerformClick()
                End Using
            Case "convert"
                SetUpBefore(DataDir)
                StartMenu(warning, New Answer("MessageBoxForm", "Yes"),
                          New Answer("frmConversion", Sub(f As frmConversion)
                                                          f.ButtonStart.PerformClick()
                                                          ' Written now: the program ends once the conversion closes.
                                                          Log.AddRange(Answers.Current.Seen.Select(Function(s) "seen=" & s))
                                                          Write()
                                                      End Sub),
                          New Answer("MessageBoxForm", "OK"))
            Case "expired"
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
                                                             Log.Add("ID=" & CStr(Registry.CurrentUser.OpenSubKey(RegKey).GetValue("ID")))
                                                             Write()
                                                             f.ButtonCancel.PerformClick()
                                                         End Sub)))
            Case "ribbon", "ribbon items", "ribbon change"
                SetUpBefore(DataDir)
                Dim choose = Function(row As Integer) New Answer("frmSelectBusiness", Sub(f As frmSelectBusiness)
                                                                                          f.BS_Herds.Position = row
                                                                                          f.ButtonOK.PerformClick()
                                                                                      End Sub)
                StartMenu(warning, choose(0))
                ' The ribbon window as a user opens it: Utilities, Run, "M2"; after each window it opens, it is on top again.
                Dim steps As New List(Of Answer) From {New Answer("frmInput", Sub(f As frmInput)
                                                                                  f.TextBoxInput.Text = "M2"
                                                                                  f.ButtonOK.PerformClick()
                                                                              End Sub)}
                ' Given a result, a dialog closes whether or not the window manager has made it the active window.
                Dim globals = Function(name As String) New Answer(name, Sub(f As Form)
                                                                            Log.Add(name & "=" & TableName & ", " & GroupName)
                                                                            f.DialogResult = DialogResult.Cancel
                                                                        End Sub)
                Select Case Environment.GetEnvironmentVariable("BRISATRA_SCENARIO")
                    Case "ribbon"
                        Registry.CurrentUser.OpenSubKey(RegKey, True).SetValue("UseLegacyMenu", "1")
                        steps.Add(Ribbon(Sub(f)
                                             Shows(f)
                                             Log.Add("legacy box=" & f.RiChkBoxLegacy.Checked)
                                             Dim opened = f.Size
                                             f.SetBounds(5, 5, 300, 200)
                                             f.RiButUtilFreset.OnClick(EventArgs.Empty)
                                             Log.Add("reset to the centre at its first size=" & (f.Bounds = New Drawing.Rectangle((Screen.PrimaryScreen.Bounds.Width - opened.Width) \ 2, (Screen.PrimaryScreen.Bounds.Height - opened.Height) \ 2, opened.Width, opened.Height)))
                                             f.RiChkBoxLegacy.Checked = False
                                             f.Close()
                                         End Sub))
                    Case "ribbon items"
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
                Using New Answers(steps)
                    Menu().ToolStripMenuItemRun.PerformClick()
                End Using
                Log.Add("UseLegacyMenu=" & CStr(Registry.CurrentUser.OpenSubKey(RegKey).GetValue("UseLegacyMenu")))
        End Select
        Menu().Close()
        Log.Add("closed, connection state=" & cn.State)
        Write()
    End Sub

    ''' <summary>Notes what the windows said and the main window the start left.</summary>
    Private Sub Started(seen As List(Of String))
        Log.AddRange(seen.Select(Function(s) "seen=" & s))
        Log.Add("title=" & Menu().Text)
        Log.Add("tree=" & Trim(Menu().TreeView1.Nodes(0).Text))
    End Sub

    Private Function Ribbon(act As Action(Of frmMenu2020)) As Answer
        Return New Answer("frmMenu2020", Sub(f As Form) act(f))
    End Function

    ''' <summary>
    ''' What the ribbon window shows: its caption and the animals of "Animals (New Version)", a list column's value by the
    ''' name its list gives it (Mono's grid shows the bare value).
    ''' </summary>
    Private Sub Shows(f As frmMenu2020)
        f.RiButAnimals.OnClick(EventArgs.Empty)
        Log.Add("ribbon=" & f.Text)
        Dim named = Function(c As DataGridViewCell) If(TypeOf c Is DataGridViewComboBoxCell,
            CType(CType(c.OwningColumn, DataGridViewComboBoxColumn).DataSource, ArrayList).Cast(Of LongShort).Where(Function(i) i.RefName = CInt(c.Value)).Select(Function(i) i.LongName).FirstOrDefault(),
            CStr(c.Value))
        For Each row As DataGridViewRow In f.DGV_Animals.Rows
            Log.Add("row=" & String.Join(",", {0, 2, 3}.Select(Function(i) named(row.Cells(i)))))
        Next
    End Sub

    Private Sub Write()
        File.WriteAllLines(Environment.GetEnvironmentVariable("BRISATRA_LOG"), Log)
    End Sub
End Module
