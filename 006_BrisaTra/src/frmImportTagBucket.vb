''' <summary>
''' Import Tag Bucket Disk: the tags on the tag supplier's disk, a file of lines "EID,Official Tag,Ear
''' Number" as the readers' uploads write them, go into [Anilog Tag Bucket] until they are allocated to
''' animals; tags the bucket or an animal holds already are left out.
''' </summary>
Public Class frmImportTagBucket

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        Dim Dialog As New OpenFileDialog With {.Title = Me.Text, .FileName = TextBoxFile.Text}
        If Dialog.ShowDialog(Me) = DialogResult.OK Then TextBoxFile.Text = Dialog.FileName
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        If Not My.Computer.FileSystem.FileExists(TextBoxFile.Text) Then
            MessageBox.Show("The file was not found.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show(frmReaderUpload.Import_Tags(TextBoxFile.Text, "Anilog Tag Bucket") & " Tags have been added to the Tag Bucket.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub frmImportTagBucket_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        setFormControlsColour(Me, True)
    End Sub
End Class
