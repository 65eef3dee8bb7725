Imports Ionic.Zip

''' <summary>
''' Backup: the business folders of the data folder (BUS1, BUS2, ...) with their files go into one backup file, and the
''' backup log (LOG_FILE) keeps how many businesses it holds and the date. ShowBackUpRestore closes the business file
''' before and reopens it after.
''' </summary>
Public Class frmBackup
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxFile As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
        Layout_Form(Me, "Backup Data", "Backup File:", TextBoxFile, ButtonBrowse, ButtonStart, ButtonCancel)
        TextBoxFile.Text = DATA_PATH & PREFIX & "BACKUP.ZIP"
    End Sub

    Private Sub InitializeComponent()
        Me.TextBoxFile = New System.Windows.Forms.TextBox()
        Me.ButtonBrowse = New System.Windows.Forms.Button()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
    End Sub

    ''' <summary>
    ''' The one layout of Backup, Restore and Copy Data under their title: a caption over the box for the file or folder
    ''' with its Browse button beside it, and Start and Cancel below.
    ''' </summary>
    Friend Shared Sub Layout_Form(ByVal Form As System.Windows.Forms.Form, ByVal Title As String, ByVal Caption As String, ByVal Box As System.Windows.Forms.TextBox,
                                  ByVal Browse As System.Windows.Forms.Button, ByVal Start As System.Windows.Forms.Button, ByVal Cancel As System.Windows.Forms.Button)
        Form.Text = APP_NAME & ". " & Title
        Dim Label As New System.Windows.Forms.Label With {.Text = Caption}
        Label.SetBounds(12, 12, 360, 20)
        Box.SetBounds(12, 34, 360, 23)
        Browse.SetBounds(378, 32, 84, 28)
        Browse.Text = "&Browse..."
        Start.SetBounds(300, 72, 78, 28)
        Start.Text = "&Start"
        Cancel.SetBounds(384, 72, 78, 28)
        Cancel.Text = "&Cancel"
        Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Form.Controls.AddRange(New System.Windows.Forms.Control() {Label, Box, Browse, Start, Cancel})
        Form.CancelButton = Cancel
        Form.ClientSize = New System.Drawing.Size(474, 112)
        Form.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Form.MaximizeBox = False
        Form.MinimizeBox = False
        Form.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        setFormControlsColour(Form, True)
    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        Using Dialog As New SaveFileDialog With {.Filter = "Backup Files (*.zip)|*.zip", .FileName = TextBoxFile.Text}
            If Dialog.ShowDialog() = DialogResult.OK Then TextBoxFile.Text = Dialog.FileName
        End Using
    End Sub

    Private Sub ButtonStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        Dim Count As Short = 0
        Dim BusinessDir As String

        Using Zip As New ZipFile
            ' Each business folder goes in under its own name, as Check_DataFilesNxtBusNo finds them.
            BusinessDir = Dir$(DATA_PATH & "BUS*", FileAttribute.Directory)
            Do While BusinessDir <> ""
                If (GetAttr(DATA_PATH & BusinessDir) And vbDirectory) AndAlso IsNumeric(Mid(BusinessDir, 4)) Then
                    Zip.AddDirectory(DATA_PATH & BusinessDir, BusinessDir)
                    Count += 1
                End If
                BusinessDir = Dir$()
            Loop
            Zip.Save(TextBoxFile.Text)
        End Using
        Update_Log(Count)
        MessageBox.Show("The data was successfully backed up.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

End Class
