''' <summary>
''' Picks an animal or group from a list (Find_Item): each line of ListBox1 holds 70 characters to read, then the ear
''' number or group code in characters 71 to 80, the part Find_Item hands back. TableName names the table listed.
''' </summary>
Public Class frmFind
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ListBox1.SetBounds(12, 12, 460, 220)
        Me.ListBox1.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
        Me.ButtonOK.SetBounds(310, 240, 78, 28)
        Me.ButtonOK.Text = "&OK"
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonCancel.SetBounds(394, 240, 78, 28)
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListBox1, Me.ButtonOK, Me.ButtonCancel})
        Me.ClientSize = New System.Drawing.Size(484, 280)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    End Sub

    Private Sub frmFind_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Rst As New ADODB.Recordset
        ' Tables whose name contains "Records", such as "Cow Records", are listed as animals; any
        ' other table is listed as codes.
        Dim Animals As Boolean = InStr(TableName, "Records") > 0

        Text = "Find in " & TableName
        If Animals Then
            ' When SortFlag is empty, animals are sorted by ear number.
            Rst.Open("SELECT * FROM [" & TableName & "] ORDER BY " & If(SortFlag = "", "[Ear Number]", SortFlag), cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Else
            Rst.Open("SELECT * FROM [" & TableName & "] ORDER BY [Code]", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        End If
        While Not Rst.EOF
            If Animals Then
                ' The ear number, official tag and name are padded together to 70 characters, then
                ' the ear number padded to 10 follows in characters 71 to 80.
                ListBox1.Items.Add(LSet(LSet(Rst.Fields("Ear Number").Value, 10) & " " & Rst.Fields("Official Tag").Value & " " & Rst.Fields("Name").Value, 70) & LSet(Rst.Fields("Ear Number").Value, 10))
            Else
                ' Code tables show the code padded to 6 and the description; the code is repeated
                ' in characters 71 to 80.
                ListBox1.Items.Add(LSet(LSet(Rst.Fields("Code").Value, 6) & " " & Rst.Fields("Desc").Value, 70) & LSet(Rst.Fields("Code").Value, 10))
            End If
            Rst.MoveNext()
        End While
        Rst.Close()
        ' Preselecting the first line means OK hands back an item without the user clicking one
        ' first.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        ' A double-click acts as OK only when a line is selected; setting DialogResult closes the
        ' modal dialog.
        If ListBox1.SelectedIndex >= 0 Then DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
