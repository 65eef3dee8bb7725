''' <summary>
''' Evaluation-copy banner (Show_Warning).
''' </summary>
Public Class frmWarning
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Set as both AcceptButton and CancelButton, so Enter or Esc closes the dialog with OK.
    ''' </summary>
    Friend WithEvents ButtonOK As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Label1.SetBounds(12, 12, 360, 23)
        Me.Label1.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.Label2.SetBounds(12, 42, 360, 40)
        Me.ButtonOK.SetBounds(294, 90, 78, 28)
        Me.ButtonOK.Text = "&OK"
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonOK
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.ButtonOK})
        Me.ClientSize = New System.Drawing.Size(384, 130)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

End Class
