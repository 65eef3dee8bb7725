''' <summary>
''' Scot EID Parameters. The web service account the notifications are sent with, and the folder their submissions
''' are kept in, of [ScotEID Parameters] (frmBCMSParameters: of [BCMS Parameters]).
''' </summary>
Public Class frmScotEIDParameters
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MaxLength keeps entry within the widths ButtonSave_Click pads to: 15 for the password, 50
    ''' for the directory, and the constructor's width for the username.
    ''' </summary>
    Friend TextBoxUsername As New TextBox With {.Width = 300}
    Friend TextBoxPassword As New TextBox With {.Width = 150, .MaxLength = 15, .PasswordChar = "*"c}
    Friend TextBoxDirectory As New TextBox With {.Width = 300, .MaxLength = 50}
    Friend WithEvents ButtonSave As New Button With {.Text = "&Save"}
    Friend WithEvents ButtonExit As New Button With {.Text = "E&xit"}
    ''' <summary>
    ''' Service names the table and prefixes its columns, so "ScotEID" reads [ScotEID Parameters]
    ''' and its [ScotEID Username].
    ''' </summary>
    Private ReadOnly Service As String

    Public Sub New()
        Me.New("ScotEID", 50)
    End Sub

    ''' <summary>
    ''' This is protected so a derived form can give another service and its own username width.
    ''' </summary>
    Protected Sub New(Service As String, UsernameWidth As Integer)
        Me.Service = Service
        TextBoxUsername.MaxLength = UsernameWidth
        Dim Fields As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(12)}
        Fields.Controls.AddRange({New Label With {.Text = "Username:", .AutoSize = True}, TextBoxUsername, New Label With {.Text = "Password:", .AutoSize = True},
                                  TextBoxPassword, New Label With {.Text = "Directory for Files:", .AutoSize = True}, TextBoxDirectory})
        frmNotify.Lay_Out(Me, New Size(460, 150), {Fields}, ButtonExit, ButtonSave)
    End Sub

    Private Sub frmScotEIDParameters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = APP_NAME & ". " & Service & " Parameters: " & BusName
        setFormControlsColour(Me, True)
        Dim Params = frmNotify.Query("SELECT * FROM [" & Service & " Parameters]")
        ' Appending "" turns a null field into an empty string before Trim, and Trim drops the
        ' padding the save adds.
        TextBoxUsername.Text = Trim(Params.Fields(Service & " Username").Value & "")
        TextBoxPassword.Text = Trim(Params.Fields(Service & " Password").Value & "")
        TextBoxDirectory.Text = Trim(Params.Fields("Directory for " & Service & " Files").Value & "")
        Params.Close()
    End Sub

    ''' <summary>
    ''' LSet pads with spaces or cuts to the width, so a password "abc" is saved as abc followed by
    ''' twelve spaces; the UPDATE has no WHERE, so every row of the table takes these values.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        ' Kept at the columns' widths, as the business's other text is.
        New_Command(cn, "UPDATE [" & Service & " Parameters] SET [" & Service & " Username] = ?, [" & Service & " Password] = ?, [Directory for " & Service & " Files] = ?",
                          LSet(TextBoxUsername.Text, TextBoxUsername.MaxLength), LSet(TextBoxPassword.Text, 15), LSet(TextBoxDirectory.Text, 50)).Execute()
        Close()
    End Sub

    Private Sub ButtonExit_Click(sender As Object, e As EventArgs) Handles ButtonExit.Click
        Close()
    End Sub

End Class
