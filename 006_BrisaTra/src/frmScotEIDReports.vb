''' <summary>
''' Shows reports in two web browser controls, prints the one tied to the selected tab, opens help
''' and moves between tabs with Alt shortcuts. The caption gets the application and business names
''' when the form loads, and printing picks its browser by the selected tab's index.
''' </summary>
Public Class frmScotEIDReports

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click

        'Closes the form
        Me.Close()

    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click

        Dim ID As Short = TabControl1.SelectedIndex + 1

        If TabControl1.SelectedTab.Text = "Error" Then

            ID = 4

        End If

        Show_Help(Me, 8505)

    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click

        'Prints the table(s)
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Prints chosen table - to default page setup
            Try
                ' Only indices 0 and 1 print, so any other selected tab prints nothing once the
                ' dialog is accepted.
                Select Case TabControl1.SelectedIndex

                    Case 0 : WebBrowserSubmission.Print()
                    Case 1 : WebBrowserResults.Print()

                End Select

            Catch ex As Exception

                ' A print failure is shown as a warning titled with the form caption, and the form
                ' stays open.
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try
        End If
    End Sub

    Private Sub frmScotEIDReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Wraps the caption from the designer, so "Reports" becomes "APP_NAME. Reports: BusName".
        Text = APP_NAME & ". " & Text & ": " & BusName

        setFormControlsColour(Me, True)

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

        Select Case keyData

            Case Keys.Alt Or Keys.S

                TabControl1.SelectedTab = TabPage1

            Case Keys.Alt Or Keys.L

                ' The Contains check means the shortcut does nothing if TabPage2 has been taken
                ' out of the control.
                If TabControl1.TabPages.Contains(TabPage2) Then TabControl1.SelectedTab = TabPage2

            Case Keys.Alt Or Keys.E

                If TabControl1.TabPages.Contains(TabPage2) Then TabControl1.SelectedTab = TabPage2

        End Select

        ' The key is always passed to the base, so a shortcut that switches tabs still gets normal
        ' key handling as well.
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

End Class
