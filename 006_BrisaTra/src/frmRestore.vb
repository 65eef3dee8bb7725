Imports Ionic.Zip

''' <summary>
''' Restore: the business folders held in a backup file made by Backup are written back into the data folder over the
''' files there. ShowBackUpRestore closes the business file before and reopens it after.
''' </summary>
Public Class frmRestore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created bare in InitializeComponent, then passed to frmBackup.Layout_Form in New with the
    ''' window's title and label text.
    ''' </summary>
    Friend WithEvents TextBoxFile As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
        ' This must follow InitializeComponent, since the four controls are Nothing until it runs.
        frmBackup.Layout_Form(Me, "Restore Data", "Backup File:", TextBoxFile, ButtonBrowse, ButtonStart, ButtonCancel)
        ' The default is PREFIX & BACKUP.ZIP in DATA_PATH, the same folder the restore extracts
        ' into.
        TextBoxFile.Text = DATA_PATH & PREFIX & "BACKUP.ZIP"
    End Sub

    Private Sub InitializeComponent()
        Me.TextBoxFile = New System.Windows.Forms.TextBox()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        Using Dialog As New OpenFileDialog With {.Filter = "Backup Files (*.zip)|*.zip", .FileName = TextBoxFile.Text}
            ' Cancelling the dialog keeps the path already in the box.
            If Dialog.ShowDialog() = DialogResult.OK Then TextBoxFile.Text = Dialog.FileName
        End Using
    End Sub

    Private Sub ButtonStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        ' Button2 (No) is the default, so pressing Enter alone does not overwrite; any answer but
        ' Yes stops here.
        If MessageBox.Show("Please confirm that you wish to restore the data from '" & TextBoxFile.Text & "' over the data held now ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
        Using Zip As ZipFile = ZipFile.Read(TextBoxFile.Text)
            ' Each entry is written to its own path under DATA_PATH, replacing any file already
            ' there without asking; files that are not in the backup are left as they are.
            Zip.ExtractAll(DATA_PATH, ExtractExistingFileAction.OverwriteSilently)
        End Using
        MessageBox.Show("The data was successfully restored.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

End Class
