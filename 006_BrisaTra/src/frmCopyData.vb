''' <summary>
''' Copy Data: the open business's files (its folder BUSn in the data folder) are copied to another folder.
''' </summary>
Public Class frmCopyData
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxFolder As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
        ' Layout_Form in frmBackup places and captions this form's controls. The title carries
        ' BusName as it is, and the prompt carries it trimmed.
        frmBackup.Layout_Form(Me, "Copy Data: " & BusName, "Copy the data of " & Trim(BusName) & " to the folder:", TextBoxFolder, ButtonBrowse, ButtonStart, ButtonCancel)
    End Sub

    Private Sub InitializeComponent()
        Me.TextBoxFolder = New System.Windows.Forms.TextBox()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        ' The dialog opens at the folder already typed in the box, so browsing again starts from
        ' the last choice. Using disposes the dialog once it closes.
        Using Dialog As New FolderBrowserDialog With {.SelectedPath = TextBoxFolder.Text}
            If Dialog.ShowDialog() = DialogResult.OK Then TextBoxFolder.Text = Dialog.SelectedPath
        End Using
    End Sub

    Private Sub ButtonStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        ' The source is the open business's BUSn folder, made from DATA_PATH and BusStr. The True
        ' argument lets files of the same name already in the target folder be overwritten.
        My.Computer.FileSystem.CopyDirectory(DATA_PATH & "BUS" & BusStr, TextBoxFolder.Text, True)
        ' This is reached only when CopyDirectory returns without throwing.
        MessageBox.Show("The data of " & Trim(BusName) & " was successfully copied.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

End Class
