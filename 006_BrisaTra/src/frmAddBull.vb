''' <summary>
''' Adds a bull from the calving screen: OK writes it to [Bull Records] under the next Animal Number and returns OK with
''' TextBoxEarNumber, TextBoxOfficialTag and TextBoxAnimalNumber filled.
''' </summary>
Public Class frmAddBull
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxOfficialTag As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAnimalNumber As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TextBoxEarNumber = New System.Windows.Forms.TextBox()
        Me.TextBoxOfficialTag = New System.Windows.Forms.TextBox()
        Me.TextBoxAnimalNumber = New System.Windows.Forms.TextBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Dim Y As Integer = 12
        For Each Box In {New With {.Text = "Ear Number", .Control = Me.TextBoxEarNumber, .Size = 10},
                         New With {.Text = "Official Tag", .Control = Me.TextBoxOfficialTag, .Size = 20},
                         New With {.Text = "Animal Number", .Control = Me.TextBoxAnimalNumber, .Size = 10}}
            Dim Caption As New System.Windows.Forms.Label With {.Text = Box.Text}
            Caption.SetBounds(12, Y + 3, 100, 20)
            Box.Control.SetBounds(120, Y, 200, 23)
            Box.Control.MaxLength = Box.Size
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Caption, Box.Control})
            Y += 30
        Next
        ' The Animal Number is given when the bull is saved.
        Me.TextBoxAnimalNumber.ReadOnly = True
        Me.ButtonOK.SetBounds(120, Y + 6, 84, 28)
        Me.ButtonOK.Text = "&OK"
        Me.ButtonCancel.SetBounds(236, Y + 6, 84, 28)
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ButtonOK, Me.ButtonCancel})
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(336, Y + 46)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    End Sub

    Private Sub frmAddBull_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = APP_NAME & ". Add Bull: " & BusName
        setFormControlsColour(Me, True)
    End Sub

    ''' <summary>
    ''' ButtonOK has no DialogResult of its own, so a failed check leaves the dialog open; only the
    ''' last line of this handler closes it with OK.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If Trim(TextBoxEarNumber.Text) = "" Then
            MessageBox.Show("Please enter an Ear Number.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            TextBoxEarNumber.Focus()
            Exit Sub
        End If
        ' The licence's limit on live animals holds here as on every other new-animal path.
        If Not AnimalCountOK() Then Exit Sub
        ' The number is taken only once the checks pass. It is shown in the read-only box so the
        ' caller can read it back.
        TextBoxAnimalNumber.Text = CStr(Get_NextItemNumber(cn, "Animal", True))
        ' Both tags are trimmed and then padded by LSet to their box lengths. An Ear Number of "
        ' 123 " is stored as "123" followed by seven spaces.
        frmCodeTable.Insert_Row("Bull Records", New Dictionary(Of String, Object) From {
            {"Ear Number", LSet(Trim(TextBoxEarNumber.Text), 10)}, {"Live Flag", "L"},
            {"Official Tag", LSet(Trim(TextBoxOfficialTag.Text), 20)}, {"Animal Number", CInt(TextBoxAnimalNumber.Text)}})
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
