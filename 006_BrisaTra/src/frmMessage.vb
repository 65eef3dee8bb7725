''' <summary>
''' Progress window of long jobs (Show_Status, Update_Status): the caption in Label1, the total in Tag, the share done
''' in ProgressBar1 (0 to 100).
''' </summary>
Public Class frmMessage
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label1.SetBounds(12, 12, 360, 23)
        Me.ProgressBar1.SetBounds(12, 42, 360, 23)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ProgressBar1})
        Me.ClientSize = New System.Drawing.Size(384, 84)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub

End Class
