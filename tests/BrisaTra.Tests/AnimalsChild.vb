Imports BrisaTra

' The animal records as the user opens them: Animal Records > Cows in Herd in the main window's tree (the business goes
' direct to the records), the buttons pressed and what the window shows written to the log.
Partial Module Child

    Private Sub OpenCows(scenario As String)
        Dim answers As New List(Of Answer)
        Select Case scenario
            Case "animal record"
                answers.Add(New Answer("frmAnimals", Sub(f As frmAnimals)
                                                         Log.Add("shown=" & Fields(f))
                                                         f.TextBoxName.Text = "Buttercup"
                                                         f.TabControl1.SelectedTab = f.TabPage11
                                                         f.ClassDataGridView9.Rows(0).Cells(5).Value = 321
                                                         f.ButtonSave.PerformClick()
                                                         f.TabControl1.SelectedTab = f.TabPage1
                                                         f.ButtonNext.PerformClick()
                                                         Log.Add("next=" & Fields(f))
                                                         f.ButtonPrevious.PerformClick()
                                                         Log.Add("previous=" & Fields(f))
                                                         f.Close()
                                                     End Sub))
            Case "new animal"
                ' A licence of one unit: 100 live animals.
                App_MxUnits = 1
                answers.Add(New Answer("frmAnimals", Sub(f As frmAnimals)
                                                         f.ButtonNew.PerformClick()
                                                         f.ComboBoxEarNumber.Text = "C3"
                                                         f.TextBoxName.Text = "Bluebell"
                                                         f.ButtonSave.PerformClick()
                                                         Log.Add("saved=" & Fields(f))
                                                         f.ButtonNew.PerformClick()
                                                         Log.Add("refused=" & Fields(f))
                                                         f.Close()
                                                     End Sub))
                answers.Add(New Answer("MessageBoxForm", "OK"))
            Case "delete animal"
                answers.Add(New Answer("frmAnimals", Sub(f As frmAnimals)
                                                         ' On the Weighings tab Delete takes the weighing away.
                                                         f.TabControl1.SelectedTab = f.TabPage11
                                                         f.ButtonDelete.PerformClick()
                                                         f.ButtonSave.PerformClick()
                                                         f.TabControl1.SelectedTab = f.TabPage1
                                                         f.ButtonNext.PerformClick()
                                                         f.ButtonDelete.PerformClick()
                                                         Log.Add("shown=" & Fields(f))
                                                         Log.Add("listed=" & f.ComboBoxEarNumber.Items.Count)
                                                         f.Close()
                                                     End Sub))
                answers.Add(New Answer("MessageBoxForm", "Yes"))
                answers.Add(New Answer("MessageBoxForm", "Yes"))
            Case "history rows"
                ' The second cow's Health tab: two rows typed before one Save, each begun with a click in the row for new
                ' records (a date, Tab, a health's description); after the Save New (clicked, it has the focus), a click on
                ' the cell it moved to and only a date typed there, and the window closed.
                answers.Add(New Answer("frmAnimals", Sub(f As frmAnimals)
                                                         f.ButtonNext.PerformClick()
                                                         f.TabControl1.SelectedTab = f.TabPage6
                                                         Dim grid = f.ClassDataGridView3
                                                         For Each day In {"01/03/2024", "02/03/2024"}
                                                             Occurrences.Click(grid, grid.NewRowIndex, 1)
                                                             Typed(grid, day, True)
                                                             Log.Add("tabbed to=" & grid.CurrentCell.OwningColumn.HeaderText)
                                                             Typed(grid, "Mastitis", False)
                                                         Next
                                                         f.ButtonSave.PerformClick()
                                                         f.ButtonNew.Focus()
                                                         f.ButtonNew.PerformClick()
                                                         Occurrences.Click(grid, grid.NewRowIndex, 1)
                                                         Typed(grid, "03/03/2024", True)
                                                         f.Close()
                                                     End Sub))
                answers.Add(New Answer("MessageBoxForm", "No"))
            Case "history delete"
                ' The second cow's Health row, its header clicked and the Delete key pressed: answered No, then Yes; then Save.
                answers.Add(New Answer("frmAnimals", Sub(f As frmAnimals)
                                                         f.ButtonNext.PerformClick()
                                                         f.TabControl1.SelectedTab = f.TabPage6
                                                         Dim grid = f.ClassDataGridView3
                                                         Occurrences.Delete_Row(grid, 0)
                                                         Log.Add("kept=" & (grid.Rows.Count - 1))
                                                         Occurrences.Delete_Row(grid, 0)
                                                         Log.Add("left=" & (grid.Rows.Count - 1))
                                                         f.ButtonSave.PerformClick()
                                                         f.Close()
                                                     End Sub))
                answers.Add(New Answer("MessageBoxForm", "No"))
                answers.Add(New Answer("MessageBoxForm", "Yes"))
        End Select
        Dim driver As New Answers(answers)
        Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes("Animal Records").Nodes("Cows in Herd")
        driver.Dispose()
        Log.AddRange(driver.Seen.Select(Function(s) "seen=" & s))
    End Sub

    ''' <summary>Types into the grid's current cell as the user does, then Tab (the key as the message loop hands it to the editing box).</summary>
    Private Sub Typed(grid As DataGridView, text As String, tab As Boolean)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        If tab Then grid.EditingControl.PreProcessMessage(Message.Create(grid.EditingControl.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero))
    End Sub

    ''' <summary>Ear number, name, breed and the weighings of the animal shown.</summary>
    Private Function Fields(f As frmAnimals) As String
        Return String.Join("|", Trim(Left(f.ComboBoxEarNumber.Text, 10)), f.TextBoxName.Text, Trim(Left(f.ComboBoxBreed.Text, 70)),
                           f.DataSetAnimals.Tables("Weighings").Rows.Count)
    End Function
End Module
