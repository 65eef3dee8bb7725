''' <summary>
''' Amend Read Animals: the reader's ID, date and time, read and set where its routines offer it (Tru-Test:
''' all three; APR in task mode: the ID read, the date and time read and set; Allflex: its ID set), and the
''' new tags the last upload brought in ([Anilog New Tags]), whose details can be amended and saved.
''' </summary>
Public Class frmReaderDetails

    Dim NewTags As New ADODB.Recordset
    Private ReadOnly Columns As String() = {"Electronic Tag", "Official Tag", "Ear Number", "Date of Birth", "Sex", "Breed", "Comment"}

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    ''' <summary>Read asks the reader for what it holds; Set sends what the boxes hold (the Tru-Test's own routines do both).</summary>
    Private Sub ButtonRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRead.Click, ButtonSet.Click
        Dim Setting As Boolean = sender Is ButtonSet
        Dim ID As String = If(Setting, TextBoxID.Text, "")
        Dim UnitDate As String = If(Setting, TextBoxDate.Text, "")
        Dim UnitTime As String = If(Setting, TextBoxTime.Text, "")
        Dim Clock As String = ""
        Dim Result As Integer
        Dim Message As String = ""

        Cursor = Cursors.WaitCursor
        Select Case ReaderFlag
            Case 2, 3
                Dim Apr As New classAprTaskMode
                If Setting Then
                    Result = Apr.SetAPRDateTime(UnitDate & " " & UnitTime, PortNumber)
                Else
                    Result = Apr.GetAPRReaderID(ID, PortNumber)
                    If Result = 0 Then Result = Apr.GetAPRDateTime(Clock, PortNumber)
                    UnitDate = Split(Clock & " ", " ")(0) : UnitTime = Trim(Mid(Clock, Len(UnitDate) + 1))
                End If
                Message = Apr.GetAPRTaskErrorMessage(Result)
            Case 12
                Dim Allflex As New classAllflex
                Result = Allflex.SetAllflexReaderID(PortNumber)
                Message = Allflex.GetAllflexErrorMessage(Result)
            Case 30, 31
                Dim TruTest As New classTruTest
                Result = TruTest.GetSetTruTestID(ID, PortNumber)
                If Result = 0 Then Result = TruTest.GetSetTruTestDate(UnitDate, PortNumber)
                If Result = 0 Then Result = TruTest.GetSetTruTestTime(UnitTime, PortNumber)
                Message = TruTest.GetTruTestErrorMessage(Result)
        End Select
        Cursor = Cursors.Default
        ' What the reader holds after a read or set, or the routine's message when it failed.
        If Result <> 0 Then
            MessageBox.Show(Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            TextBoxID.Text = ID : TextBoxDate.Text = UnitDate : TextBoxTime.Text = UnitTime
        End If
    End Sub

    ''' <summary>Writes the grid back to [Anilog New Tags], row by row in the order they were read.</summary>
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        NewTags.Open("SELECT * FROM [Anilog New Tags] ORDER BY [Electronic Tag]", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        For Each Row As DataGridViewRow In DataGridView1.Rows
            For I As Integer = 1 To UBound(Columns)
                Dim Value As String = Trim(CStr(Row.Cells(I).Value))
                If I = 3 Then
                    NewTags.Fields(Columns(I)).Value = If(IsDate(Value), CObj(CDate(Value)), DBNull.Value)
                Else
                    NewTags.Fields(Columns(I)).Value = Value
                End If
            Next
            NewTags.Update()
            NewTags.MoveNext()
        Next
        NewTags.Close()
    End Sub

    Private Function Show_Value(ByVal Value As Object) As String
        Return If(TypeOf Value Is Date, Format(Value, "dd/MM/yyyy"), Trim(Value & ""))
    End Function

    Private Sub frmReaderDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        setFormControlsColour(Me, True)
        GroupBox1.Text = frmReaderSetup.Reader_Name()
        ButtonRead.Enabled = ReaderFlag = 2 Or ReaderFlag = 3 Or ReaderFlag > 29
        ButtonSet.Enabled = ButtonRead.Enabled Or ReaderFlag = 12

        NewTags.Open("SELECT * FROM [Anilog New Tags] ORDER BY [Electronic Tag]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do Until NewTags.EOF
            DataGridView1.Rows.Add(Columns.Select(Function(C) Show_Value(NewTags.Fields(C).Value)).ToArray())
            NewTags.MoveNext()
        Loop
        NewTags.Close()
    End Sub
End Class
