' Fills the parameters form from several settings tables when it opens. Each table is read in turn
' through the shared Params recordset, opened forward-only, read from its current record and
' closed before the next table is opened, since an ADO recordset cannot be reopened while still
' open. The handler first builds the caption, sets colours and drops the milk tabs when MilkFlag
' is off. It then fills the code lists that later lookups need, copies the stored values into the
' controls using each text box's Tag as its format string, and finally clears Save_Flag.
Partial Public Class frmParameters
    Inherits System.Windows.Forms.Form

    Private Sub frmParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caption is APP_NAME, a full stop and space, the designer caption, a colon and space,
        ' then BusName.
        Text = APP_NAME & ". " & Text & ": " & BusName

        Call setFormControlsColour(Me, True)

        Dim idx As Short

        ' Each pass removes whatever tab sits at index 1, and the later tabs shift down one place,
        ' so four passes remove the four tabs after the first. With tabs 0 to 5, tabs 0 and 5
        ' remain.
        If Not MilkFlag Then
            For idx = 1 To 4
                TabControl1.Controls.RemoveAt(1)
            Next
        End If

        ' Every field is read from the record the recordset opens on, so this table and the other
        ' single-record tables below are expected to hold at least one row; at EOF, reading a
        ' field raises an error.
        Params.Open("SELECT * FROM [Business Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        TextBoxBusinessName.Text = Trim(Params.Fields("Business Name").Value)
        TextBoxAddress1.Text = Trim(Params.Fields("Address 1").Value)
        TextBoxAddress2.Text = Trim(Params.Fields("Address 2").Value)
        TextBoxAddress3.Text = Trim(Params.Fields("Address 3").Value)
        TextBoxAddress4.Text = Trim(Params.Fields("Address 4").Value)
        TextBoxPostCode.Text = Trim(Params.Fields("Post Code").Value)
        TextBoxTelephone.Text = Trim(Params.Fields("Tel Number").Value)
        TextBoxFax.Text = Trim(Params.Fields("Fax Number").Value)
        TextBoxMobile.Text = Trim(Params.Fields("Mobile Number").Value)
        TextBoxEmail.Text = Trim(Params.Fields("Email Address").Value)
        TextBoxVATRegNumber.Text = Trim(Params.Fields("VAT Reg Number").Value)
        TextBoxHoldingNumber.Text = Trim(Params.Fields("Holding Number").Value)
        TextBoxPassword.Text = Trim(Params.Fields("Password").Value)

        Params.Close()

        ' The business list and the Group Codes list are filled here, before the recording
        ' parameters are read, because the stored calf business number and calving group are later
        ' matched against these lists' items.
        Get_BusinessList()
        Call Load_Codes("Group Codes", ComboBoxGroupForCalvings, "", True, False)

        Params.Open("SELECT * FROM [Recording Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        ' A stored value outside the listed cases checks neither button, so the radio buttons keep
        ' their designer state. The other Select Case blocks for method, lead feed and premium
        ' region work the same way.
        Select Case Params.Fields("Milk Region").Value
            Case 0 : RadioButtonScottishMilk.Checked = True
            Case 1 : RadioButtonNonScottishMilk.Checked = True
        End Select

        Select Case Params.Fields("Milk Recording Method").Value
            Case 0 : RadioButtonStandardRecording.Checked = True
            Case 1 : RadioButtonRandomRecording.Checked = True
            Case 2 : RadioButtonFullwoodRecording.Checked = True
        End Select

        DateTimePickerLastRecording.Value = Params.Fields("Last Recording Date").Value
        DateTimePickerPreviousRecording.Value = Params.Fields("Previous Recording Date").Value
        ' Format takes the text box's Tag as its pattern, so each box's display format is set on
        ' the control and not in this code.
        TextBoxInterRecordingTrigger.Text = Format(Params.Fields("Inter Recording Change Trigger").Value, TextBoxInterRecordingTrigger.Tag)
        TextBoxDropInYieldTrigger.Text = Format(Params.Fields("Drop in Yield Trigger").Value, TextBoxDropInYieldTrigger.Tag)

        DateTimePickerLastActionList.Value = Params.Fields("Last Action List Date").Value
        TextBoxActionListPeriod.Text = Format(Params.Fields("Period Covered by Action List").Value, TextBoxActionListPeriod.Tag)

        DateTimePickerServiceYearStart.Value = Params.Fields("Service Year Start Date").Value
        TextBoxTargetDaysToFirstService.Text = Format(Params.Fields("Target days for 1st Service").Value, TextBoxTargetDaysToFirstService.Tag)

        DateTimePickerFinancialYearStart.Value = Params.Fields("Financial Year Start Date").Value

        TextBoxPDPeriod.Text = Format(Params.Fields("PD Period").Value, TextBoxPDPeriod.Tag)
        TextBoxDryPeriod.Text = Format(Params.Fields("Dry Period").Value, TextBoxDryPeriod.Tag)

        TextBoxMinConcsForCows.Text = Format(Params.Fields("Minimum Concentrates for Cows").Value, TextBoxMinConcsForCows.Tag)
        TextBoxMaxConcsForCows.Text = Format(Params.Fields("Maximum Concentrates for Cows").Value, TextBoxMaxConcsForCows.Tag)
        TextBoxMinConcsForHeifers.Text = Format(Params.Fields("Minimum Concentrates for Heifers").Value, TextBoxMinConcsForHeifers.Tag)
        TextBoxMaxConcsForHeifers.Text = Format(Params.Fields("Maximum Concentrates for Heifers").Value, TextBoxMaxConcsForHeifers.Tag)
        TextBoxInParlourConcsValue.Text = Format(Params.Fields("In Parlour Concentrates Value").Value, TextBoxInParlourConcsValue.Tag)
        TextBoxFeederGraduation.Text = Format(Params.Fields("Parlour Feeder Graduation").Value, TextBoxFeederGraduation.Tag)

        Select Case Params.Fields("Lead Feed Method").Value
            Case 0 : RadioButtonPeakYield.Checked = True
            Case 1 : RadioButtonPotentialYield.Checked = True
        End Select

        TextBoxLeadFeedPeriod.Text = Format(Params.Fields("Lead Feed Period").Value, TextBoxLeadFeedPeriod.Tag)
        TextBoxCowsFeedValue.Text = Format(Params.Fields("Feed Value for Cows").Value, TextBoxCowsFeedValue.Tag)
        TextBoxHeifersFeedValue.Text = Format(Params.Fields("Feed Value for Heifers").Value, TextBoxHeifersFeedValue.Tag)
        ' The stored number is converted directly to a CheckState, where 0 means Unchecked, 1
        ' means Checked and 2 means Indeterminate. Each check box below is filled the same way.
        CheckBoxFeedBudgeting.CheckState = Params.Fields("Feed Budgeting Required").Value
        CheckBoxBullPerformance.CheckState = Params.Fields("Maintain Bull Records").Value
        CheckBoxInseminatorsPerformance.CheckState = Params.Fields("Maintain Inseminator Records").Value
        CheckBoxCalfRecords.CheckState = Params.Fields("Maintain Calf Records").Value

        ' Math.Min clamps the stored number to the last index in the list. With a stored 5 and
        ' three businesses, index 2 is selected. With an empty list, the result is -1, which
        ' selects nothing.
        ComboBoxBusiness.SelectedIndex = Math.Min(Params.Fields("Calf Business Number").Value, ComboBoxBusiness.Items.Count - 1)
        Call List_Exact(ComboBoxDefaultLocation, Params.Fields("Calf Location").Value, 71, 6)
        ComboBoxDefaultSex.SelectedIndex = Params.Fields("Calf Sex").Value
        ' The list searched here was filled by the Load_Codes call near the top, so that call must
        ' stay before this one.
        Call List_Exact(ComboBoxGroupForCalvings, Params.Fields("Group for Calvings").Value, 71, 6)
        Params.Close()

        Dim buf As String

        Params.Open("SELECT * FROM [Forage Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        ' Str puts a leading space in front of a positive number, so the column names come out as
        ' "Month 1" to "Month 12". All twelve values use the first forage box's Tag as their
        ' format.
        For idx = 1 To 12
            buf = Format(Params.Fields("Month" & Str(idx)).Value, TextBoxForageValue1.Tag)
            Select Case idx
                Case 1 : TextBoxForageValue1.Text = buf
                Case 2 : TextBoxForageValue2.Text = buf
                Case 3 : TextBoxForageValue3.Text = buf
                Case 4 : TextBoxForageValue4.Text = buf
                Case 5 : TextBoxForageValue5.Text = buf
                Case 6 : TextBoxForageValue6.Text = buf
                Case 7 : TextBoxForageValue7.Text = buf
                Case 8 : TextBoxForageValue8.Text = buf
                Case 9 : TextBoxForageValue9.Text = buf
                Case 10 : TextBoxForageValue10.Text = buf
                Case 11 : TextBoxForageValue11.Text = buf
                Case 12 : TextBoxForageValue12.Text = buf
            End Select

        Next
        Params.Close()

        Params.Open("SELECT * FROM [Premium Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)

        Select Case Params.Fields("Region").Value
            Case 0 : RadioButtonScottishPremium.Checked = True
            Case 1 : RadioButtonNonScottishPremium.Checked = True
        End Select

        CheckBoxBeefCalfPremium.CheckState = Params.Fields("Enable Beef Calf Premium").Value

        ' This is the one place the handler writes back to the database. A limit above 32000 is
        ' saved as 0 through the optimistic lock before it is shown, so a stored 40000 appears as
        ' 0 and stays 0.
        If Params.Fields("Beef Calf Limit").Value > 32000 Then
            Params.Fields("Beef Calf Limit").Value = 0
            Params.Update()
        End If
        TextBoxBeefCalfLimit.Text = Format(Params.Fields("Beef Calf Limit").Value, TextBoxBeefCalfLimit.Tag)
        TextBoxBeefCalfClaimed.Text = Format(Params.Fields("Beef Calf Claimed").Value, TextBoxBeefCalfClaimed.Tag)

        TextBoxBeefCalfValue.Text = Format(Params.Fields("Beef Calf Value").Value, TextBoxBeefCalfValue.Tag)

        CheckBoxConvertMalesToBulls.CheckState = Params.Fields("Convert Males to Bulls").Value
        Params.Close()

        Params.Open("SELECT * FROM [Misc Values]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        TextBoxMaleCalfWeight.Text = Format(Params.Fields("Male Calf Weight").Value, TextBoxMaleCalfWeight.Tag)
        TextBoxMaleCalfValue.Text = Format(Params.Fields("Male Calf Value").Value, TextBoxMaleCalfValue.Tag)
        TextBoxMaleDLWG.Text = Format(Params.Fields("Male DLWG").Value, TextBoxMaleDLWG.Tag)
        TextBoxMaleKillOut.Text = Format(Params.Fields("Male Kill Out").Value, TextBoxMaleKillOut.Tag)
        TextBoxFemaleCalfWeight.Text = Format(Params.Fields("Female Calf Weight").Value, TextBoxFemaleCalfWeight.Tag)
        TextBoxFemaleCalfValue.Text = Format(Params.Fields("Female Calf Value").Value, TextBoxFemaleCalfValue.Tag)
        TextBoxFemaleDLWG.Text = Format(Params.Fields("Female DLWG").Value, TextBoxFemaleDLWG.Tag)
        TextBoxFemaleKillOut.Text = Format(Params.Fields("Female Kill Out").Value, TextBoxFemaleKillOut.Tag)
        TextBoxBullCalfWeight.Text = Format(Params.Fields("Bull Calf Weight").Value, TextBoxBullCalfWeight.Tag)
        TextBoxBullCalfValue.Text = Format(Params.Fields("Bull Calf Value").Value, TextBoxBullCalfValue.Tag)
        TextBoxBullDLWG.Text = Format(Params.Fields("Bull DLWG").Value, TextBoxBullDLWG.Tag)
        TextBoxBullKillOut.Text = Format(Params.Fields("Bull Kill Out").Value, TextBoxBullKillOut.Tag)
        TextBoxPenceKgLWG.Text = Format(Params.Fields("Pence Kg LWG").Value, TextBoxPenceKgLWG.Tag)
        TextBoxCowValue.Text = Format(Params.Fields("Cow Value").Value, TextBoxCowValue.Tag)
        TextBoxBullValue.Text = Format(Params.Fields("Bull Value").Value, TextBoxBullValue.Tag)
        CheckBoxVerifyOfficialTags.CheckState = Params.Fields("Verify Official Tags").Value
        CheckBoxShowOfficialTagsOnReports.CheckState = Params.Fields("Show Official Tags on Reports").Value
        CheckBoxSortAnimalsByOfficialTag.CheckState = Params.Fields("Sort Animals By Official Tag").Value
        CheckBoxDoubleSpacedSRP.CheckState = Params.Fields("Double Spaced SRP").Value
        CheckBoxStockControlinPharmacy.CheckState = Params.Fields("Stock Control in Pharmacy").Value
        CheckBoxGoDirectToAnimalRecords.CheckState = Params.Fields("Go Direct to Animal Records").Value
        CheckBoxGenerateOfficialTags.CheckState = Params.Fields("Generate Official Tags in Calvings").Value
        CheckBoxEnableManagementGroups.CheckState = Params.Fields("Enable Management Groups").Value
        CheckBoxRecordPurchaseandSalesInvoices.CheckState = Params.Fields("Record Purchase and Sales Invoices").Value
        ' The check box still shows its stored state, but the user can change it only when
        ' OPT_FLAG(5) is nonzero.
        CheckBoxRecordPurchaseandSalesInvoices.Enabled = OPT_FLAG(5) <> 0
        CheckBoxTraditionalListsInSalesReturns.CheckState = Params.Fields("Use Traditional lists in Sales Returns").Value

        Params.Close()

        ' This table is walked row by row instead of reading one record. Only codes 1 to 3 fill a
        ' tag box, and any other code is skipped. A code with no row leaves its box unchanged, and
        ' if a code occurs twice, the later row's description wins.
        Params.Open("SELECT * FROM [Herd Numbers] ORDER BY [Code] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not Params.EOF
            buf = Trim(Params.Fields("Desc").Value)
            Select Case Params.Fields("Code").Value
                Case 1 : TextBoxOfficialTag1.Text = buf
                Case 2 : TextBoxOfficialTag2.Text = buf
                Case 3 : TextBoxOfficialTag3.Text = buf
            End Select
            Params.MoveNext()
        Loop
        Params.Close()

        ' Like the other parameter tables, IACS Parameters is read from its current record only,
        ' and each value is formatted with its box's Tag.
        Params.Open("SELECT * FROM [IACS Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic)
        TextBoxDensityLimit.Text = Format(Params.Fields("Density Limit").Value, TextBoxDensityLimit.Tag)
        TextBoxLUsForCows.Text = Format(Params.Fields("LUs for Cows").Value, TextBoxLUsForCows.Tag)
        TextBoxLUsForMalesUnder2.Text = Format(Params.Fields("LUs for Males under 2").Value, TextBoxLUsForMalesUnder2.Tag)
        TextBoxLUsForMalesOver2.Text = Format(Params.Fields("LUs for Males over 2").Value, TextBoxLUsForMalesOver2.Tag)
        TextBoxLUsForHeifersUnder2.Text = Format(Params.Fields("LUs for Heifers under 2").Value, TextBoxLUsForHeifersUnder2.Tag)
        TextBoxLUsForHeifersOver2.Text = Format(Params.Fields("LUs for Heifers over 2").Value, TextBoxLUsForHeifersOver2.Tag)
        TextBoxLUsForSheep.Text = Format(Params.Fields("LUs for Sheep").Value, TextBoxLUsForSheep.Tag)
        TextBoxSheepClaimed.Text = Format(Params.Fields("Sheep Claimed").Value, TextBoxSheepClaimed.Tag)
        TextBoxLUsForDairyCows.Text = Format(Params.Fields("LUs for Dairy Cows").Value, TextBoxLUsForDairyCows.Tag)
        TextBoxDairyCowsClaimed.Text = Format(Params.Fields("Dairy Cows Claimed").Value, TextBoxDairyCowsClaimed.Tag)
        TextBoxForageArea.Text = Format(Params.Fields("Forage Area").Value, TextBoxForageArea.Tag)
        Params.Close()

        ' Save_Flag is cleared only after every control has been filled, so the values just loaded
        ' count as unchanged.
        Save_Flag = False
    End Sub

End Class
