' Handles the parameters form's exit and help buttons, opening help for whichever tab is currently
' selected.
Partial Public Class frmParameters
    Inherits System.Windows.Forms.Form

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
 Handles ButtonExit.Click

        Me.Close()
    End Sub
    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
 Handles ButtonHelp.Click

        ' Characters 8–9 of the selected tab's name are added to 2000 to form the help topic: "05"
        ' gives "2005", and non-digits make Val return 0, giving "2000".
        basHeader.Show_Help(Me, CStr(2000 + Val(Mid(TabControl1.SelectedTab.Name, 8, 2))))

    End Sub

End Class
