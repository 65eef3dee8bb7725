''' <summary>
''' Future Yield Schedule: rptYieldSchedule works out the schedule from the yield breakdown set chosen in
''' ComboBoxSetNumber (which it reads from this window).
''' </summary>
Public Class frmFutureYieldSchedule
    Inherits frmReportWindow

    Friend WithEvents ComboBoxSetNumber As System.Windows.Forms.ComboBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ComboBoxSetNumber = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSetNumber.SetBounds(12, 12, 360, 23)
        Me.ComboBoxSetNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' The schedule is of the herd, not of some animals.
        Me.GroupBoxInclude.Visible = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComboBoxSetNumber})
        Me.Text = "Future Yield Schedule"
    End Sub

    Private Sub frmFutureYieldSchedule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Sets As New ADODB.Recordset

        Sets.Open("SELECT * FROM [Yield Breakdown Sets] ORDER BY [Set Number]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not Sets.EOF
            ComboBoxSetNumber.Items.Add(Trim(Sets.Fields("Set Number").Value))
            Sets.MoveNext()
        Loop
        Sets.Close()
        If ComboBoxSetNumber.Items.Count > 0 Then ComboBoxSetNumber.SelectedIndex = 0
    End Sub

    Protected Overrides Sub Run_Report(ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String)
        Do_YieldSchedule(Trim(BusName), "Yield Breakdown Set: " & ComboBoxSetNumber.Text, Destination, Copies, PrinterName)
    End Sub

End Class
