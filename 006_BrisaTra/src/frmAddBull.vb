''' <summary>
''' Adds a bull from the calving screen.
''' </summary>
Public Class frmAddBull
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxOfficialTag As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAnimalNumber As System.Windows.Forms.TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TextBoxEarNumber = New System.Windows.Forms.TextBox()
        Me.TextBoxOfficialTag = New System.Windows.Forms.TextBox()
        Me.TextBoxAnimalNumber = New System.Windows.Forms.TextBox()
        Me.TextBoxEarNumber.SetBounds(12, 12, 360, 23)
        Me.TextBoxOfficialTag.SetBounds(12, 42, 360, 23)
        Me.TextBoxAnimalNumber.SetBounds(12, 72, 360, 23)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBoxEarNumber, Me.TextBoxOfficialTag, Me.TextBoxAnimalNumber})
        Me.ClientSize = New System.Drawing.Size(384, 114)
    End Sub

End Class
