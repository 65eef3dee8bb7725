''' <summary>
''' Text prompt of Get_Input; with a password given, the business password prompt.
''' </summary>
Public Class frmInput
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxInput As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxInput = New System.Windows.Forms.TextBox()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.Label1.SetBounds(12, 12, 360, 23)
        Me.Label2.SetBounds(12, 42, 360, 23)
        Me.TextBoxInput.SetBounds(12, 72, 360, 23)
        Me.TextBoxPassword.SetBounds(12, 102, 360, 23)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.TextBoxInput, Me.TextBoxPassword})
        Me.ClientSize = New System.Drawing.Size(384, 144)
    End Sub

End Class
