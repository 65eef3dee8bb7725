Imports System.Reflection
Imports BrisaTra

''' <summary>
''' Child's occurrence scenarios: after the start, the window is opened as the user opens it (the tree's Animal
''' Occurrences › Calf Occurrences, then the item clicked in the list) and used through its controls.
''' </summary>
Friend Module Occurrences

    Friend Sub Run(scenario As String, log As List(Of String))
        Dim warning As New Answer("frmWarning", Sub(f As frmWarning) f.ButtonOK.PerformClick())
        Dim seen As List(Of String)
        Select Case scenario
            Case "calving", "calving refused"
                StartMenu(warning)
                seen = Open("Calving", New Answer("frmCalving", Sub(f As frmCalving) Calve(f, scenario = "calving refused", log)),
                            New Answer("MessageBoxForm", "OK"), New Answer("MessageBoxForm", "No"))
            Case Else
                StartMenu(warning, New Answer("frmSelectBusiness", Sub(f As frmSelectBusiness) f.ButtonOK.PerformClick()))
                seen = Open("External Transfer", New Answer("frmExternalTransfer", Sub(f As frmExternalTransfer) Transfer(f, log)))
        End Select
        log.AddRange(seen.Select(Function(s) "seen=" & s))
    End Sub

    ''' <summary>Opens the list item's window from Calf Occurrences, answering the windows it opens.</summary>
    Private Function Open(item As String, ParamArray answers() As Answer) As List(Of String)
        Menu().TreeView1.SelectedNode = Menu().TreeView1.Nodes(0).Nodes("Animal Occurrences").Nodes("Calf Occurrences")
        Dim list = Menu().ClassListView1
        list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = item).Selected = True
        Dim driver As New Answers(answers)
        Raise(list, "OnClick", EventArgs.Empty)
        driver.Dispose()
        Return driver.Seen
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's click or key does. (The screens' Find prompt is placed over the active
    ''' window, which Mono knows only from a window manager, and the tests run without one.)
    ''' </summary>
    Private Sub Raise(control As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
    End Sub

    ''' <summary>Clicks a grid's cell (column -1: the row's header) as the user's mouse does.</summary>
    Friend Sub Click(grid As DataGridView, row As Integer, column As Integer)
        Dim cell = grid.GetCellDisplayRectangle(column, row, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
        Raise(grid, "OnMouseDown", e)
        Raise(grid, "OnMouseUp", e)
    End Sub

    ''' <summary>Deletes a grid's row as the user does: its header clicked, then the Delete key.</summary>
    Friend Sub Delete_Row(grid As DataGridView, row As Integer)
        Click(grid, row, -1)
        Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Delete))
    End Sub

    ''' <summary>Heifer H5, chosen with Enter, calves a black heifer and a bull calf to the first bull, Assisted.</summary>
    Private Sub Calve(f As frmCalving, beforeBirth As Boolean, log As List(Of String))
        log.Add("dams=" & f.ListBoxAnimals.Items.Count)
        f.ListBoxAnimals.SelectedIndex = f.ListBoxAnimals.FindString("H5")
        Raise(f.ListBoxAnimals, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        f.ComboBoxBull.SelectedIndex = 1
        f.ComboBoxCalvingScore.SelectedIndex = f.ComboBoxCalvingScore.FindString("Assisted")
        f.NumericBoxTotalAnimals.Value = 2
        Dim grid = f.ClassDataGridView1
        grid.Rows(0).SetValues("C11", 2, "Female")
        grid.Rows(1).SetValues("C12", 1, "Male")
        ' The colour typed as the user types it: the cell's look-up finds its code.
        grid.CurrentCell = grid.Rows(0).Cells(4)
        grid.BeginEdit(True)
        grid.EditingControl.Text = "black"
        grid.NotifyCurrentCellDirty(True)
        grid.CurrentCell = grid.Rows(0).Cells(5)
        log.Add("calves=" & grid.Rows.Count & ", colour=" & grid.Rows(0).Cells(3).Value)
        If beforeBirth Then f.DateTimePickerDate.Value = #12/31/2019#
        f.ButtonSave.PerformClick()
        log.Add("dams=" & f.ListBoxAnimals.Items.Count)
        f.ButtonExit.PerformClick()
    End Sub

    ''' <summary>To Hill Farm's Top Field: A7 moved, then B8 sold for 550, each picked with a click.</summary>
    Private Sub Transfer(f As frmExternalTransfer, log As List(Of String))
        log.Add("listed=" & f.ListBoxAnimals.Items.Count & ", to=" & String.Join(",", f.ComboBoxBusiness.Items.Cast(Of String).Select(Function(s) Trim(Microsoft.VisualBasic.Left(s, 70)))))
        f.ComboBoxBusiness.SelectedIndex = 1
        f.ComboBoxNewGroup.SelectedIndex = 1
        f.TextBoxVehicleNumber.Text = "AB12 CDE"
        For Each animal In {"A7", "B8"}
            f.ListBoxAnimals.SetSelected(f.ListBoxAnimals.FindString(animal), True)
            Raise(f.ListBoxAnimals, "OnClick", EventArgs.Empty)
            If animal = "B8" Then
                f.CheckBoxRecordAsSale.Checked = True
                f.TextBoxPrice.Text = "550.00"
            End If
            f.ButtonSave.PerformClick()
        Next
        log.Add("listed=" & f.ListBoxAnimals.Items.Count)
        f.ButtonExit.PerformClick()
    End Sub

End Module
