''' <summary>
''' Period End: the milk recording period between the two recording dates of [Recording Parameters] is closed. Start
''' saves the dates, then runs Process_ActionList(True) (monthly and group statistics, yields, the cows' lactation
''' figures) and, when the business budgets feed, Process_Feed, which reads the milk totals the first leaves.
''' </summary>
Public Class frmPeriodEnd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two pickers show the dates saved in [Recording Parameters] when the form loads, and
    ''' Start writes them back before the period is processed.
    ''' </summary>
    Friend WithEvents DateTimePickerPreviousRecording As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerLastRecording As System.Windows.Forms.DateTimePicker
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    ''' <summary>
    ''' Read once when the form loads, so a change to the parameter after that is not seen until the
    ''' form is opened again.
    ''' </summary>
    Private FeedBudgeting As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.DateTimePickerPreviousRecording = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerLastRecording = New System.Windows.Forms.DateTimePicker()
        Me.ButtonStart = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Dim Y As Integer = 12
        For Each Box In {New With {.Text = "Previous Recording Date:", .Control = Me.DateTimePickerPreviousRecording},
                         New With {.Text = "Last Recording Date:", .Control = Me.DateTimePickerLastRecording}}
            Dim Caption As New System.Windows.Forms.Label With {.Text = Box.Text}
            Caption.SetBounds(12, Y + 3, 150, 20)
            Box.Control.SetBounds(170, Y, 158, 23)
            Box.Control.Format = System.Windows.Forms.DateTimePickerFormat.Short
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Caption, Box.Control})
            Y += 30
        Next
        Me.ButtonStart.SetBounds(178, Y + 6, 72, 28)
        Me.ButtonStart.Text = "&Start"
        Me.ButtonCancel.SetBounds(256, Y + 6, 72, 28)
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ButtonStart, Me.ButtonCancel})
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(340, Y + 46)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    End Sub

    Private Sub frmPeriodEnd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Params As New ADODB.Recordset

        Me.Text = APP_NAME & ". Period End: " & BusName
        setFormControlsColour(Me, True)
        Params.Open("SELECT * FROM [Recording Parameters]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        DateTimePickerPreviousRecording.Value = CDate(Params.Fields("Previous Recording Date").Value)
        DateTimePickerLastRecording.Value = CDate(Params.Fields("Last Recording Date").Value)
        ' Any nonzero value counts as set, so both -1 and 1 turn feed budgeting on.
        FeedBudgeting = Params.Fields("Feed Budgeting Required").Value <> 0
        Params.Close()
    End Sub

    Private Sub ButtonStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        ' Both routines divide the period's totals by the days between the two dates.
        If DateTimePickerLastRecording.Value.Date <= DateTimePickerPreviousRecording.Value.Date Then
            ' The same date in both pickers is refused as well, because that would give a span of
            ' zero days.
            MessageBox.Show("Please enter a Last Recording Date after the Previous Recording Date.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DateTimePickerLastRecording.Focus()
            Exit Sub
        End If
        ' .Date drops the time of day, so the span between the saved dates is a whole number of
        ' days.
        New_Command(cn, "UPDATE [Recording Parameters] SET [Previous Recording Date] = ?, [Last Recording Date] = ?",
                                  DateTimePickerPreviousRecording.Value.Date, DateTimePickerLastRecording.Value.Date).Execute()
        Call basMilkRecording.Process_ActionList(True)
        If FeedBudgeting Then Call basFeeding.Process_Feed()
        My.Forms.frmMessage.Dispose()
        Me.Close()
    End Sub

End Class
