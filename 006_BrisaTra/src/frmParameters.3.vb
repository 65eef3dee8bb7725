Partial Public Class frmParameters
    Inherits Form

    ''' <summary>
    ''' Saves every setting on the form in a fixed order. Five UPDATE statements with no WHERE
    ''' clause each change all rows of their table, the herd number rows are replaced, Set_Flags is
    ''' called, the business name goes to the names file and the menu, Save_Flag is cleared and the
    ''' form closes. The steps are not grouped, so an exception part way leaves the tables already
    ''' written changed and skips the rest, including the close. Save_Flag is cleared before
    ''' Me.Close, so FormClosing then passes False to Save_It.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSave.Click

        ' Counter for both loops: months 1 to 12 of the forage values, then codes 1 to 3 of the
        ' herd numbers.
        Dim Code As Short
        ' Holds the number FreeFile hands out, so the names file is opened, written and closed on
        ' the same channel.
        Dim NamesFileNo As Short

        'update parameters file
        Dim SQLCommand As String
        ' Holds each value as text before it goes into SQL. The forage loop stores Val results
        ' here, so each Double becomes its string form. The herd loop stores the raw box text.
        Dim Desc As String = ""

        'Business Parameters 
        BusName = LSet(TextBoxBusinessName.Text, 32)
        ' BusName is set before anything else. The same 32-character padded value is later written
        ' to the names file and shown in the menu title and tree.
        SQLCommand = "UPDATE [Business Parameters] SET [Business Name] = '" & Replace(BusName, "'", "''") & "'"
        ' LSet pads each text value with spaces, or cuts it, to the column width. Every single
        ' quote is then doubled so it stays inside the quoted literal: "O'Hara" becomes "O''Hara"
        ' followed by spaces up to 32 characters.
        SQLCommand = SQLCommand & ",[Address 1] = '" & Replace(LSet(TextBoxAddress1.Text, 32), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Address 2] = '" & Replace(LSet(TextBoxAddress2.Text, 32), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Address 3] = '" & Replace(LSet(TextBoxAddress3.Text, 32), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Address 4] = '" & Replace(LSet(TextBoxAddress4.Text, 32), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Post Code] = '" & Replace(LSet(TextBoxPostCode.Text, 20), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Tel Number] = '" & Replace(LSet(TextBoxTelephone.Text, 20), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Fax Number] = '" & Replace(LSet(TextBoxFax.Text, 20), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Mobile Number] = '" & Replace(LSet(TextBoxMobile.Text, 20), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Email Address] = '" & Replace(LSet(TextBoxEmail.Text, 50), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[VAT Reg Number] = '" & Replace(LSet(TextBoxVATRegNumber.Text, 20), "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Holding Number] = '" & Replace(LSet(TextBoxHoldingNumber.Text, 15), "'", "''") & "'"
        ' The password is cut to 10 characters like any other text field, so longer input is saved
        ' truncated.
        SQLCommand = SQLCommand & ",[Password] = '" & Replace(LSet(TextBoxPassword.Text, 10), "'", "''") & "'"
        cn.Execute(SQLCommand)

        'Recording Parameters
        SQLCommand = "UPDATE [Recording Parameters] SET [Milk Region] = " & Abs(RadioButtonNonScottishMilk.Checked)
        ' Booleans become numbers here. Abs(True) is 1, and True converts to -1, so -2 * True is
        ' 2. Random checked gives 1 - 0 = 1, Fullwood checked gives 0 + 2 = 2, and with neither
        ' checked the result is 0. The milk region above gives 1 for the non-Scottish button and 0
        ' otherwise in the same way.
        SQLCommand = SQLCommand & ",[Milk Recording Method] = " & Abs(RadioButtonRandomRecording.Checked) - 2 * RadioButtonFullwoodRecording.Checked
        ' The text Format_Date returns is wrapped in # delimiters, the Access-style date literal
        ' form this SQL uses.
        SQLCommand = SQLCommand & ",[Last Recording Date] = #" & Format_Date(DateTimePickerLastRecording.Value) & "#"
        SQLCommand = SQLCommand & ",[Previous Recording Date] = #" & Format_Date(DateTimePickerPreviousRecording.Value) & "#"
        ' Val reads only the leading number of the text, so "14 days" saves 14 and an empty or
        ' non-numeric box saves 0. The same holds for every Val column in this method.
        SQLCommand = SQLCommand & ",[Inter Recording Change Trigger] = " & Val(TextBoxInterRecordingTrigger.Text)
        SQLCommand = SQLCommand & ",[Drop in Yield Trigger] = " & Val(TextBoxDropInYieldTrigger.Text)
        SQLCommand = SQLCommand & ",[Last Action List Date] = #" & Format_Date(DateTimePickerLastActionList.Value) & "#"
        SQLCommand = SQLCommand & ",[Period Covered by Action List] = " & Val(TextBoxActionListPeriod.Text)
        SQLCommand = SQLCommand & ",[Service Year Start Date] = #" & Format_Date(DateTimePickerServiceYearStart.Value) & "#"
        SQLCommand = SQLCommand & ",[Target days for 1st Service] = " & Val(TextBoxTargetDaysToFirstService.Text)
        SQLCommand = SQLCommand & ",[Financial Year Start Date] = #" & Format_Date(DateTimePickerFinancialYearStart.Value) & "#"
        SQLCommand = SQLCommand & ",[PD Period] = " & Val(TextBoxPDPeriod.Text)
        SQLCommand = SQLCommand & ",[Dry Period] = " & Val(TextBoxDryPeriod.Text)
        SQLCommand = SQLCommand & ",[Minimum Concentrates for Cows] = " & Val(TextBoxMinConcsForCows.Text)
        SQLCommand = SQLCommand & ",[Maximum Concentrates for Cows] = " & Val(TextBoxMaxConcsForCows.Text)
        SQLCommand = SQLCommand & ",[Minimum Concentrates for Heifers] = " & Val(TextBoxMinConcsForHeifers.Text)
        SQLCommand = SQLCommand & ",[Maximum Concentrates for Heifers] = " & Val(TextBoxMaxConcsForHeifers.Text)
        SQLCommand = SQLCommand & ",[In Parlour Concentrates Value] = " & Val(TextBoxInParlourConcsValue.Text)
        SQLCommand = SQLCommand & ",[Parlour Feeder Graduation] = " & Val(TextBoxFeederGraduation.Text)
        ' Stores 1 when potential yield is chosen and 0 when peak yield is.
        SQLCommand = SQLCommand & ",[Lead Feed Method] = " & Abs(RadioButtonPotentialYield.Checked)
        SQLCommand = SQLCommand & ",[Lead Feed Period] = " & Val(TextBoxLeadFeedPeriod.Text)
        SQLCommand = SQLCommand & ",[Feed Value for Cows] = " & Val(TextBoxCowsFeedValue.Text)
        SQLCommand = SQLCommand & ",[Feed Value for Heifers] = " & Val(TextBoxHeifersFeedValue.Text)
        ' A CheckState concatenates as its numeric value, so unchecked saves 0 and checked saves
        ' 1. The other CheckState columns in this method follow the same rule.
        SQLCommand = SQLCommand & ",[Feed Budgeting Required] = " & CheckBoxFeedBudgeting.CheckState
        SQLCommand = SQLCommand & ",[Maintain Bull Records] = " & CheckBoxBullPerformance.CheckState
        SQLCommand = SQLCommand & ",[Maintain Inseminator Records] = " & CheckBoxInseminatorsPerformance.CheckState
        SQLCommand = SQLCommand & ",[Maintain Calf Records] = " & CheckBoxCalfRecords.CheckState
        ' The list position itself is stored, so the order of items in the combo box must match
        ' the stored numbers. No selection saves -1.
        SQLCommand = SQLCommand & ",[Calf Business Number] = " & ComboBoxBusiness.SelectedIndex
        ' Calf_Location and Group_for_Calvings are fields set by the combo box handlers below, not
        ' read from the controls here. The save writes whatever they last held.
        SQLCommand = SQLCommand & ",[Calf Location] = '" & Replace(Calf_Location, "'", "''") & "'"
        SQLCommand = SQLCommand & ",[Calf Sex] = " & ComboBoxDefaultSex.SelectedIndex
        SQLCommand = SQLCommand & ",[Group for Calvings] = '" & Replace(Group_for_Calvings, "'", "''") & "'"
        cn.Execute(SQLCommand)

        'Forage Parameters
        SQLCommand = "UPDATE [Forage Parameters] SET "
        ' The twelve month boxes are separate controls, so the Select Case maps each loop value to
        ' its box while one UPDATE with a column per month is built.
        For Code = 1 To 12
            Select Case Code
                Case 1
                    Desc = Val(TextBoxForageValue1.Text)
                Case 2
                    Desc = Val(TextBoxForageValue2.Text)
                Case 3
                    Desc = Val(TextBoxForageValue3.Text)
                Case 4
                    Desc = Val(TextBoxForageValue4.Text)
                Case 5
                    Desc = Val(TextBoxForageValue5.Text)
                Case 6
                    Desc = Val(TextBoxForageValue6.Text)
                Case 7
                    Desc = Val(TextBoxForageValue7.Text)
                Case 8
                    Desc = Val(TextBoxForageValue8.Text)
                Case 9
                    Desc = Val(TextBoxForageValue9.Text)
                Case 10
                    Desc = Val(TextBoxForageValue10.Text)
                Case 11
                    Desc = Val(TextBoxForageValue11.Text)
                Case 12
                    Desc = Val(TextBoxForageValue12.Text)
            End Select
            ' Str puts a leading space before a positive number. Code 3 with a box of "2.5"
            ' therefore adds "[Month 3] = 2.5", and the column names carry that space.
            SQLCommand = SQLCommand & "[Month" & Str(Code) & "] = " & Desc
            ' The comma follows every month except the twelfth, so the SET list ends without a
            ' trailing separator.
            If Code < 12 Then
                SQLCommand = SQLCommand & ","
            End If
        Next

        cn.Execute(SQLCommand)

        'Premium Parameters 
        SQLCommand = "UPDATE [Premium Parameters] SET [Region] = " & Abs(RadioButtonNonScottishPremium.Checked)
        ' The enable check box only governs whether the three beef calf boxes below can be edited.
        ' Their values are saved whether or not it is checked.
        SQLCommand = SQLCommand & ",[Enable Beef Calf Premium] = " & CheckBoxBeefCalfPremium.CheckState
        SQLCommand = SQLCommand & ",[Beef Calf Limit] = " & Val(TextBoxBeefCalfLimit.Text)
        SQLCommand = SQLCommand & ",[Beef Calf Claimed] = " & Val(TextBoxBeefCalfClaimed.Text)
        SQLCommand = SQLCommand & ",[Beef Calf Value] = " & Val(TextBoxBeefCalfValue.Text)
        SQLCommand = SQLCommand & ",[Convert Males to Bulls] = " & CheckBoxConvertMalesToBulls.CheckState
        cn.Execute(SQLCommand)

        'Variable Values
        SQLCommand = "UPDATE [Misc Values] SET [Male Calf Weight] = " & Val(TextBoxMaleCalfWeight.Text)
        SQLCommand = SQLCommand & ",[Male Calf Value] = " & Val(TextBoxMaleCalfValue.Text)
        SQLCommand = SQLCommand & ",[Male DLWG] = " & Val(TextBoxMaleDLWG.Text)
        SQLCommand = SQLCommand & ",[Male Kill Out] = " & Val(TextBoxMaleKillOut.Text)
        SQLCommand = SQLCommand & ",[Female Calf Weight] = " & Val(TextBoxFemaleCalfWeight.Text)
        SQLCommand = SQLCommand & ",[Female Calf Value] = " & Val(TextBoxFemaleCalfValue.Text)
        SQLCommand = SQLCommand & ",[Female DLWG] = " & Val(TextBoxFemaleDLWG.Text)
        SQLCommand = SQLCommand & ",[Female Kill Out] = " & Val(TextBoxFemaleKillOut.Text)
        SQLCommand = SQLCommand & ",[Bull Calf Weight] = " & Val(TextBoxBullCalfWeight.Text)
        SQLCommand = SQLCommand & ",[Bull Calf Value] = " & Val(TextBoxBullCalfValue.Text)
        SQLCommand = SQLCommand & ",[Bull DLWG] = " & Val(TextBoxBullDLWG.Text)
        SQLCommand = SQLCommand & ",[Bull Kill Out] = " & Val(TextBoxBullKillOut.Text)
        SQLCommand = SQLCommand & ",[Pence Kg LWG] = " & Val(TextBoxPenceKgLWG.Text)
        SQLCommand = SQLCommand & ",[Cow Value] = " & Val(TextBoxCowValue.Text)
        SQLCommand = SQLCommand & ",[Bull Value] = " & Val(TextBoxBullValue.Text)
        ' Several of these check boxes are also passed to Set_Flags once all the tables have been
        ' written.
        SQLCommand = SQLCommand & ",[Verify Official Tags] = " & CheckBoxVerifyOfficialTags.CheckState
        SQLCommand = SQLCommand & ",[Show Official Tags on Reports] = " & CheckBoxShowOfficialTagsOnReports.CheckState
        SQLCommand = SQLCommand & ",[Sort Animals By Official Tag] = " & CheckBoxSortAnimalsByOfficialTag.CheckState
        SQLCommand = SQLCommand & ",[Double Spaced SRP] = " & CheckBoxDoubleSpacedSRP.CheckState
        SQLCommand = SQLCommand & ",[Stock Control in Pharmacy] = " & CheckBoxStockControlinPharmacy.CheckState
        SQLCommand = SQLCommand & ",[Go Direct to Animal Records] = " & CheckBoxGoDirectToAnimalRecords.CheckState
        SQLCommand = SQLCommand & ",[Generate Official Tags in Calvings] = " & CheckBoxGenerateOfficialTags.CheckState
        SQLCommand = SQLCommand & ",[Enable Management Groups] = " & CheckBoxEnableManagementGroups.CheckState
        SQLCommand = SQLCommand & ",[Record Purchase and Sales Invoices] = " & CheckBoxRecordPurchaseandSalesInvoices.CheckState
        SQLCommand = SQLCommand & ",[Use Traditional lists in Sales Returns] = " & CheckBoxTraditionalListsInSalesReturns.CheckState
        cn.Execute(SQLCommand)

        'Update Herd Numbers
        cn.Execute("DELETE * FROM [Herd Numbers]")
        ' Every herd number row is removed first and the table is rebuilt from the three boxes. A
        ' box the user has emptied therefore removes its row rather than leaving the old value.
        For Code = 1 To 3
            Select Case Code
                Case 1
                    Desc = TextBoxOfficialTag1.Text
                Case 2
                    Desc = TextBoxOfficialTag2.Text
                Case 3
                    Desc = TextBoxOfficialTag3.Text
            End Select
            ' Blank boxes are skipped, and each row keeps the number of its box. With only boxes 1
            ' and 3 filled, the table holds codes 1 and 3.
            If Trim(Desc) <> "" Then
                SQLCommand = "INSERT INTO [Herd Numbers] ([Code],[Desc])"
                ' The tag text is padded or cut to 32 characters and its quotes doubled, as the
                ' business fields are.
                SQLCommand = SQLCommand & " VALUES (" & Code & ",'" & Replace(LSet(Desc, 32), "'", "''") & "')"
                cn.Execute(SQLCommand)
            End If
        Next

        'Update IACS Parameters
        SQLCommand = "UPDATE [IACS Parameters] SET [Density Limit] = " & Val(TextBoxDensityLimit.Text)
        SQLCommand = SQLCommand & ",[LUs for Cows] = " & Val(TextBoxLUsForCows.Text)
        SQLCommand = SQLCommand & ",[LUs for Males under 2] = " & Val(TextBoxLUsForMalesUnder2.Text)
        SQLCommand = SQLCommand & ",[LUs for Males over 2] = " & Val(TextBoxLUsForMalesOver2.Text)
        SQLCommand = SQLCommand & ",[LUs for Heifers under 2] = " & Val(TextBoxLUsForHeifersUnder2.Text)
        SQLCommand = SQLCommand & ",[LUs for Heifers over 2] = " & Val(TextBoxLUsForHeifersOver2.Text)
        SQLCommand = SQLCommand & ",[LUs for Sheep] = " & Val(TextBoxLUsForSheep.Text)
        SQLCommand = SQLCommand & ",[Sheep Claimed] = " & Val(TextBoxSheepClaimed.Text)
        SQLCommand = SQLCommand & ",[LUs for Dairy Cows] = " & Val(TextBoxLUsForDairyCows.Text)
        SQLCommand = SQLCommand & ",[Dairy Cows Claimed] = " & Val(TextBoxDairyCowsClaimed.Text)
        SQLCommand = SQLCommand & ",[Forage Area] = " & Val(TextBoxForageArea.Text)
        cn.Execute(SQLCommand)

        'Change Flags
        Call Set_Flags(2, CheckBoxSortAnimalsByOfficialTag.CheckState)
        Call Set_Flags(3, CheckBoxStockControlinPharmacy.CheckState)
        Call Set_Flags(4, CheckBoxEnableManagementGroups.CheckState)
        ' Abs turns the radio button's Boolean into 1 or 0, matching the 0 and 1 of the check box
        ' states passed alongside it.
        Call Set_Flags(5, Abs(RadioButtonNonScottishPremium.Checked))
        Call Set_Flags(6, CheckBoxBeefCalfPremium.CheckState)
        Call Set_Flags(7, CheckBoxFeedBudgeting.CheckState)
        Call Set_Flags(9, CheckBoxRecordPurchaseandSalesInvoices.CheckState)
        Call Set_Flags(10, CheckBoxTraditionalListsInSalesReturns.CheckState)

        'update Names file
        NamesFileNo = FreeFile()
        ' The names file is opened for random access with 32-byte records, the same length as the
        ' padded BusName.
        FileOpen(NamesFileNo, NAMES_FILE, OpenMode.Random, , , 32)
        ' BusNum picks the record. True writes the string as fixed length with no length prefix,
        ' so the 32-character name fills exactly one record.
        FilePut(NamesFileNo, BusName, BusNum, True)
        FileClose(NamesFileNo)

        'update Menu Screen
        frmMenu.Text = APP_STRING & " : " & BusName
        ' The tree may have no nodes, so the root node is renamed only when one exists.
        If frmMenu.TreeView1.Nodes.Count > 0 Then
            frmMenu.TreeView1.Nodes(0).Text = BusName
        End If

        'reset flag
        Save_Flag = False

        'shut down screen
        Me.Close()

    End Sub

    ''' <summary>
    ''' Turning the premium on or off enables or disables its three value boxes together. Their
    ''' contents are kept while disabled.
    ''' </summary>
    Private Sub CheckBoxBeefCalfPremium_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxBeefCalfPremium.CheckStateChanged

        TextBoxBeefCalfLimit.Enabled = CheckBoxBeefCalfPremium.Checked
        ' The other two boxes copy the first box's Enabled state, so all three always agree.
        TextBoxBeefCalfClaimed.Enabled = TextBoxBeefCalfLimit.Enabled
        TextBoxBeefCalfValue.Enabled = TextBoxBeefCalfLimit.Enabled
        Save_Flag = True

    End Sub

    ''' <summary>
    ''' Check boxes with no dependent controls only mark the form as changed. WinForms raises this
    ''' event for changes made from code too, so setting the box programmatically also sets
    ''' Save_Flag.
    ''' </summary>
    Private Sub CheckBoxBullPerformance_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxBullPerformance.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxCalfRecords_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxCalfRecords.CheckStateChanged

        ' Calf records switch the business and default location choices on or off. The default sex
        ' and group choices are not touched here.
        ComboBoxBusiness.Enabled = CheckBoxCalfRecords.Checked
        ComboBoxDefaultLocation.Enabled = ComboBoxBusiness.Enabled
        Save_Flag = True

    End Sub

    Private Sub CheckBoxConvertMalesToBulls_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxConvertMalesToBulls.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxDoubleSpacedSRP_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxDoubleSpacedSRP.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxEnableManagementGroups_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxEnableManagementGroups.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxFeedBudgeting_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxFeedBudgeting.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxGenerateOfficialTags_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxGenerateOfficialTags.CheckStateChanged
        ' The official tag boxes can be edited only while tag generation is checked. Disabled
        ' boxes keep their text, and the save still writes it.
        TextBoxOfficialTag1.Enabled = CheckBoxGenerateOfficialTags.Checked
        TextBoxOfficialTag2.Enabled = TextBoxOfficialTag1.Enabled
        TextBoxOfficialTag3.Enabled = TextBoxOfficialTag1.Enabled
        Save_Flag = True
    End Sub

    Private Sub CheckBoxGoDirectToAnimalRecords_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxGoDirectToAnimalRecords.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxInseminatorsPerformance_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxInseminatorsPerformance.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxRecordPurchaseandSalesInvoices_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxRecordPurchaseandSalesInvoices.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxShowOfficialTagsOnReports_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxShowOfficialTagsOnReports.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxSortAnimalsByOfficialTag_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxSortAnimalsByOfficialTag.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxStockControlinPharmacy_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxStockControlinPharmacy.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxTraditionalListsInSalesReturns_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxTraditionalListsInSalesReturns.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub CheckBoxVerifyOfficialTags_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxVerifyOfficialTags.CheckStateChanged
        Save_Flag = True
    End Sub

    Private Sub ComboBoxBusiness_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxBusiness.SelectedIndexChanged

        Call Get_LocationList()
        Save_Flag = True

    End Sub

    Private Sub ComboBoxDefaultLocation_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxDefaultLocation.SelectedIndexChanged

        ' The value kept is characters 71 to 76 of the chosen item's text. LSet holds it at
        ' exactly six characters, so an item shorter than 71 characters yields six spaces.
        Calf_Location = LSet(Mid(ComboBoxDefaultLocation.SelectedItem, 71, 6), 6)
        Save_Flag = True

    End Sub

    Private Sub ComboBoxDefaultSex_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxDefaultSex.SelectedIndexChanged
        Save_Flag = True
    End Sub

    Private Sub ComboBoxGroupForCalvings_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxGroupForCalvings.SelectedIndexChanged

        ' The same six-character slice is taken from the group list's chosen item.
        Group_for_Calvings = LSet(Mid(ComboBoxGroupForCalvings.SelectedItem, 71, 6), 6)
        Save_Flag = True

    End Sub

    ''' <summary>
    ''' The date pickers mark the form as changed through TextChanged, which follows the date text
    ''' shown.
    ''' </summary>
    Private Sub DateTimePickerLastActionList_TextChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePickerLastActionList.TextChanged
        Save_Flag = True
    End Sub

    Private Sub DateTimePickerFinancialYearStart_TextChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePickerFinancialYearStart.TextChanged
        Save_Flag = True
    End Sub

    Private Sub DateTimePickerLastRecording_TextChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePickerLastRecording.TextChanged
        Save_Flag = True
    End Sub

    Private Sub DateTimePickerPreviousRecording_TextChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePickerPreviousRecording.TextChanged
        Save_Flag = True
    End Sub

    Private Sub DateTimePickerServiceYearStart_TextChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePickerServiceYearStart.TextChanged
        Save_Flag = True
    End Sub

    Private Sub frmParameters_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'check if ok to save
        e.Cancel = Save_It(Save_Flag, Sub() ButtonSave_Click(ButtonSave, New System.EventArgs()))
        If e.Cancel = False Then
            ' checkSQL runs only when the close is going ahead and sqlActive is set.
            If sqlActive = True Then
                Call checkSQL()
            End If
        End If

    End Sub

    Private Sub RadioButton_CheckedChanged(sender As System.Object, e As System.EventArgs) _
        Handles RadioButtonFullwoodRecording.CheckedChanged, RadioButtonRandomRecording.CheckedChanged, RadioButtonStandardRecording.CheckedChanged, _
        RadioButtonNonScottishMilk.CheckedChanged, RadioButtonScottishMilk.CheckedChanged, RadioButtonPotentialYield.CheckedChanged, _
        RadioButtonPeakYield.CheckedChanged, RadioButtonNonScottishPremium.CheckedChanged, RadioButtonScottishPremium.CheckedChanged
        ' One handler serves every radio button. Switching a pair raises it for both buttons,
        ' which simply sets the flag twice.
        Save_Flag = True
    End Sub

    Private Sub TextBox_Enter(sender As System.Object, e As System.EventArgs) _
        Handles TextBoxActionListPeriod.Enter, TextBoxBeefCalfClaimed.Enter, TextBoxBeefCalfLimit.Enter, TextBoxBeefCalfValue.Enter, _
        TextBoxBullCalfValue.Enter, TextBoxBullCalfWeight.Enter, TextBoxBullDLWG.Enter, TextBoxBullKillOut.Enter, _
        TextBoxBullValue.Enter, TextBoxCowValue.Enter, TextBoxCowsFeedValue.Enter, TextBoxDairyCowsClaimed.Enter, _
        TextBoxDensityLimit.Enter, TextBoxDropInYieldTrigger.Enter, TextBoxDryPeriod.Enter, TextBoxFeederGraduation.Enter, _
        TextBoxFemaleCalfValue.Enter, TextBoxFemaleCalfWeight.Enter, TextBoxFemaleDLWG.Enter, TextBoxFemaleKillOut.Enter, _
        TextBoxForageArea.Enter, TextBoxForageValue1.Enter, TextBoxForageValue2.Enter, TextBoxForageValue3.Enter, _
        TextBoxForageValue4.Enter, TextBoxForageValue5.Enter, TextBoxForageValue6.Enter, TextBoxForageValue7.Enter, _
        TextBoxForageValue8.Enter, TextBoxForageValue9.Enter, TextBoxForageValue10.Enter, TextBoxForageValue11.Enter, _
        TextBoxForageValue12.Enter, TextBoxHeifersFeedValue.Enter, TextBoxInParlourConcsValue.Enter, TextBoxInterRecordingTrigger.Enter, _
        TextBoxLUsForCows.Enter, TextBoxLUsForDairyCows.Enter, TextBoxLUsForHeifersOver2.Enter, TextBoxLUsForHeifersUnder2.Enter, _
        TextBoxLUsForMalesOver2.Enter, TextBoxLUsForMalesUnder2.Enter, TextBoxLUsForSheep.Enter, TextBoxLeadFeedPeriod.Enter, _
        TextBoxMaleCalfValue.Enter, TextBoxMaleCalfWeight.Enter, TextBoxMaleDLWG.Enter, TextBoxMaleKillOut.Enter, _
        TextBoxMaxConcsForCows.Enter, TextBoxMaxConcsForHeifers.Enter, TextBoxMinConcsForCows.Enter, TextBoxMinConcsForHeifers.Enter, _
        TextBoxPDPeriod.Enter, TextBoxPenceKgLWG.Enter, TextBoxSheepClaimed.Enter, TextBoxTargetDaysToFirstService.Enter, _
        TextBoxMobile.Enter, TextBoxVATRegNumber.Enter, TextBoxOfficialTag1.Enter, TextBoxOfficialTag2.Enter, _
        TextBoxOfficialTag3.Enter
        ' Selecting the whole text on entry lets the first key typed replace the old value rather
        ' than add to it.
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Return moves on to the next box as Tab does. A box whose Tag is a number format takes
    ''' digits and the decimal point only.
    ''' </summary>
    Private Sub TextBox_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) _
        Handles TextBoxActionListPeriod.KeyPress, TextBoxBeefCalfClaimed.KeyPress, TextBoxBeefCalfLimit.KeyPress, TextBoxBeefCalfValue.KeyPress, _
        TextBoxBullCalfValue.KeyPress, TextBoxBullCalfWeight.KeyPress, TextBoxBullDLWG.KeyPress, TextBoxBullKillOut.KeyPress, _
        TextBoxBullValue.KeyPress, TextBoxCowValue.KeyPress, TextBoxCowsFeedValue.KeyPress, TextBoxDairyCowsClaimed.KeyPress, _
        TextBoxDensityLimit.KeyPress, TextBoxDropInYieldTrigger.KeyPress, TextBoxDryPeriod.KeyPress, TextBoxFeederGraduation.KeyPress, _
        TextBoxFemaleCalfValue.KeyPress, TextBoxFemaleCalfWeight.KeyPress, TextBoxFemaleDLWG.KeyPress, TextBoxFemaleKillOut.KeyPress, _
        TextBoxForageArea.KeyPress, TextBoxForageValue1.KeyPress, TextBoxForageValue2.KeyPress, TextBoxForageValue3.KeyPress, _
        TextBoxForageValue4.KeyPress, TextBoxForageValue5.KeyPress, TextBoxForageValue6.KeyPress, TextBoxForageValue7.KeyPress, _
        TextBoxForageValue8.KeyPress, TextBoxForageValue9.KeyPress, TextBoxForageValue10.KeyPress, TextBoxForageValue11.KeyPress, _
        TextBoxForageValue12.KeyPress, TextBoxHeifersFeedValue.KeyPress, TextBoxInParlourConcsValue.KeyPress, TextBoxInterRecordingTrigger.KeyPress, _
        TextBoxLUsForCows.KeyPress, TextBoxLUsForDairyCows.KeyPress, TextBoxLUsForHeifersOver2.KeyPress, TextBoxLUsForHeifersUnder2.KeyPress, _
        TextBoxLUsForMalesOver2.KeyPress, TextBoxLUsForMalesUnder2.KeyPress, TextBoxLUsForSheep.KeyPress, TextBoxLeadFeedPeriod.KeyPress, _
        TextBoxMaleCalfValue.KeyPress, TextBoxMaleCalfWeight.KeyPress, TextBoxMaleDLWG.KeyPress, TextBoxMaleKillOut.KeyPress, _
        TextBoxMaxConcsForCows.KeyPress, TextBoxMaxConcsForHeifers.KeyPress, TextBoxMinConcsForCows.KeyPress, TextBoxMinConcsForHeifers.KeyPress, _
        TextBoxPDPeriod.KeyPress, TextBoxPenceKgLWG.KeyPress, TextBoxSheepClaimed.KeyPress, TextBoxTargetDaysToFirstService.KeyPress, _
        TextBoxMobile.KeyPress, TextBoxVATRegNumber.KeyPress, TextBoxOfficialTag1.KeyPress, TextBoxOfficialTag2.KeyPress, _
        TextBoxOfficialTag3.KeyPress
        ' sender is the box that raised the event. It supplies the Tag checked below and is the
        ' starting point for moving focus.
        Dim Box As TextBox = sender

        ' Return is marked handled so the box does not take it. Focus then moves forward through
        ' tab stops, including nested controls, and wraps to the first after the last.
        If e.KeyChar = vbCr Then
            e.Handled = True
            SelectNextControl(Box, True, True, True, True)
        ElseIf Microsoft.VisualBasic.Left(Box.Tag, 1) = "#" And Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = "." Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The number typed is shown in the format its Tag holds, as Load shows the stored value.
    ''' </summary>
    Private Sub TextBox_Leave(sender As System.Object, e As System.EventArgs) _
        Handles TextBoxActionListPeriod.Leave, TextBoxBeefCalfClaimed.Leave, TextBoxBeefCalfLimit.Leave, TextBoxBeefCalfValue.Leave, _
        TextBoxBullCalfValue.Leave, TextBoxBullCalfWeight.Leave, TextBoxBullDLWG.Leave, TextBoxBullKillOut.Leave, _
        TextBoxBullValue.Leave, TextBoxCowValue.Leave, TextBoxCowsFeedValue.Leave, TextBoxDairyCowsClaimed.Leave, _
        TextBoxDensityLimit.Leave, TextBoxDropInYieldTrigger.Leave, TextBoxDryPeriod.Leave, TextBoxFeederGraduation.Leave, _
        TextBoxFemaleCalfValue.Leave, TextBoxFemaleCalfWeight.Leave, TextBoxFemaleDLWG.Leave, TextBoxFemaleKillOut.Leave, _
        TextBoxForageArea.Leave, TextBoxForageValue1.Leave, TextBoxForageValue2.Leave, TextBoxForageValue3.Leave, _
        TextBoxForageValue4.Leave, TextBoxForageValue5.Leave, TextBoxForageValue6.Leave, TextBoxForageValue7.Leave, _
        TextBoxForageValue8.Leave, TextBoxForageValue9.Leave, TextBoxForageValue10.Leave, TextBoxForageValue11.Leave, _
        TextBoxForageValue12.Leave, TextBoxHeifersFeedValue.Leave, TextBoxInParlourConcsValue.Leave, TextBoxInterRecordingTrigger.Leave, _
        TextBoxLUsForCows.Leave, TextBoxLUsForDairyCows.Leave, TextBoxLUsForHeifersOver2.Leave, TextBoxLUsForHeifersUnder2.Leave, _
        TextBoxLUsForMalesOver2.Leave, TextBoxLUsForMalesUnder2.Leave, TextBoxLUsForSheep.Leave, TextBoxLeadFeedPeriod.Leave, _
        TextBoxMaleCalfValue.Leave, TextBoxMaleCalfWeight.Leave, TextBoxMaleDLWG.Leave, TextBoxMaleKillOut.Leave, _
        TextBoxMaxConcsForCows.Leave, TextBoxMaxConcsForHeifers.Leave, TextBoxMinConcsForCows.Leave, TextBoxMinConcsForHeifers.Leave, _
        TextBoxPDPeriod.Leave, TextBoxPenceKgLWG.Leave, TextBoxSheepClaimed.Leave, TextBoxTargetDaysToFirstService.Leave
        ' sender is the box being left, so one handler serves every listed box.
        Dim Box As TextBox = sender

        ' With a Tag of "#0.00", typing "3.5" shows "3.50" and an empty box shows "0.00". When the
        ' text changes this way, TextChanged marks the form as changed. The mobile, VAT and
        ' official tag boxes are not in this list, so their text stays as typed.
        Box.Text = Format(Val(Box.Text), Box.Tag)

    End Sub

    Private Sub TextBox_TextChanged(sender As System.Object, e As System.EventArgs) _
        Handles TextBoxActionListPeriod.TextChanged, TextBoxBeefCalfClaimed.TextChanged, TextBoxBeefCalfLimit.TextChanged, TextBoxBeefCalfValue.TextChanged, _
        TextBoxBullCalfValue.TextChanged, TextBoxBullCalfWeight.TextChanged, TextBoxBullDLWG.TextChanged, TextBoxBullKillOut.TextChanged, _
        TextBoxBullValue.TextChanged, TextBoxCowValue.TextChanged, TextBoxCowsFeedValue.TextChanged, TextBoxDairyCowsClaimed.TextChanged, _
        TextBoxDensityLimit.TextChanged, TextBoxDropInYieldTrigger.TextChanged, TextBoxDryPeriod.TextChanged, TextBoxFeederGraduation.TextChanged, _
        TextBoxFemaleCalfValue.TextChanged, TextBoxFemaleCalfWeight.TextChanged, TextBoxFemaleDLWG.TextChanged, TextBoxFemaleKillOut.TextChanged, _
        TextBoxForageArea.TextChanged, TextBoxForageValue1.TextChanged, TextBoxForageValue2.TextChanged, TextBoxForageValue3.TextChanged, _
        TextBoxForageValue4.TextChanged, TextBoxForageValue5.TextChanged, TextBoxForageValue6.TextChanged, TextBoxForageValue7.TextChanged, _
        TextBoxForageValue8.TextChanged, TextBoxForageValue9.TextChanged, TextBoxForageValue10.TextChanged, TextBoxForageValue11.TextChanged, _
        TextBoxForageValue12.TextChanged, TextBoxHeifersFeedValue.TextChanged, TextBoxInParlourConcsValue.TextChanged, TextBoxInterRecordingTrigger.TextChanged, _
        TextBoxLUsForCows.TextChanged, TextBoxLUsForDairyCows.TextChanged, TextBoxLUsForHeifersOver2.TextChanged, TextBoxLUsForHeifersUnder2.TextChanged, _
        TextBoxLUsForMalesOver2.TextChanged, TextBoxLUsForMalesUnder2.TextChanged, TextBoxLUsForSheep.TextChanged, TextBoxLeadFeedPeriod.TextChanged, _
        TextBoxMaleCalfValue.TextChanged, TextBoxMaleCalfWeight.TextChanged, TextBoxMaleDLWG.TextChanged, TextBoxMaleKillOut.TextChanged, _
        TextBoxMaxConcsForCows.TextChanged, TextBoxMaxConcsForHeifers.TextChanged, TextBoxMinConcsForCows.TextChanged, TextBoxMinConcsForHeifers.TextChanged, _
        TextBoxPDPeriod.TextChanged, TextBoxPenceKgLWG.TextChanged, TextBoxSheepClaimed.TextChanged, TextBoxTargetDaysToFirstService.TextChanged, _
        TextBoxMobile.TextChanged, TextBoxVATRegNumber.TextChanged, TextBoxOfficialTag1.TextChanged, TextBoxOfficialTag2.TextChanged, _
        TextBoxOfficialTag3.TextChanged
        ' Only the boxes listed here set Save_Flag when typed in. The business name, address, post
        ' code, telephone, fax, email and password boxes are not among them.
        Save_Flag = True
    End Sub

    ''' <summary>
    ''' A tag that fits none of the formats in DAT\CATTAGS.DAT, or fails the UK check digit, is
    ''' marked until it is corrected. A blank box is not saved, so it is not checked.
    ''' </summary>
    Private Sub TextBoxOfficialTag_Validated(sender As System.Object, e As System.EventArgs) _
        Handles TextBoxOfficialTag1.Validated, TextBoxOfficialTag2.Validated, TextBoxOfficialTag3.Validated
        ' sender is whichever of the three official tag boxes has just been validated.
        Dim Box As TextBox = sender

        ' AndAlso skips IsInvalidTag when the box is blank. The values 1 and 99 are passed to it
        ' as they stand.
        If Trim(Box.Text) <> "" AndAlso IsInvalidTag(Box.Text, 1, 99) Then
            ' The box's Tag supplies the field name shown in the message.
            ErrorProvider1.SetError(Box, "Invalid " & Box.Tag)
        Else
            ' An empty message clears any earlier mark once the tag is accepted or the box is
            ' emptied.
            ErrorProvider1.SetError(Box, "")
        End If

    End Sub


End Class
