''' <summary>
''' Report viewer (View_Report). The report layouts (.rpt) are not to be had, so Load_Report lays the report out as
''' text: the title and headings, then the rows of the table the report module filled ([Report Table] in File1; with
''' no File1, the table the layout names in the business file), one line each, in the table's column order, keeping
''' to the rows the selection formula's plain field comparisons allow. The text layouts REPORT1[a-e] hold their lines
''' ready in [Report Table], under [Report Titles] and over [Report Footers]. The report is shown (Destination 0),
''' printed through Print_File (1), or written to ExportFile (2; asked for when "").
''' </summary>
Public Class frmViewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonExport As System.Windows.Forms.Button
    Friend WithEvents TextBoxReport As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>The code table each code-list layout CATREPn lists, by n (CATREP5a lists the Pharmacy).</summary>
    Private ReadOnly CodeTables() As String = {"", "Breed Codes", "Calving Codes", "Colour Codes", "Cull Codes", "Drug Codes", "Feeds", "Group Codes", "Health Codes", "Location Codes", "Unit Codes"}
    ''' <summary>The report's own database (File1), open from Load_Report to CleanUp_Report.</summary>
    Private Report As ADODB.Connection
    Private Report_Title As String
    Private Report_Copies, Report_Orientation As Short

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.TextBoxReport = New System.Windows.Forms.TextBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ButtonPrint.SetBounds(12, 8, 82, 28)
        Me.ButtonPrint.Text = "&Print"
        Me.ButtonExport.SetBounds(100, 8, 82, 28)
        Me.ButtonExport.Text = "&Export"
        Me.TextBoxReport.SetBounds(12, 44, 876, 544)
        Me.TextBoxReport.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.TextBoxReport.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.TextBoxReport.Multiline = True
        Me.TextBoxReport.ReadOnly = True
        Me.TextBoxReport.ScrollBars = ScrollBars.Both
        Me.TextBoxReport.WordWrap = False
        Me.SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        ' Set before the report box is added, which then keeps its margins as the window is resized.
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ButtonPrint, Me.ButtonExport, Me.TextBoxReport})
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    ''' <summary>Loads the report for the destination given; True when it is ready to show (0), printed (1) or written (2).</summary>
    Public Function Load_Report(ByVal Title As String, ByVal FileName As String, ByVal Heading1 As String, ByVal Heading2 As String, ByVal Formula As String, ByVal Destination As Short, ByVal Copies As Short, ByVal Orientation As Short, ByVal File1 As String, ByVal File2 As String, ByVal ExportFile As String, ByVal ZoomFactor As Short, ByVal PrinterName As String) As Boolean

        Dim Source As ADODB.Connection = cn
        Dim Table As String = "Report Table"
        Dim Lines As New List(Of String) From {Title, Heading1, Heading2, ""}

        Report_Title = Title
        Report_Copies = Copies
        Report_Orientation = Orientation
        Try
            If File1 <> "" Then
                Report = New ADODB.Connection
                Report.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & File1)
                Source = Report
            ElseIf FileName = "CATREP5a" Then
                Table = "Pharmacy"
            ElseIf FileName Like "CATREP#*" Then
                Table = CodeTables(Val(Mid(FileName, 7)))
            Else
                Table = "Yield Totals"                              'YLDREP5: what rptYieldSchedule wrote
            End If

            If FileName Like "REPORT1*" Then
                Lines.AddRange(Read_Rows(Source, "Report Titles", "")(1))
                Lines.AddRange(Read_Rows(Source, Table, Formula).Skip(1).Select(Function(Row) Row(1)))
                Lines.Add("")
                Lines.AddRange(Read_Rows(Source, "Report Footers", "")(1).Where(Function(Footer) Trim(Footer) <> ""))
            Else
                Lines.AddRange(Lay_Out(Read_Rows(Source, Table, Formula)))
            End If
            TextBoxReport.Lines = Lines.ToArray()

            Select Case Destination
                Case 1 : Print_Report()
                Case 2 : If Not Export_Report(ExportFile) Then CleanUp_Report() : Return False
            End Select
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            CleanUp_Report()
            Return False
        End Try

    End Function

    ''' <summary>Closes the report's database that Load_Report opened.</summary>
    Public Sub CleanUp_Report()
        If Report IsNot Nothing AndAlso Report.State = ADODB.ObjectStateEnum.adStateOpen Then Report.Close()
        Report = Nothing
    End Sub

    ''' <summary>
    ''' The column names, then the rows of Table the formula allows, as the report shows each value. Only the plain
    ''' comparisons of a field with a text or a number are read from the formula ({Table.Field} &lt;&gt; 'x',
    ''' {Table.Field} = 0); their values go to the query as parameters.
    ''' </summary>
    Private Function Read_Rows(ByVal Source As ADODB.Connection, ByVal Table As String, ByVal Formula As String) As List(Of String())

        Dim Cmd As New ADODB.Command
        Dim Rows As New ADODB.Recordset
        Dim Where As String = ""
        Dim Result As New List(Of String())

        Cmd.ActiveConnection = Source
        For Each M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(Formula, "\{[^}.]*\.([^}]*)\}\s*(<>|<=|>=|=|<|>)\s*(?:'([^']*)'|(-?[0-9.]+))")
            Where &= If(Where = "", " WHERE [", " AND [") & M.Groups(1).Value & "] " & M.Groups(2).Value & " ?"
            If M.Groups(3).Success Then Add_Parameter(Cmd, M.Groups(3).Value) Else Add_Parameter(Cmd, Val(M.Groups(4).Value))
        Next
        Cmd.CommandText = "SELECT * FROM [" & Table & "]" & Where
        Rows.Open(Cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Result.Add(Rows.Fields.Cast(Of ADODB.Field).Select(Function(F) F.Name).ToArray())
        Do While Not Rows.EOF
            Result.Add(Rows.Fields.Cast(Of ADODB.Field).Select(Function(F) If(F.Name = "Content", CStr(F.Value & ""), Format_Value("", F.Value))).ToArray())
            Rows.MoveNext()
        Loop
        Rows.Close()
        Return Result

    End Function

    ''' <summary>The rows in columns as wide as their name or widest value, the names over a rule.</summary>
    Private Function Lay_Out(ByVal Rows As List(Of String())) As List(Of String)

        Dim Widths() As Integer = Rows(0).Select(Function(Name, I) Rows.Max(Function(Row) Len(Row(I)))).ToArray()
        Dim Lines As List(Of String) = Rows.Select(Function(Row) RTrim(String.Join(" ", Row.Select(Function(Value, I) LSet(Value, Widths(I)))))).ToList()

        Lines.Insert(1, New String("-"c, Len(Lines(0))))
        Return Lines

    End Function

    Private Sub Print_Report()
        Dim File_Name As String = TEMP_PATH & "Report.txt"
        Dim I As Short

        IO.File.WriteAllLines(File_Name, TextBoxReport.Lines)
        For I = 1 To Report_Copies
            Print_File(Report_Title, File_Name, "", Report_Orientation)
        Next
    End Sub

    ''' <summary>Writes the report to File_Name, or to the file the user names when it is ""; False when the user cancels.</summary>
    Private Function Export_Report(ByVal File_Name As String) As Boolean
        If File_Name = "" Then
            SaveFileDialog1.FileName = Report_Title & ".txt"
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Return False
            File_Name = SaveFileDialog1.FileName
        End If
        IO.File.WriteAllLines(File_Name, TextBoxReport.Lines)
        Return True
    End Function

    Private Sub ButtonPrint_Click(sender As Object, e As EventArgs) Handles ButtonPrint.Click
        Print_Report()
    End Sub

    Private Sub ButtonExport_Click(sender As Object, e As EventArgs) Handles ButtonExport.Click
        Export_Report("")
    End Sub

    Private Sub frmViewer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        CleanUp_Report()
    End Sub

End Class
