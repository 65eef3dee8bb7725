''' <summary>
''' Evaluation-copy banner (Show_Warning).
''' </summary>
Public Class frmWarning
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1.SetBounds(12, 12, 360, 23)
        Me.Label2.SetBounds(12, 42, 360, 23)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2})
        Me.ClientSize = New System.Drawing.Size(384, 84)
    End Sub

End Class
