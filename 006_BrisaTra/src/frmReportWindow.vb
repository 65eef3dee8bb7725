''' <summary>
''' What the report windows share: the animals to include (Include(0..2): cows, calves, bulls) and the buttons that
''' run the window's report (Run_Report) for the screen (Destination 0), the printer chosen in PrintDialog1 (1) or an
''' export file (2). Each window lays its own choices out above them.
''' </summary>
Public Class frmReportWindow
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBoxInclude As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxCows As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCalves As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBulls As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonDisplay As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonExport As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.GroupBoxInclude = New System.Windows.Forms.GroupBox()
        Me.CheckBoxCows = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCalves = New System.Windows.Forms.CheckBox()
        Me.CheckBoxBulls = New System.Windows.Forms.CheckBox()
        Me.ButtonDisplay = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.GroupBoxInclude.SetBounds(12, 8, 436, 48)
        Me.GroupBoxInclude.Text = "Include"
        Me.CheckBoxCows.SetBounds(12, 18, 120, 24)
        Me.CheckBoxCows.Text = "Cows"
        Me.CheckBoxCalves.SetBounds(150, 18, 120, 24)
        Me.CheckBoxCalves.Text = "Calves"
        Me.CheckBoxBulls.SetBounds(288, 18, 120, 24)
        Me.CheckBoxBulls.Text = "Bulls"
        For Each Box As System.Windows.Forms.CheckBox In {Me.CheckBoxCows, Me.CheckBoxCalves, Me.CheckBoxBulls}
            Box.Checked = True
            Me.GroupBoxInclude.Controls.Add(Box)
        Next
        Me.ButtonDisplay.SetBounds(12, 72, 82, 28)
        Me.ButtonDisplay.Text = "Di&splay"
        Me.ButtonPrint.SetBounds(100, 72, 82, 28)
        Me.ButtonPrint.Text = "&Print"
        Me.ButtonExport.SetBounds(188, 72, 82, 28)
        Me.ButtonExport.Text = "&Export"
        Me.ButtonExit.SetBounds(366, 72, 82, 28)
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        For Each Button As System.Windows.Forms.Button In {Me.ButtonDisplay, Me.ButtonPrint, Me.ButtonExport, Me.ButtonExit}
            Button.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Next
        ' Set before the buttons are added: a window that lays out more choices makes itself taller, and the buttons,
        ' anchored to the bottom, move down with it.
        Me.ClientSize = New System.Drawing.Size(460, 112)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBoxInclude, Me.ButtonDisplay, Me.ButtonPrint, Me.ButtonExport, Me.ButtonExit})
        Me.CancelButton = Me.ButtonExit
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    End Sub

    ''' <summary>Runs the window's report for the destination, with the copies and printer of PrintDialog1.</summary>
    Protected Overridable Sub Run_Report(ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String)
    End Sub

    Private Sub frmReportWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        Call setFormControlsColour(Me, True)
    End Sub

    Private Sub ButtonDisplay_Click(sender As Object, e As EventArgs) Handles ButtonDisplay.Click, ButtonPrint.Click, ButtonExport.Click
        Dim Destination As Short = If(sender Is ButtonDisplay, 0S, If(sender Is ButtonPrint, 1S, 2S))

        If Destination = 1 AndAlso PrintDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
        Include(0) = CheckBoxCows.Checked
        Include(1) = CheckBoxCalves.Checked
        Include(2) = CheckBoxBulls.Checked
        Run_Report(Destination, PrintDialog1.PrinterSettings.Copies, PrintDialog1.PrinterSettings.PrinterName)
    End Sub

End Class
