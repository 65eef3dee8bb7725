<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReaderTransfer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.ButtonStart = New System.Windows.Forms.Button
        Me.LabelReader = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LabelReader
        '
        Me.LabelReader.Location = New System.Drawing.Point(12, 20)
        Me.LabelReader.Name = "LabelReader"
        Me.LabelReader.Size = New System.Drawing.Size(376, 40)
        Me.LabelReader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonStart
        '
        Me.ButtonStart.Location = New System.Drawing.Point(254, 72)
        Me.ButtonStart.Name = "ButtonStart"
        Me.ButtonStart.Size = New System.Drawing.Size(64, 28)
        Me.ButtonStart.TabIndex = 0
        Me.ButtonStart.Text = "&Start"
        '
        'ButtonExit
        '
        Me.ButtonExit.Location = New System.Drawing.Point(324, 72)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(64, 28)
        Me.ButtonExit.TabIndex = 1
        Me.ButtonExit.Text = "E&xit"
        '
        'frmReaderTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 112)
        Me.Controls.Add(Me.LabelReader)
        Me.Controls.Add(Me.ButtonStart)
        Me.Controls.Add(Me.ButtonExit)
        Me.Name = "frmReaderTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Upload from Reader"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ButtonStart As System.Windows.Forms.Button
    Friend WithEvents LabelReader As System.Windows.Forms.Label
End Class
