''' <summary>
''' Reader Settings: the kind of reader and the port it is on, and whether Download to Reader sends the
''' actions with the tags. They are the business parameters Set_Flags reads at the start ([Anilog Version]
''' is ReaderFlag, [Com Port] PortNumber, [Anilog Feature] FeatureFlag).
''' </summary>
Public Class frmReaderSetup

    ''' <summary>
    ''' The readers the program has routines for, and the ReaderFlag each is kept under: 2 the APR100
    ''' and 3 an APR with 25 tasks (classAprTaskMode), 10 a reader with no clear (the menu offers none),
    ''' 30 and 31 the two Tru-Test protocols; the tree offers Download for 1, 2, 3, 30 and 31.
    ''' </summary>
    Friend Shared ReadOnly Readers As String() = {"None", "BioControl HHR3000", "Agrident APR100 (Task Mode)",
        "Agrident APR300 (Task Mode)", "Agrident APR", "Agrident AWR", "Nedap / Charm (V-Scan)", "Datamars",
        "iRead / RoyalTag", "Allflex", "Tru-Test", "Tru-Test (Sessions)"}
    Friend Shared ReadOnly Flags As Short() = {0, 1, 2, 3, 5, 6, 7, 10, 11, 12, 30, 31}

    Dim Save_Flag As Boolean

    ''' <summary>The name of the reader set now, e.g. "Tru-Test on COM3".</summary>
    Friend Shared Function Reader_Name() As String
        Dim I As Integer = Array.IndexOf(Flags, ReaderFlag)
        Return If(I < 0, "Reader " & ReaderFlag, Readers(I)) & " on COM" & PortNumber
    End Function

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        Me.Close()
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Dim Port As Short = CShort(ComboBoxPort.SelectedIndex + 1)
        Dim Feature As Short = If(CheckBoxActions.Checked, 1S, 0S)

        New_Command(cn, "UPDATE [Business Parameters] SET [Anilog Version] = ?, [Com Port] = ?, [Anilog Feature] = ?",
                                       Flags(ComboBoxReader.SelectedIndex), Port, Feature).Execute()
        Set_Flags(0, Flags(ComboBoxReader.SelectedIndex))
        Set_Flags(1, Port)
        Set_Flags(8, Feature)
        Save_Flag = False
    End Sub

    Private Sub Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxReader.SelectedIndexChanged, ComboBoxPort.SelectedIndexChanged, CheckBoxActions.CheckedChanged
        Save_Flag = True
    End Sub

    Private Sub frmReaderSetup_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        e.Cancel = Save_It(Save_Flag, Sub() ButtonSave_Click(ButtonSave, New System.EventArgs))
    End Sub

    Private Sub frmReaderSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Me.Text & ": " & BusName
        setFormControlsColour(Me, True)
        ComboBoxReader.Items.AddRange(Readers)
        For I As Integer = 1 To 16
            ComboBoxPort.Items.Add("COM" & I)
        Next
        ComboBoxReader.SelectedIndex = Math.Max(0, Array.IndexOf(Flags, ReaderFlag))
        ComboBoxPort.SelectedIndex = Math.Min(Math.Max(PortNumber, 1S), 16S) - 1
        CheckBoxActions.Checked = FeatureFlag = 1
        Save_Flag = False
    End Sub
End Class
