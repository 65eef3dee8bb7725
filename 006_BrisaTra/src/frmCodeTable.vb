''' <summary>
''' Code-list maintenance windows. Each edits one code table, named by its subclass: opened from a menu it lists the
''' table's codes, to add, change and delete one (code and description); opened with SetupFlag = 1 it adds one code and
''' returns OK, the callers reading the code added from TextBoxCode and TextBoxDescription.
''' </summary>
Public Class frmCodeTable
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxCode As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents ListViewCodes As System.Windows.Forms.ListView
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonChange As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button

    Private ReadOnly Table_Name As String
    ''' <summary>True where the table's Code column is a number (Alert Codes, Additions and Deductions).</summary>
    Private Numeric As Boolean

    Protected Sub New(ByVal TableX As String)
        Table_Name = TableX
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListViewCodes = New System.Windows.Forms.ListView()
        Me.TextBoxCode = New System.Windows.Forms.TextBox()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ButtonChange = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.ListViewCodes.SetBounds(12, 12, 360, 220)
        Me.ListViewCodes.View = System.Windows.Forms.View.Details
        Me.ListViewCodes.FullRowSelect = True
        Me.ListViewCodes.HideSelection = False
        Me.ListViewCodes.MultiSelect = False
        Me.ListViewCodes.Columns.Add("Code", 80)
        Me.ListViewCodes.Columns.Add("Description", 255)
        ' Every code table holds a Code of up to 6 and a Desc of up to 20 characters.
        Me.TextBoxCode.SetBounds(12, 242, 80, 23)
        Me.TextBoxCode.MaxLength = 6
        Me.TextBoxDescription.SetBounds(100, 242, 272, 23)
        Me.TextBoxDescription.MaxLength = 20
        Me.ButtonAdd.SetBounds(12, 276, 84, 28)
        Me.ButtonAdd.Text = "&Add"
        Me.ButtonChange.SetBounds(104, 276, 84, 28)
        Me.ButtonChange.Text = "C&hange"
        Me.ButtonDelete.SetBounds(196, 276, 84, 28)
        Me.ButtonDelete.Text = "&Delete"
        Me.ButtonExit.SetBounds(288, 276, 84, 28)
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListViewCodes, Me.TextBoxCode, Me.TextBoxDescription, Me.ButtonAdd, Me.ButtonChange, Me.ButtonDelete, Me.ButtonExit})
        Me.CancelButton = Me.ButtonExit
        Me.ClientSize = New System.Drawing.Size(384, 316)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    End Sub

    Private Sub frmCodeTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". " & Table_Name & ": " & BusName
        setFormControlsColour(Me, True)
        If SetupFlag = 1 Then
            ' Opened to add one code: OK adds it and returns it, Cancel adds nothing.
            ButtonAdd.Text = "&OK"
            ButtonExit.Text = "&Cancel"
            ButtonChange.Visible = False
            ButtonDelete.Visible = False
            Me.AcceptButton = ButtonAdd
        End If
        Me.ActiveControl = TextBoxCode
        List_Codes()
    End Sub

    Private Sub List_Codes()
        Dim Codes As New ADODB.Recordset
        Codes.Open("SELECT * FROM [" & Table_Name & "] ORDER BY [Code] ASC", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Numeric = Codes.Fields("Code").Type <> ADODB.DataTypeEnum.adVarWChar
        ListViewCodes.Items.Clear()
        While Not Codes.EOF
            ListViewCodes.Items.Add(Trim(CStr(Codes.Fields("Code").Value))).SubItems.Add(Trim(Codes.Fields("Desc").Value & ""))
            Codes.MoveNext()
        End While
        Codes.Close()
    End Sub

    Private Sub ListViewCodes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewCodes.SelectedIndexChanged
        If ListViewCodes.SelectedItems.Count > 0 Then
            TextBoxCode.Text = ListViewCodes.SelectedItems(0).Text
            TextBoxDescription.Text = ListViewCodes.SelectedItems(0).SubItems(1).Text
        End If
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        If Not IsValid_Code(False) Then Exit Sub
        Insert_Row(Table_Name, New Dictionary(Of String, Object) From {{"Code", Code_Value()}, {"Desc", LSet(TextBoxDescription.Text, 20)}})
        If SetupFlag = 1 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            List_Codes()
        End If
    End Sub

    Private Sub ButtonChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonChange.Click
        If Not IsValid_Code(True) Then Exit Sub
        New_Command(cn, "UPDATE [" & Table_Name & "] SET [Desc] = ? WHERE [Code] = ?", LSet(TextBoxDescription.Text, 20), Code_Value()).Execute()
        List_Codes()
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        If Not IsValid_Code(True) Then Exit Sub
        If MessageBox.Show("Please confirm the deletion of this Code ?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            New_Command(cn, "DELETE FROM [" & Table_Name & "] WHERE [Code] = ?", Code_Value()).Execute()
            TextBoxCode.Text = ""
            TextBoxDescription.Text = ""
            List_Codes()
        End If
    End Sub

    ''' <summary>The code as the table keeps it: a number, or the text padded to 6 as the seeded codes are.</summary>
    Private Function Code_Value() As Object
        If Numeric Then Return Val(TextBoxCode.Text)
        Return LSet(Trim(TextBoxCode.Text), 6)
    End Function

    ''' <summary>
    ''' A code is given (a number where the table's code is one) and is on file (Change, Delete) or not yet (Add);
    ''' otherwise the user is told why and False returned.
    ''' </summary>
    Private Function IsValid_Code(ByVal MustExist As Boolean) As Boolean
        Dim Message As String = ""
        If Trim(TextBoxCode.Text) = "" Or (Numeric And Not IsNumeric(TextBoxCode.Text)) Then
            Message = "Please enter a Code."
        Else
            Dim Codes As New ADODB.Recordset
            Codes.Open(New_Command(cn, "SELECT * FROM [" & Table_Name & "] WHERE [Code] = ?", Code_Value()), , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If Codes.EOF = MustExist Then
                Message = If(MustExist, "Code " & Trim(TextBoxCode.Text) & " is not on file.", "Code " & Trim(TextBoxCode.Text) & " is already on file.")
            End If
            Codes.Close()
        End If
        If Message <> "" Then
            MessageBox.Show(Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TextBoxCode.Focus()
        End If
        Return Message = ""
    End Function

    ''' <summary>
    ''' Opens a code window in add mode (SetupFlag = 1); the code it adds is listed in CBox, as the description padded
    ''' to 70 then the code, and chosen.
    ''' </summary>
    Friend Shared Sub Add_Code(ByVal CodeForm As frmCodeTable, ByVal CBox As ComboBox)
        SetupFlag = 1
        If CodeForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            CBox.SelectedIndex = CBox.Items.Add(LSet(CodeForm.TextBoxDescription.Text, 70) & LSet(CodeForm.TextBoxCode.Text, 6))
        End If
        CodeForm.Dispose()
        SetupFlag = 0
    End Sub

    ''' <summary>
    ''' Inserts one row into TableX with every column it has: the value from Values when given, else the column's
    ''' plain default (blank text of its width, 0, or 01/01/1980 for a date).
    ''' </summary>
    Friend Shared Sub Insert_Row(ByVal TableX As String, ByVal Values As Dictionary(Of String, Object))
        Dim Columns As New ADODB.Recordset
        Dim Names As New List(Of String)
        Dim Row As New List(Of Object)
        Columns.Open("SELECT * FROM [" & TableX & "] WHERE 1 = 0", cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        For Each F As ADODB.Field In Columns.Fields
            Names.Add("[" & F.Name & "]")
            If Values.ContainsKey(F.Name) Then
                Row.Add(Values(F.Name))
            ElseIf F.Type = ADODB.DataTypeEnum.adVarWChar Then
                Row.Add(Space(F.DefinedSize))
            ElseIf F.Type = ADODB.DataTypeEnum.adDate Then
                Row.Add(CDate("01/01/1980"))
            Else
                Row.Add(0)
            End If
        Next
        Columns.Close()
        New_Command(cn, "INSERT INTO [" & TableX & "] (" & String.Join(",", Names) & ") VALUES (" & String.Join(",", Names.Select(Function(N) "?")) & ")", Row.ToArray()).Execute()
    End Sub

End Class

''' <summary>Addition Deduction Codes.</summary>
Public Class frmAdditionDeductionCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Additions and Deductions")
    End Sub
End Class

''' <summary>Alert Codes.</summary>
Public Class frmAlertCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Alert Codes")
    End Sub
End Class

''' <summary>Breed Codes.</summary>
Public Class frmBreedCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Breed Codes")
    End Sub
End Class

''' <summary>Calving Codes.</summary>
Public Class frmCalvingCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Calving Codes")
    End Sub
End Class

''' <summary>Colour Codes.</summary>
Public Class frmColourCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Colour Codes")
    End Sub
End Class

''' <summary>Cull Codes.</summary>
Public Class frmCullCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Cull Codes")
    End Sub
End Class

''' <summary>Drug Codes.</summary>
Public Class frmDrugCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Drug Codes")
    End Sub
End Class

''' <summary>Group Codes.</summary>
Public Class frmGroupCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Group Codes")
    End Sub
End Class

''' <summary>Haulier Codes.</summary>
Public Class frmHaulierCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Haulier Codes")
    End Sub
End Class

''' <summary>Health Codes.</summary>
Public Class frmHealthCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Health Codes")
    End Sub
End Class

''' <summary>Location Codes.</summary>
Public Class frmLocationCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Location Codes")
    End Sub
End Class

''' <summary>Unit Codes.</summary>
Public Class frmUnitCodes
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Unit Codes")
    End Sub
End Class

''' <summary>Feeds.</summary>
Public Class frmFeeds
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Feeds")
    End Sub
End Class

''' <summary>Inseminators.</summary>
Public Class frmInseminators
    Inherits frmCodeTable
    Public Sub New()
        MyBase.New("Inseminator Records")
    End Sub
End Class
