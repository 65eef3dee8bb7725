Public Class frmCodeList

    'Description : displays a list of codes for user to select one =========
    '              and then it is fed back to the calling form      =========
    'Called from : Group of forms calling codelist and acting on selection =============
    'Parameters  : On input the table name, on output code selected    =========
    Private Codes As New ADODB.Recordset
    ''' <summary>
    ''' Index 0 is blank so that stored sex values 0 to 3 can index this array directly.
    ''' </summary>
    Private Sex() As String = {"", "Male", "Female", "Bull"} '0-3

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        ' displays the help
        Show_Help(Me, 0)
    End Sub

    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        ' calls the relevant code maint form in add mode, then selects the newly added item on exit from that form
        Dim NewCode As String = ""
        Dim NewDescription As String = ""

        ' SetupFlag is 1 only while a maintenance form is open from here and is set back to 0
        ' below, whether or not a code was added.
        SetupFlag = 1
        Select Case TableName
            Case "Breed Codes"
                If frmBreedCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmBreedCodes.TextBoxCode.Text
                    NewDescription = frmBreedCodes.TextBoxDescription.Text
                End If
                frmBreedCodes.Dispose()
            Case "Calving Codes"
                If frmCalvingCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmCalvingCodes.TextBoxCode.Text
                    NewDescription = frmCalvingCodes.TextBoxDescription.Text
                End If
                frmCalvingCodes.Dispose()
            Case "Colour Codes"
                If frmColourCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmColourCodes.TextBoxCode.Text
                    NewDescription = frmColourCodes.TextBoxDescription.Text
                End If
                frmColourCodes.Dispose()
            Case "Drug Codes"
                If frmDrugCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmDrugCodes.TextBoxCode.Text
                    NewDescription = frmDrugCodes.TextBoxDescription.Text
                End If
                frmDrugCodes.Dispose()
            Case "Feeds"
                If frmFeeds.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmFeeds.TextBoxCode.Text
                    NewDescription = frmFeeds.TextBoxDescription.Text
                End If
                frmFeeds.Dispose()
            Case "Group Codes"
                If frmGroupCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmGroupCodes.TextBoxCode.Text
                    NewDescription = frmGroupCodes.TextBoxDescription.Text
                End If
                frmGroupCodes.Dispose()
            Case "Haulier Codes"
                If frmHaulierCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmHaulierCodes.TextBoxCode.Text
                    NewDescription = frmHaulierCodes.TextBoxDescription.Text
                End If
                frmHaulierCodes.Dispose()
            Case "Health Codes"
                If frmHealthCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmHealthCodes.TextBoxCode.Text
                    NewDescription = frmHealthCodes.TextBoxDescription.Text
                End If
                frmHealthCodes.Dispose()
            Case "Inseminator Records"
                If frmInseminators.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmInseminators.TextBoxCode.Text
                    NewDescription = frmInseminators.TextBoxDescription.Text
                End If
                frmInseminators.Dispose()
            Case "Location Codes"
                If frmLocationCodes.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    NewCode = frmLocationCodes.TextBoxCode.Text
                    NewDescription = frmLocationCodes.TextBoxDescription.Text
                End If
                frmLocationCodes.Dispose()

        End Select

        ' NewCode stays empty when the maintenance form is cancelled or the table has no case
        ' above, such as animal records or Pharmacy, so nothing is added.
        If NewCode <> "" Then
            ' check if any data, if no these are empty strings so no change
            ListBox1.SelectedIndex = ListBox1.Items.Add(LSet(NewDescription, 70) & LSet(NewCode, 6))
            ComboBox1.SelectedIndex = ComboBox1.Items.Add(LSet(NewDescription, 20))
            ButtonOK.Focus()

        End If
        SetupFlag = 0
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' sets cancelflag to false
        CancelFlag = False
        ' Hide, not Close, leaves the form and its selection in place for the caller to read.
        Me.Hide()
    End Sub

    Private Sub frmCodeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' load in codes, depends on the tabelname in basheader with an individual if structure for each codcelist

        Dim sqlstring As String
        ' Stays True unless OK or a double-click clears it, so Cancel, the close box or an early
        ' exit all report a cancel.
        CancelFlag = True 'best to do this in case codeslist ends prematurely

        Me.Text = TableName
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName

        setFormControlsColour(Me, True)
        ' following is processing for the = List - calving & cow records
        ' for this we go by entity
        Select Case TableName
            Case "Cow Records", "Calf Records", "Bull Records"
                ' GroupName sits between the table name and ORDER BY, so it has to be empty or
                ' text that fits in that place.
                sqlstring = "SELECT * FROM [" & TableName & "]" & GroupName 'no semi-colon from data env
                sqlstring = sqlstring & " ORDER BY [Ear Number] ASC"
            Case "Pharmacy"
                ' this puts out a list of batch numbers - No need for order by as alphanumeric sort of batch numbers
                sqlstring = "SELECT * FROM [Pharmacy]" & GroupName & " ORDER BY [Batch Number] ASC"
            Case Else
                ' then we go on the table name for the rest
                sqlstring = "SELECT * FROM [" & TableName & "] ORDER BY [Desc] ASC"
        End Select

        ' The forward-only cursor is read once, top to bottom, by the loop below.
        Codes.Open(sqlstring, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, -1)

        Try
        While Not Codes.EOF
            ' following for selecting a particular key field length, based on the entity really
            ' depening whether look up or key field is ear number look up on ear number (breed types or others)
            Select Case TableName
                Case "Cow Records", "Calf Records", "Bull Records"
                    ' value set here is ear number
                    ListBox1.Items.Add(LSet(CStr(Codes.Fields("Ear Number").Value & " " & Format(Codes.Fields("Date of Birth").Value, "dd/MM/yyyy") & " " & Get_Sex() & " " & Codes.Fields("Official Tag").Value), 70) & Codes.Fields("Animal Number").Value)
                    ComboBox1.Items.Add(Codes.Fields("Ear Number").Value)
                Case "Pharmacy"
                    ListBox1.Items.Add(LSet(CStr(Codes.Fields("Batch Number").Value), 70) & Codes.Fields("Sequence").Value)
                    ComboBox1.Items.Add(Codes.Fields("Batch Number").Value)
                Case Else
                    ' the description is spaced out to 70 characters
                    ' then the code added
                    ListBox1.Items.Add(LSet(Codes.Fields("Desc").Value, 70) & Codes.Fields("Code").Value)
                    ComboBox1.Items.Add(Codes.Fields("Desc").Value)
            End Select
            Codes.MoveNext()

        End While
        Finally
        Codes.Close()
        End Try

        List_Seek(ComboBox1, SelectionString, True, True)
        ' The index is copied straight across, so every row must add exactly one item to each
        ' list, and both lists are sorted, so their two orders have to agree.
        ListBox1.SelectedIndex = ComboBox1.SelectedIndex
    End Sub

    ''' <summary>
    ''' Reads the current Codes row for calves, so it is only valid inside the load loop; a calf Sex
    ''' value outside 0 to 3 raises an index error.
    ''' </summary>
    Private Function Get_Sex()
        ' returns a string for sex
        Dim i As Short
        Select Case TableName
            Case "Cow Records"
                i = 2 ' female
            Case "Calf Records"
                i = Codes.Fields("Sex").Value
            Case Else
                ' default to bull- to allow for varieties in future
                i = 3
        End Select
        ' Padded to 8 so the columns line up, for example "Male" becomes "Male" and four spaces.
        Return LSet(Sex(i), 8)

    End Function

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        CancelFlag = False
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub
End Class
