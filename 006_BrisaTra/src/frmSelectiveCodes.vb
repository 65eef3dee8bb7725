''' <summary>
''' Dialog whose Remove button deselects every entry in ListBox1 but leaves the items in place. Help
''' passes 11008 to Show_Help, and loading applies setFormControlsColour to the form.
''' </summary>
Public Class frmSelectiveCodes

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click

        Show_Help(Me, "11008")
    End Sub

    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        Dim cnt As Short

        For cnt = 0 To ListBox1.Items.Count - 1
            ListBox1.SetSelected(cnt, False)
        Next

    End Sub

    Private Sub frmSelectiveCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setFormControlsColour(Me, True)
    End Sub
End Class
