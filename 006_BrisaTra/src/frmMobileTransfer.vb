''' <summary>
''' What the Pocket PC windows share (Download to Pocket PC, Upload from Pocket PC): what the window will do, and Start
''' to do it (Transfer) or Exit.
''' </summary>
Public Class frmMobileTransfer
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.Label1.SetBounds(12, 12, 360, 48)
        Me.ButtonStart.SetBounds(220, 72, 72, 28)
        Me.ButtonStart.Text = "&Start"
        Me.ButtonExit.SetBounds(300, 72, 72, 28)
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ButtonStart, Me.ButtonExit})
        Me.CancelButton = Me.ButtonExit
        Me.ClientSize = New System.Drawing.Size(384, 112)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    End Sub

    ''' <summary>The window's job, when Start is pressed.</summary>
    Protected Overridable Sub Transfer()
    End Sub

    Private Sub frmMobileTransfer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        Call setFormControlsColour(Me, True)
    End Sub

    Private Sub ButtonStart_Click(sender As Object, e As EventArgs) Handles ButtonStart.Click
        Transfer()
    End Sub

End Class
