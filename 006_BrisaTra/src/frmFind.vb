''' <summary>
''' Picks an animal or group from a list (Find_Item).
''' </summary>
Public Class frmFind
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ListBox1.SetBounds(12, 12, 360, 60)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListBox1})
        Me.ClientSize = New System.Drawing.Size(384, 96)
    End Sub

End Class
