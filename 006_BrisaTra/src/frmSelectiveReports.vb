''' <summary>
''' Selective Reports: report RepNo (1 to 50) of the animals included, with the columns the user picks (in their order,
''' which is the order the report sorts by) and limits on the columns of codes, picked in frmSelectiveCodes. The
''' layout is kept in DAT\&lt;PREFIX&gt;SRPnn.DAT as rptSelectiveReporting reads it: the sort (a count, then the column
''' codes), the limits (a count, then column code, from, to), the columns (a count, then the column codes). Display
''' and Print run Do_SelectiveReport; Print Text (Destination 2) prints its text listing.
''' </summary>
Public Class frmSelectiveReports
    Inherits frmReportWindow

    Friend WithEvents NumericUpDownReport As System.Windows.Forms.NumericUpDown
    Friend WithEvents ListBoxAvailable As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxChosen As System.Windows.Forms.ListBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents ButtonLimits As System.Windows.Forms.Button
    Friend WithEvents LabelReport As System.Windows.Forms.Label

    ''' <summary>The code table of each column of codes, by column code.</summary>
    Private ReadOnly CodeTables As New Dictionary(Of Short, String) From {{4, "Sex"}, {7, "Breed Codes"}, {11, "Status"}, {12, "Sub Status"}, {13, "Premium Status"}, {30, "Group Codes"}, {31, "Location Codes"}, {37, "Cull Codes"}, {67, "Sale Type"}, {72, "Colour Codes"}, {81, "Passport Type"}, {82, "Method Used"}}
    ''' <summary>The limits: column code, from, to.</summary>
    Private ReadOnly Limits As New List(Of String())

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim Code As Short

        Me.LabelReport = New System.Windows.Forms.Label()
        Me.NumericUpDownReport = New System.Windows.Forms.NumericUpDown()
        Me.ListBoxAvailable = New System.Windows.Forms.ListBox()
        Me.ListBoxChosen = New System.Windows.Forms.ListBox()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ButtonRemove = New System.Windows.Forms.Button()
        Me.ButtonLimits = New System.Windows.Forms.Button()
        Me.LabelReport.SetBounds(12, 68, 100, 23)
        Me.LabelReport.Text = "Report Number:"
        Me.NumericUpDownReport.SetBounds(120, 66, 60, 23)
        Me.NumericUpDownReport.Minimum = 1
        Me.NumericUpDownReport.Maximum = 50
        Me.ListBoxAvailable.SetBounds(12, 100, 180, 212)
        Me.ListBoxChosen.SetBounds(268, 100, 180, 212)
        Me.ButtonAdd.SetBounds(196, 150, 68, 28)
        Me.ButtonAdd.Text = "&Add >"
        Me.ButtonRemove.SetBounds(196, 186, 68, 28)
        Me.ButtonRemove.Text = "< &Remove"
        Me.ButtonLimits.SetBounds(366, 318, 82, 28)
        Me.ButtonLimits.Text = "&Limits..."
        ' The columns by title, the code from character 71.
        For Code = 1 To 150
            If Column_Title(Code, "") <> "" Then Me.ListBoxAvailable.Items.Add(Column_Item(Code))
        Next
        Me.ButtonExport.Text = "Print &Text"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelReport, Me.NumericUpDownReport, Me.ListBoxAvailable, Me.ButtonAdd, Me.ButtonRemove, Me.ListBoxChosen, Me.ButtonLimits})
        Me.ClientSize = New System.Drawing.Size(460, 402)
        Me.Text = "Selective Reporting"
    End Sub

    Private Function Column_Item(ByVal Code As Short) As String
        Dim Title As String = Column_Title(Code, "")
        Return LSet(Mid(Title, 2, Len(Title) - 2), 70) & Code
    End Function

    Private Function Layout_File() As String
        Return DATA_PATH & "DAT\" & PREFIX & "SRP" & Format(NumericUpDownReport.Value, "00") & ".DAT"
    End Function

    ''' <summary>Shows the layout kept for the report number, if any.</summary>
    Private Sub NumericUpDownReport_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownReport.ValueChanged, MyBase.Load
        Dim F As Short = FreeFile()
        Dim Count, I As Short
        Dim Code As String = ""
        Dim From As String = ""
        Dim Upto As String = ""

        ListBoxChosen.Items.Clear()
        Limits.Clear()
        If Dir(Layout_File()) = "" Then Exit Sub
        FileOpen(F, Layout_File(), OpenMode.Input)
        Input(F, Count)
        For I = 1 To Count : Input(F, Code) : Next
        Input(F, Count)
        For I = 1 To Count
            Input(F, Code) : Input(F, From) : Input(F, Upto)
            Limits.Add(New String() {Code, From, Upto})
        Next
        Input(F, Count)
        For I = 1 To Count
            Input(F, Code)
            ListBoxChosen.Items.Add(Column_Item(Code))
        Next
        FileClose(F)
    End Sub

    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs) Handles ButtonAdd.Click, ListBoxAvailable.DoubleClick
        If ListBoxAvailable.SelectedItem IsNot Nothing AndAlso Not ListBoxChosen.Items.Contains(ListBoxAvailable.SelectedItem) Then ListBoxChosen.Items.Add(ListBoxAvailable.SelectedItem)
    End Sub

    Private Sub ButtonRemove_Click(sender As Object, e As EventArgs) Handles ButtonRemove.Click, ListBoxChosen.DoubleClick
        If ListBoxChosen.SelectedItem Is Nothing Then Exit Sub
        Limits.RemoveAll(Function(L) Val(L(0)) = Val(Mid(ListBoxChosen.SelectedItem, 71)))
        ListBoxChosen.Items.Remove(ListBoxChosen.SelectedItem)
    End Sub

    ''' <summary>Picks the codes the chosen column of codes is limited to (none: no limit).</summary>
    Private Sub ButtonLimits_Click(sender As Object, e As EventArgs) Handles ButtonLimits.Click
        Dim Code As Short
        Dim Codes As New ADODB.Recordset
        Dim Picker As New frmSelectiveCodes
        Dim I As Short

        If ListBoxChosen.SelectedItem Is Nothing Then Exit Sub
        Code = Val(Mid(ListBoxChosen.SelectedItem, 71))
        If Not CodeTables.ContainsKey(Code) Then
            MessageBox.Show("Limits can be set on the columns of codes only.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Codes.Open("SELECT * FROM [" & CodeTables(Code) & "]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do While Not Codes.EOF
            Picker.ListBox1.Items.Add(LSet(Codes.Fields("Desc").Value, 70) & Trim(Codes.Fields("Code").Value))
            Codes.MoveNext()
        Loop
        Codes.Close()
        For I = 0 To Picker.ListBox1.Items.Count - 1
            Picker.ListBox1.SetSelected(I, Limits.Exists(Function(L) Val(L(0)) = Code And L(1) = Mid(Picker.ListBox1.Items(I), 71)))
        Next
        If Picker.ShowDialog() = DialogResult.OK Then
            Limits.RemoveAll(Function(L) Val(L(0)) = Code)
            For Each Item As String In Picker.ListBox1.SelectedItems
                Limits.Add(New String() {Code, Mid(Item, 71), Mid(Item, 71)})
            Next
        End If
        Picker.Dispose()
    End Sub

    ''' <summary>Keeps the layout as report RepNo, then runs it.</summary>
    Protected Overrides Sub Run_Report(ByVal Destination As Short, ByVal Copies As Short, ByVal PrinterName As String)
        Dim F As Short = FreeFile()
        Dim Codes() As String = ListBoxChosen.Items.Cast(Of String).Select(Function(Item) Mid(Item, 71)).ToArray()

        If Codes.Length = 0 Then Exit Sub
        RepNo = NumericUpDownReport.Value
        FileOpen(F, Layout_File(), OpenMode.Output)
        For Each Section As IEnumerable(Of String()) In New IEnumerable(Of String())() {Codes.Select(Function(C) New String() {C}), Limits, Codes.Select(Function(C) New String() {C})}
            PrintLine(F, Section.Count)
            For Each Entry In Section
                WriteLine(F, Entry)
            Next
        Next
        FileClose(F)
        Do_SelectiveReport(Trim(BusName), "Selective Report " & RepNo, Destination, Copies, PrinterName)
    End Sub

End Class
