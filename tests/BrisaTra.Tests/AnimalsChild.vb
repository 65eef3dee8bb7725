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
            Case "history row"
                ' The second cow's Health tab: a date typed in the row for new records, Tab (the key as the message loop hands
                ' it to the editing box), a health's description, then Save.
                answers.Add(New Answer("frmAnimals", Sub(f As frmAnimals)
                                                         f.ButtonNext.PerformClick()
                                                         f.TabControl1.SelectedTab = f.TabPage6
                                                         Dim grid = f.ClassDataGridView3
                                                         grid.Focus()
                                                         grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells(1)
                                                         grid.BeginEdit(True)
                                                         grid.EditingControl.Text = "01/03/2024"
                                                         grid.EditingControl.PreProcessMessage(Message.Create(grid.EditingControl.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero))
                                                         Log.Add("tabbed to=" & grid.CurrentCell.OwningColumn.HeaderText)
                                                         grid.BeginEdit(True)
                                                         grid.EditingControl.Text = "Mastitis"
                                                         f.ButtonSave.PerformClick()
                                                         f.Close()
                                                     End Sub))
        End Select
        Dim driver As New Answers(answers)
        Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes("Animal Records").Nodes("Cows in Herd")
        driver.Dispose()
        Log.AddRange(driver.Seen.Select(Function(s) "seen=" & s))
    End Sub

    ''' <summary>Ear number, name, breed and the weighings of the animal shown.</summary>
    Private Function Fields(f As frmAnimals) As String
        Return String.Join("|", Trim(Left(f.ComboBoxEarNumber.Text, 10)), f.TextBoxName.Text, Trim(Left(f.ComboBoxBreed.Text, 70)),
                           f.DataSetAnimals.Tables("Weighings").Rows.Count)
    End Function
End Module
