''' <summary>
''' Allocate Tags to Animals: a tag from the Tag Bucket ([Anilog Tag Bucket]) is given to a live animal
''' that has no electronic tag yet, as its [Electronic Tag], and leaves the bucket. Allocate Animals to
''' Tags does the same with the tags the reader read ([Anilog New Tags]).
''' </summary>
Public Class frmAllocateTagsToAnimals

    ''' <summary>The table the tags come from.</summary>
    Protected Source As String = "Anilog Tag Bucket"
    Private ReadOnly Tables As String() = {"Cow Records", "Calf Records", "Bull Records"}
    Private ReadOnly Numbers As New List(Of Integer)

    Private Sub ButtonAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllocate.Click
        If ListBoxTags.SelectedIndex < 0 Or ListBoxAnimals.SelectedIndex < 0 Then Exit Sub
        Dim EID As String = Trim(Strings.Left(ListBoxTags.SelectedItem, 20))

        New_Command(cn, "UPDATE [" & Tables(ComboBoxType.SelectedIndex) & "] SET [Electronic Tag] = ? WHERE [Animal Number] = ?",
                                       EID, Numbers(ListBoxAnimals.SelectedIndex)).Execute()
        New_Command(cn, "DELETE FROM [" & Source & "] WHERE Trim([Electronic Tag]) = ?", EID).Execute()
        Fill_Lists()
    End Sub

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged
        Fill_Lists()
    End Sub

    ''' <summary>The tags (electronic tag, then official tag) and the animals of the chosen kind without one.</summary>
    Private Sub Fill_Lists()
        Dim Rst As New ADODB.Recordset

        ListBoxTags.Items.Clear() : ListBoxAnimals.Items.Clear() : Numbers.Clear()
        Rst.Open("SELECT * FROM [" & Source & "] ORDER BY [Electronic Tag]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do Until Rst.EOF
            ListBoxTags.Items.Add(LSet(Trim(Rst.Fields("Electronic Tag").Value), 20) & "  " & Trim(Rst.Fields("Official Tag").Value & ""))
            Rst.MoveNext()
        Loop
        Rst.Close()
        Rst.Open("SELECT * FROM [" & Tables(ComboBoxType.SelectedIndex) & "] WHERE [Live Flag] = 'L' AND (Trim([Electronic Tag]) = '' OR [Electronic Tag] IS NULL) ORDER BY " & SortFlag, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Do Until Rst.EOF
            ListBoxAnimals.Items.Add(LSet(Trim(Rst.Fields("Ear Number").Value), 12) & Trim(Rst.Fields("Official Tag").Value))
            Numbers.Add(Rst.Fields("Animal Number").Value)
            Rst.MoveNext()
        Loop
        Rst.Close()
    End Sub

    Private Sub frmAllocateTagsToAnimals_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        setFormControlsColour(Me, True)
        ComboBoxType.SelectedIndex = 0
    End Sub
End Class
