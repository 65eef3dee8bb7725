''' <summary>
''' The error dialog basErrorHandler shows for an exception nothing caught: a title, the error, and a box to
''' start the program again. Closing it ends the program, restarting it first when the box is ticked.
''' </summary>
Public Class frmError
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelError As System.Windows.Forms.Label
    Friend WithEvents CheckBoxRestart As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonClose As System.Windows.Forms.Button

    Public Sub New()
        LabelTitle = New System.Windows.Forms.Label()
        LabelError = New System.Windows.Forms.Label()
        CheckBoxRestart = New System.Windows.Forms.CheckBox()
        ButtonClose = New System.Windows.Forms.Button()
        SuspendLayout()
        ' The title uses a bold copy of the form's own font.
        LabelTitle.Font = New System.Drawing.Font(Font, System.Drawing.FontStyle.Bold)
        LabelTitle.Location = New System.Drawing.Point(12, 12)
        LabelTitle.Size = New System.Drawing.Size(396, 32)
        LabelError.Location = New System.Drawing.Point(12, 52)
        LabelError.Size = New System.Drawing.Size(396, 80)
        CheckBoxRestart.Location = New System.Drawing.Point(12, 140)
        CheckBoxRestart.Size = New System.Drawing.Size(280, 24)
        ButtonClose.Location = New System.Drawing.Point(332, 140)
        ButtonClose.Size = New System.Drawing.Size(76, 28)
        ButtonClose.Text = "&Close"
        ' Enter presses Close, which leads to the same FormClosed handling as any other way of
        ' closing.
        AcceptButton = ButtonClose
        ClientSize = New System.Drawing.Size(420, 180)
        Controls.AddRange(New System.Windows.Forms.Control() {LabelTitle, LabelError, CheckBoxRestart, ButtonClose})
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        ' ResumeLayout(False) applies the sizes set above without forcing an immediate layout
        ' pass.
        ResumeLayout(False)
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' FormClosed runs however the dialog is closed, whether by the button, the title bar or
    ''' Alt+F4, so every way out ends the program.
    ''' </summary>
    Private Sub frmError_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The new instance is started from the same executable before End stops this process at
        ' once. End skips any further form or application shutdown events.
        If CheckBoxRestart.Checked Then Process.Start(Application.ExecutablePath)
        End
    End Sub

End Class
