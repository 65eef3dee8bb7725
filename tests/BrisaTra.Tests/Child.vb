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
            Case "reader upload", "reader download"
                ' The reader stand-in's port, linked in the data folder, is the business's COM3; the folder "drive" in it
                ' stands for the removable drive of a USB reader.
                SetUpBefore(DataDir)
                Registry.CurrentUser.CreateSubKey(RegKey & "\\Ports").SetValue("COM3", Path.Combine(DataDir, "COM3"))
                Registry.CurrentUser.CreateSubKey(RegKey).SetValue("Reader Drive", Path.Combine(DataDir, "drive"))
                Started(StartMenu(warning))
                Dim window = If(Environment.GetEnvironmentVariable("BRISATRA_SCENARIO") = "reader upload", "frmReaderUpload", "frmReaderDownload")
                Log.AddRange(Choose("Electronic Identification", If(window = "frmReaderUpload", "Upload from Reader", "Download to Reader"),
                                    New Answer(window, Sub(f As frmReaderTransfer)
                                                           f.ButtonStart.PerformClick()
                                                           f.Close()
                                                       End Sub)).Select(Function(s) "seen=" & s))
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

    ''' <summary>Chooses an item of a folder in the main window's tree, answering the windows it opens; returns what they said.</summary>
    Private Function Choose(folder As String, item As String, ParamArray answers() As Answer) As List(Of String)
        Dim driver As New Answers(answers)
        Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes(folder).Nodes(item)
        driver.Dispose()
        Return driver.Seen
    End Function

    Private Sub Write()
        File.WriteAllLines(Environment.GetEnvironmentVariable("BRISATRA_LOG"), Log)
    End Sub
End Module
