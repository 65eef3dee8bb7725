''' <summary>
''' Text prompt of Get_Input; with a password given, the business password prompt: the entry is refused until it
''' matches the password, and giving up leaves CancelFlag True.
''' </summary>
Public Class frmInput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label1 spans the full width above the entry row, and Label2 sits to the left of
    ''' TextBoxInput.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxInput As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TextBoxPassword is never shown; any text in it is the password the entry must match, and its
    ''' being non-empty is what turns this window into the password prompt.
    ''' </summary>
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxInput = New System.Windows.Forms.TextBox()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Label1.SetBounds(12, 12, 360, 23)
        Me.Label2.SetBounds(12, 44, 100, 23)
        Me.TextBoxInput.SetBounds(112, 42, 260, 23)
        Me.TextBoxPassword.Visible = False
        Me.ButtonOK.SetBounds(210, 78, 78, 28)
        Me.ButtonOK.Text = "&OK"
        Me.ButtonCancel.SetBounds(294, 78, 78, 28)
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.TextBoxInput, Me.TextBoxPassword, Me.ButtonOK, Me.ButtonCancel})
        Me.ClientSize = New System.Drawing.Size(384, 118)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    End Sub

    Private Sub frmInput_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Get_Input places the plain prompt over the active form; the password prompt has no form under it yet.
        If TextBoxPassword.Text <> "" Then StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        ' CancelFlag starts True, so closing by Cancel, Esc or the title bar leaves it set; only
        ' an accepted OK clears it.
        CancelFlag = True
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' Only the entry is trimmed, so with password "abc" an entry of " abc " passes, but a
        ' password with its own spaces at either end never matches.
        If TextBoxPassword.Text <> "" AndAlso Trim(TextBoxInput.Text) <> TextBoxPassword.Text Then
            MessageBox.Show("The password is not correct.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' DialogResult is left unset here, so the window stays open with the entry cleared for
            ' another try.
            TextBoxInput.Text = ""
            TextBoxInput.Focus()
            Exit Sub
        End If
        CancelFlag = False
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
