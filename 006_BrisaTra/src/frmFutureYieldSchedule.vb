''' <summary>
''' Chooses the yield set of the future yield schedule (rptYieldSchedule).
''' </summary>
Public Class frmFutureYieldSchedule
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBoxSetNumber As System.Windows.Forms.ComboBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ComboBoxSetNumber = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSetNumber.SetBounds(12, 12, 360, 23)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ComboBoxSetNumber})
        Me.ClientSize = New System.Drawing.Size(384, 54)
    End Sub

End Class
