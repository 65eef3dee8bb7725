''' <summary>
''' Management Reports: the Census and Valuation (rptCensusAndValuation: valuation date, by group) or the Stock Audit
''' (rptStockAudit: start and end dates), of the animals included, with or without the animals listed.
''' </summary>
Public Class frmManagementReports
    Inherits frmReportWindow

    Friend WithEvents RadioButtonCensus As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonStockAudit As System.Windows.Forms.RadioButton
    Friend WithEvents DateTimePickerValuation As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBoxByGroup As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePickerStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents CheckBoxShowAnimals As System.Windows.Forms.CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.RadioButtonCensus = New System.Windows.Forms.RadioButton()
        Me.RadioButtonStockAudit = New System.Windows.Forms.RadioButton()
        Me.DateTimePickerValuation = New System.Windows.Forms.DateTimePicker()
        Me.CheckBoxByGroup = New System.Windows.Forms.CheckBox()
        Me.DateTimePickerStart = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerEnd = New System.Windows.Forms.DateTimePicker()
        Me.CheckBoxShowAnimals = New System.Windows.Forms.CheckBox()
        Me.RadioButtonCensus.SetBounds(12, 66, 180, 24)
        Me.RadioButtonCensus.Text = "Census and Valuation:"
        Me.RadioButtonCensus.Checked = True
        Me.DateTimePickerValuation.SetBounds(200, 66, 120, 23)
        Me.CheckBoxByGroup.SetBounds(336, 66, 112, 24)
        Me.CheckBoxByGroup.Text = "By Group"
        Me.RadioButtonStockAudit.SetBounds(12, 98, 180, 24)
        Me.RadioButtonStockAudit.Text = "Stock Audit from:"
        Me.DateTimePickerStart.SetBounds(200, 98, 120, 23)
        Me.DateTimePickerStart.Value = Today.AddYears(-1)
        Me.DateTimePickerEnd.SetBounds(328, 98, 120, 23)
        Me.CheckBoxShowAnimals.SetBounds(12, 130, 180, 24)
        Me.CheckBoxShowAnimals.Text = "Show Animals"
        For Each Picker As System.Windows.Forms.DateTimePicker In {Me.DateTimePickerValuation, Me.DateTimePickerStart, Me.DateTimePickerEnd}
            Picker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Next
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButtonCensus, Me.DateTimePickerValuation, Me.CheckBoxByGroup, Me.RadioButtonStockAudit, Me.DateTimePickerStart, Me.DateTimePickerEnd, Me.CheckBoxShowAnimals})
        Me.ClientSize = New System.Drawing.Size(460, 208)
        Me.Text = "Management Reports"
        Set_Options()
    End Sub

    ''' <summary>
    ''' A single handler is enough, because checking Stock Audit unchecks Census and raises this
    ''' event too.
    ''' </summary>
    Private Sub RadioButtonCensus_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonCensus.CheckedChanged
        Set_Options()
    End Sub

    ''' <summary>Offers the valuation date and By Group for the census, the two dates for the audit.</summary>
    Private Sub Set_Options()
        ' Set_Options also runs at the end of InitializeComponent, so the controls first match the
        ' Census default.
        DateTimePickerValuation.Enabled = RadioButtonCensus.Checked
        CheckBoxByGroup.Enabled = RadioButtonCensus.Checked
        DateTimePickerStart.Enabled = Not RadioButtonCensus.Checked
        DateTimePickerEnd.Enabled = Not RadioButtonCensus.Checked
    End Sub

    ''' <summary>
    ''' Destination, Copies and PrinterName come from frmReportWindow and pass through unchanged to
    ''' the chosen report.
    ''' </summary>
    Protected Overrides Sub Run_Report(ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String)
        If RadioButtonCensus.Checked Then
            ' The picker's value is cut to its date, so any time of day it holds plays no part in
            ' the valuation.
            Do_CensusAndValuation(Trim(BusName), "Valuation Date: " & Format(DateTimePickerValuation.Value, "dd/MM/yyyy"), "", Destination, Copies, PrinterName, CheckBoxShowAnimals.Checked, DateTimePickerValuation.Value.Date, CheckBoxByGroup.Checked)
        Else
            ' The start picker opens a year before today, so with no change the audit covers the
            ' last year up to the end date.
            Do_StockAudit(Trim(BusName), "From " & Format(DateTimePickerStart.Value, "dd/MM/yyyy") & " to " & Format(DateTimePickerEnd.Value, "dd/MM/yyyy"), "", Destination, Copies, PrinterName, CheckBoxShowAnimals.Checked, DateTimePickerStart.Value.Date, DateTimePickerEnd.Value.Date)
        End If
    End Sub

End Class
