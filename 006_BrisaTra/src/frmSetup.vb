''' <summary>
''' Setup and activation (Show_Setup): SetupFlag 0 activation key, 1 data folder, 2 sample files, 3 first run, 4 setup incomplete.
''' It writes the registry values the program reads (Serial Number, Folder for Data Files, Setup Complete), creates the
''' data folder with its DAT folder, and leaves CancelFlag True when the user gives up.
''' </summary>
Public Class frmSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelKey As System.Windows.Forms.Label
    Friend WithEvents TextBoxKey As System.Windows.Forms.TextBox
    Friend WithEvents LabelFolder As System.Windows.Forms.Label
    Friend WithEvents TextBoxFolder As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        LabelTitle = New System.Windows.Forms.Label()
        LabelKey = New System.Windows.Forms.Label()
        TextBoxKey = New System.Windows.Forms.TextBox()
        LabelFolder = New System.Windows.Forms.Label()
        TextBoxFolder = New System.Windows.Forms.TextBox()
        ButtonBrowse = New System.Windows.Forms.Button()
        ButtonOK = New System.Windows.Forms.Button()
        ButtonCancel = New System.Windows.Forms.Button()
        LabelTitle.SetBounds(12, 12, 436, 48)
        LabelKey.SetBounds(12, 68, 120, 23)
        LabelKey.Text = "Activation Key:"
        TextBoxKey.SetBounds(136, 66, 220, 23)
        TextBoxKey.MaxLength = 15
        LabelFolder.SetBounds(12, 102, 120, 23)
        LabelFolder.Text = "Data Files Folder:"
        TextBoxFolder.SetBounds(136, 100, 220, 23)
        ButtonBrowse.SetBounds(362, 99, 86, 25)
        ButtonBrowse.Text = "&Browse..."
        ButtonOK.SetBounds(276, 140, 82, 28)
        ButtonOK.Text = "&OK"
        ButtonCancel.SetBounds(366, 140, 82, 28)
        ButtonCancel.Text = "&Cancel"
        ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel
        ClientSize = New System.Drawing.Size(460, 180)
        Controls.AddRange(New System.Windows.Forms.Control() {LabelTitle, LabelKey, TextBoxKey, LabelFolder, TextBoxFolder, ButtonBrowse, ButtonOK, ButtonCancel})
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

    Private Sub frmSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CancelFlag = True
        Text = APP_NAME & " Setup"
        TextBoxKey.Text = Get_RegistryKey("Serial Number")
        TextBoxFolder.Text = Get_RegistryKey("Folder for Data Files")
        If Trim(TextBoxFolder.Text) = "" Then TextBoxFolder.Text = "C:\SOLREVO\" & PRODUCT & "32\"
        ' The key is asked for on its own (0), the folder on its own (1), and both on a first or unfinished setup,
        ' where a blank key runs the program as the trial.
        LabelKey.Visible = SetupFlag <> 1 And SetupFlag <> 2
        TextBoxKey.Visible = LabelKey.Visible
        LabelFolder.Visible = SetupFlag <> 0 And SetupFlag <> 2
        TextBoxFolder.Visible = LabelFolder.Visible
        ButtonBrowse.Visible = LabelFolder.Visible
        Select Case SetupFlag
            Case 0
                LabelTitle.Text = "Please enter the Activation Key supplied by Solrevo."
            Case 1
                LabelTitle.Text = "Please enter the folder where the Data Files are kept."
            Case 2
                LabelTitle.Text = "Install the sample files from '" & PROG_PATH & "DAT\SAMPLES.DAT' into the Data Files folder '" & DATA_PATH & "'."
                ButtonOK.Enabled = Check_Samples() <> ""
            Case 3
                LabelTitle.Text = "Welcome to " & APP_NAME & ". Please enter the folder for the Data Files, and the Activation Key if you have one (leave it blank for the evaluation copy)."
                ' Marks the setup as started, so a setup left unfinished is offered again (4) on the next start.
                Set_RegistryKey("Setup Complete", "0")
            Case 4
                LabelTitle.Text = "The last Setup of " & APP_NAME & " was not completed. Please enter the folder for the Data Files, and the Activation Key if you have one."
        End Select
    End Sub

    Private Sub ButtonBrowse_Click(sender As Object, e As EventArgs) Handles ButtonBrowse.Click
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = TextBoxFolder.Text
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then TextBoxFolder.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Dim Key As String = Trim(TextBoxKey.Text)

        If TextBoxKey.Visible And (SetupFlag = 0 Or Key <> "") Then
            ' Only a key Check_Key accepts for this product is kept; its serial, expiry and limits come with it.
            If Not Check_Key(Key, APP_NO, APP_NO, App_SerNo, App_ExpDate, App_MxBusU, App_MxUnits) Then
                MessageBox.Show("The Activation Key is not valid.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxKey.Focus()
                Exit Sub
            End If
        End If
        If TextBoxFolder.Visible Then
            Dim Folder As String = Trim(TextBoxFolder.Text)
            If Folder = "" Then Exit Sub
            Add_Separator(Folder, "\")
            Try
                Make_Directory(Folder & "DAT")
            Catch ex As Exception
                MessageBox.Show("The folder '" & Folder & "' cannot be created: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End Try
            DATA_PATH = Folder
            Set_RegistryKey("Folder for Data Files", DATA_PATH)
            Get_Names()
        End If
        If SetupFlag = 2 Then
            Install_Samples()
        End If
        If TextBoxKey.Visible And Key <> "" Then
            Set_RegistryKey("Serial Number", Key)
            ' A new key brings its own expiry: Check_Expiry stores it afresh when no ID is kept.
            Delete_RegistryKey("ID")
            Delete_RegistryKey("D1")
            Delete_RegistryKey("D2")
        End If
        If SetupFlag = 3 Or SetupFlag = 4 Then Set_RegistryKey("Setup Complete", "1")
        CancelFlag = False
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Copies the sample business folders listed in DAT\SAMPLES.DAT (one folder name a line, beside the program) into
    ''' the data folder, leaving any that are there already.
    ''' </summary>
    Private Sub Install_Samples()
        For Each Line As String In IO.File.ReadAllLines(PROG_PATH & "DAT\SAMPLES.DAT")
            Dim Name As String = Trim(Line)
            If Name <> "" AndAlso Not My.Computer.FileSystem.DirectoryExists(DATA_PATH & Name) Then
                My.Computer.FileSystem.CopyDirectory(PROG_PATH & "DAT\" & Name, DATA_PATH & Name)
            End If
        Next
    End Sub

End Class
