''' <summary>
''' A form for viewing or printing reports of the farm's code lists. Each radio button's
''' CheckedChanged handler calls Set_Options with a fixed index from 0 to 9. Set_Options stores a
''' matching title and a report number one higher than that index. The Display and Print buttons
''' then call Print_Report, which builds the report name "CATREP" plus that number, adds a selection
''' formula for the drug and group reports, and passes everything to View_Report.
''' </summary>
Public Class frmCodeListReports
    ''' <summary>
    ''' One-based report number, always the Set_Options index plus one, so breed codes (index 0)
    ''' give 1 and the report name CATREP1; the default of 1 matches breed codes.
    ''' </summary>
    Private Report_Number As Short = 1
    ''' <summary>
    ''' Report title handed to View_Report; it is assigned only in Set_Options.
    ''' </summary>
    Private Report_Title As String

    Private Sub ButtonDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDisplay.Click
        ' Mode 0 shows the report directly, without the print dialog.
        Call Print_Report(0)
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Call Show_Help(Me, 11004)
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Mode 1 asks for a printer and copy count before the report is produced.
        Call Print_Report(1)
    End Sub

    Private Sub frmCodeListReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        Call setFormControlsColour(Me, True)
        '^---Set form and control colours

        'If pharmacy in use change drug codes report
        If StockFlag <> 0 Then
            ' Only the label changes here; Set_Options picks the matching "Drugs in Pharmacy"
            ' title when the button is checked.
            Me.RadioButtonDrugCodes.Text = "Drugs in Pharmacy:"
        End If
        ' The flags are combined with a bitwise Or, so the button is enabled when either flag is
        ' nonzero.
        Me.RadioButtonGroupCodes.Enabled = (GroupFlag Or MilkFlag)
    End Sub

    ''' <summary>
    ''' Index is the output mode: 0 displays and 1 prints. It is passed straight on to View_Report.
    ''' </summary>
    Private Sub Print_Report(ByVal Index As Short)

        Dim SQLstring As String = ""
        Dim LetterAdded As String = ""


        Select Case Report_Number
            ' These cases use the one-based number, so case 5 is drug codes (Set_Options index 4)
            ' and case 7 is group codes (index 6).
            Case 5 'Drugs/Pharmacy
                If StockFlag Then
                    ' With pharmacy in use, the report name becomes CATREP5a, and only rows whose
                    ' Expired field is 0 are selected.
                    LetterAdded = "a" 'use modified CATREP5a-----
                    SQLstring = "{Pharmacy.Expired} = 0"
                End If

            Case 7 'Group codes
                ' LSet pads "0000" with spaces to six characters ("0000" plus two spaces), so the
                ' formula leaves out the group stored under that padded code.
                SQLstring = "{Group_Codes.Code} <> '" & LSet("0000", 6) & "'"
        End Select

        'now choose to display, print or print to
        If Index = 1 Then
            ' Cancelling the dialog ends the call, so no report is produced.
            If Me.PrintDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        End If

        ' Copies and printer name are read from PrintDialog1 even when only displaying; for
        ' example, drug codes with pharmacy in use give the report name "CATREP5a".
        Call View_Report(Report_Title, "CATREP" & ToStr(Report_Number) & LetterAdded, "", "", SQLstring, Index, Me.PrintDialog1.PrinterSettings.Copies, 0, "", "", "", 100, False, Me.PrintDialog1.PrinterSettings.PrinterName)

    End Sub

    Private Sub RadioButtonBreedsCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonBreedCodes.CheckedChanged
        Call Set_Options(0)
    End Sub

    Private Sub RadioButtonCalvingCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCalvingCodes.CheckedChanged
        Call Set_Options(1)
    End Sub

    Private Sub RadioButtonColourCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonColourCodes.CheckedChanged
        Call Set_Options(2)
    End Sub

    Private Sub RadioButtonCullCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCullCodes.CheckedChanged
        Call Set_Options(3)
    End Sub

    Private Sub RadioButtonDrugCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonDrugCodes.CheckedChanged
        Call Set_Options(4)
    End Sub

    Private Sub RadioButtonFeedCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonFeedCodes.CheckedChanged
        Call Set_Options(5)
    End Sub

    Private Sub RadioButtonGroupCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonGroupCodes.CheckedChanged
        Call Set_Options(6)
    End Sub

    Private Sub RadioButtonHealthCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonHealthCodes.CheckedChanged
        Call Set_Options(7)
    End Sub

    Private Sub RadioButtonLocationCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonLocationCodes.CheckedChanged
        Call Set_Options(8)
    End Sub

    Private Sub RadioButtonUnitCodes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonUnitCodes.CheckedChanged
        Call Set_Options(9)
    End Sub

    Private Sub Set_Options(ByVal Index As Short)
        'Choose code report to view/print
        Select Case Index
            Case 0 'breed codes
                Report_Title = "Breed Codes"
            Case 1 'calving codes
                Report_Title = "Calving Codes"
            Case 2 'colour codes
                Report_Title = "Colour Codes"
            Case 3 'cull codes
                Report_Title = "Cull Codes"
            Case 4 'drug codes
                If StockFlag Then 'pharmacy 
                    Report_Title = "Drugs in Pharmacy"
                Else
                    Report_Title = "Drug Codes"
                End If
            Case 5 'feed codes
                Report_Title = "Feed Codes"
            Case 6 'group codes
                Report_Title = "Group Codes"
            Case 7 'health codes
                Report_Title = "Health Codes"
            Case 8 'location codes
                Report_Title = "Location Codes"
            Case 9 'unit codes
                Report_Title = "Unit Codes"
        End Select
        ' Converts the zero-based index to the number used in the report file name and in
        ' Print_Report's Select Case.
        Report_Number = Index + 1
    End Sub
End Class
