' Serves the main menu's Run and Search items. Run asks for a program name, upper-cases and trims
' it, and matches it against a fixed list of names. A match either calls a check routine, shows a
' form as a modal dialog and then disposes it, or writes a registry entry. Search opens the help
' file's index.
Partial Public Class frmMenu
    Inherits Form

    Private Sub ToolStripMenuItemRun_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemRun.Click

        'Run a program
        Dim strName As String
        Dim strInput As String

        'Get the input
        strInput = Get_Input("Run", "Please enter the name of the program to run:", "Name:", 10, "")
        If (CancelFlag = True) Then Exit Sub

        'Get the program name
        strName = Trim(UCase(strInput))

        'Which program ?
        Select Case strName

            Case "ANIMALS"

                ' ShowDialog does not dispose a form when it closes, so each modal form is
                ' disposed explicitly once its dialog returns.
                frmVerifyAnimals.ShowDialog()
                frmVerifyAnimals.Dispose()

            Case "BCMS"

                frmBCMSNumbers.ShowDialog()
                frmBCMSNumbers.Dispose()

            Case "CALVINGS"

                Call Check_Calvings()

            Case "DAMS"

                Call Check_DamAndSireTags()

            Case "DRUGS"

                Call Check_DrugExpiry()

            Case "DRY"

                Call Check_DriedOffDates()

            Case "ELECTRONIC"

                Call ConvertElectronicTags()

            Case "ELSICK"

                Call Check_Elsick()

            Case "EMAIL"

                Call Check_EmailParameters()

            ' HP and HEALTH are separate names: HP runs a check routine, while HEALTH opens the
            ' reports form.
            Case "HP"

                Call Check_Health()

            Case "HEALTH"

                frmHealthReports.ShowDialog()
                frmHealthReports.Dispose()

            Case "LOCATIONS"

                Call Check_Locations()

            Case "MERGE"

                frmMergeCodes.ShowDialog()
                frmMergeCodes.Dispose()

            Case "MOVEMENTS"

                frmVerifyMovements.ShowDialog()
                frmVerifyMovements.Dispose()

            Case "REMIND"

                ' Writes the "Backup Reminder" entry with both remaining arguments left empty.
                Call Set_RegistryKey("Backup Reminder", "", "")

            Case "SALES"

                Call Check_Sales()

            Case "SERVICES"

                Call Check_Services()

            Case "TRANSFER"

                Call Check_InternalTransfer()

            Case "UNDO"

                frmUndo.ShowDialog()
                frmUndo.Dispose()

            Case "TPO"

                frmTPOMobExp.ShowDialog()
                frmTPOMobExp.Dispose()

            Case "M2"

                frmMenu2020.ShowDialog()
                frmMenu2020.Dispose()

        End Select

    End Sub

    ''' <summary>
    ''' Shows the index of the HELP_FILE help file, with this form as the owner of the help window.
    ''' </summary>
    Private Sub ToolStripMenuItemSearch_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSearch.Click

        'Display the online help file
        Help.ShowHelpIndex(Me, HELP_FILE)

    End Sub

End Class
