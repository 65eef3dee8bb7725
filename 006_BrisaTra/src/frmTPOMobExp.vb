''' <summary>
''' The mobile app's sync, as the command line runs it (TPO_ExportImport): the app's records read from the import file
''' into the business, when one is named, then the herd written to the export file for the app. Like the command line
''' it runs only under a licence with the mobile app (option 4) and the SQL connection file (Brisatra.udl).
''' </summary>
Public Class frmTPOMobExp
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExportFile As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxImportFile As System.Windows.Forms.TextBox
    Friend WithEvents ButtonExportFile As System.Windows.Forms.Button
    Friend WithEvents ButtonImportFile As System.Windows.Forms.Button
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    ''' <summary>
    ''' SaveFileDialog1 picks the export file; OpenFileDialog1 picks the import file and shares its
    ''' JSON filter, set in InitializeComponent.
    ''' </summary>
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxExportFile = New System.Windows.Forms.TextBox()
        Me.TextBoxImportFile = New System.Windows.Forms.TextBox()
        Me.ButtonExportFile = New System.Windows.Forms.Button()
        Me.ButtonImportFile = New System.Windows.Forms.Button()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label1.SetBounds(12, 15, 90, 23)
        Me.Label1.Text = "Export File:"
        Me.TextBoxExportFile.SetBounds(104, 12, 300, 23)
        Me.ButtonExportFile.SetBounds(410, 11, 30, 25)
        Me.ButtonExportFile.Text = "..."
        Me.Label2.SetBounds(12, 47, 90, 23)
        Me.Label2.Text = "Import File:"
        Me.TextBoxImportFile.SetBounds(104, 44, 300, 23)
        Me.ButtonImportFile.SetBounds(410, 43, 30, 25)
        Me.ButtonImportFile.Text = "..."
        Me.ButtonStart.SetBounds(288, 84, 72, 28)
        Me.ButtonStart.Text = "&Start"
        Me.ButtonExit.SetBounds(368, 84, 72, 28)
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveFileDialog1.Filter = "JSON files (*.json)|*.json|All files (*.*)|*.*"
        Me.OpenFileDialog1.Filter = Me.SaveFileDialog1.Filter
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TextBoxExportFile, Me.ButtonExportFile, Me.Label2, Me.TextBoxImportFile, Me.ButtonImportFile, Me.ButtonStart, Me.ButtonExit})
        Me.CancelButton = Me.ButtonExit
        Me.ClientSize = New System.Drawing.Size(452, 124)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mobile App Sync"
    End Sub

    Private Sub frmTPOMobExp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Builds on the title InitializeComponent set, so it must run after it, giving for example
        ' "<APP_NAME>. Mobile App Sync: <BusName>" for the business open at load.
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        Call setFormControlsColour(Me, True)
    End Sub

    Private Sub ButtonExportFile_Click(sender As Object, e As EventArgs) Handles ButtonExportFile.Click
        ' Only an OK result replaces the path, so cancelling keeps whatever was typed.
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then TextBoxExportFile.Text = SaveFileDialog1.FileName
    End Sub

    Private Sub ButtonImportFile_Click(sender As Object, e As EventArgs) Handles ButtonImportFile.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then TextBoxImportFile.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first that fails, so a missing licence is reported
    ''' before a missing SQL connection file; the import file may stay blank.
    ''' </summary>
    Private Sub ButtonStart_Click(sender As Object, e As EventArgs) Handles ButtonStart.Click
        ' The checks of the command line (preparefor_cmdline); sqlActive holds both once the start has passed them.
        If OPT_FLAG(4) = 0 Then
            MessageBox.Show("Not licensed for mobile App!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Not sqlActive Then
            MessageBox.Show("No SQL connection file!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf Trim(TextBoxExportFile.Text) = "" Then
            MessageBox.Show("Please enter the Export File.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The form stays open with the export box focused, so the user can type the path and
            ' press Start again.
            TextBoxExportFile.Focus()
        Else
            ' Without an import file the sync database is built anew, as for a first sync.
            TPO_ExportImport(Trim(TextBoxExportFile.Text), Trim(TextBoxImportFile.Text), Trim(TextBoxImportFile.Text) <> "")
            ' Shown only once TPO_ExportImport returns; an exception from it skips this message
            ' and the Close.
            MessageBox.Show("Operation Complete.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

End Class
