<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReaderDetails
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LabelID = New System.Windows.Forms.Label
        Me.TextBoxID = New System.Windows.Forms.TextBox
        Me.LabelDate = New System.Windows.Forms.Label
        Me.TextBoxDate = New System.Windows.Forms.TextBox
        Me.LabelTime = New System.Windows.Forms.Label
        Me.TextBoxTime = New System.Windows.Forms.TextBox
        Me.ButtonRead = New System.Windows.Forms.Button
        Me.ButtonSet = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelID)
        Me.GroupBox1.Controls.Add(Me.TextBoxID)
        Me.GroupBox1.Controls.Add(Me.LabelDate)
        Me.GroupBox1.Controls.Add(Me.TextBoxDate)
        Me.GroupBox1.Controls.Add(Me.LabelTime)
        Me.GroupBox1.Controls.Add(Me.TextBoxTime)
        Me.GroupBox1.Controls.Add(Me.ButtonRead)
        Me.GroupBox1.Controls.Add(Me.ButtonSet)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(676, 56)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'LabelID
        '
        Me.LabelID.AutoSize = True
        Me.LabelID.Location = New System.Drawing.Point(12, 24)
        Me.LabelID.Name = "LabelID"
        Me.LabelID.Text = "ID:"
        '
        'TextBoxID
        '
        Me.TextBoxID.Location = New System.Drawing.Point(40, 21)
        Me.TextBoxID.Name = "TextBoxID"
        Me.TextBoxID.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxID.TabIndex = 0
        '
        'LabelDate
        '
        Me.LabelDate.AutoSize = True
        Me.LabelDate.Location = New System.Drawing.Point(176, 24)
        Me.LabelDate.Name = "LabelDate"
        Me.LabelDate.Text = "Date:"
        '
        'TextBoxDate
        '
        Me.TextBoxDate.Location = New System.Drawing.Point(214, 21)
        Me.TextBoxDate.Name = "TextBoxDate"
        Me.TextBoxDate.Size = New System.Drawing.Size(90, 20)
        Me.TextBoxDate.TabIndex = 1
        '
        'LabelTime
        '
        Me.LabelTime.AutoSize = True
        Me.LabelTime.Location = New System.Drawing.Point(320, 24)
        Me.LabelTime.Name = "LabelTime"
        Me.LabelTime.Text = "Time:"
        '
        'TextBoxTime
        '
        Me.TextBoxTime.Location = New System.Drawing.Point(358, 21)
        Me.TextBoxTime.Name = "TextBoxTime"
        Me.TextBoxTime.Size = New System.Drawing.Size(70, 20)
        Me.TextBoxTime.TabIndex = 2
        '
        'ButtonRead
        '
        Me.ButtonRead.Location = New System.Drawing.Point(530, 17)
        Me.ButtonRead.Name = "ButtonRead"
        Me.ButtonRead.Size = New System.Drawing.Size(64, 28)
        Me.ButtonRead.TabIndex = 3
        Me.ButtonRead.Text = "&Read"
        '
        'ButtonSet
        '
        Me.ButtonSet.Location = New System.Drawing.Point(600, 17)
        Me.ButtonSet.Name = "ButtonSet"
        Me.ButtonSet.Size = New System.Drawing.Size(64, 28)
        Me.ButtonSet.TabIndex = 4
        Me.ButtonSet.Text = "S&et"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnCount = 7
        Me.DataGridView1.Columns(0).Width = 120
        Me.DataGridView1.Columns(0).HeaderText = "Electronic Tag"
        Me.DataGridView1.Columns(0).ReadOnly = True
        Me.DataGridView1.Columns(1).Width = 120
        Me.DataGridView1.Columns(1).HeaderText = "Official Tag"
        Me.DataGridView1.Columns(2).Width = 80
        Me.DataGridView1.Columns(2).HeaderText = "Ear Number"
        Me.DataGridView1.Columns(3).Width = 90
        Me.DataGridView1.Columns(3).HeaderText = "Date of Birth"
        Me.DataGridView1.Columns(4).Width = 40
        Me.DataGridView1.Columns(4).HeaderText = "Sex"
        Me.DataGridView1.Columns(5).Width = 60
        Me.DataGridView1.Columns(5).HeaderText = "Breed"
        Me.DataGridView1.Columns(6).Width = 120
        Me.DataGridView1.Columns(6).HeaderText = "Comment"
        Me.DataGridView1.Location = New System.Drawing.Point(12, 76)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(676, 260)
        Me.DataGridView1.TabIndex = 1
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(554, 344)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(64, 28)
        Me.ButtonSave.TabIndex = 2
        Me.ButtonSave.Text = "&Save"
        '
        'ButtonExit
        '
        Me.ButtonExit.Location = New System.Drawing.Point(624, 344)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(64, 28)
        Me.ButtonExit.TabIndex = 3
        Me.ButtonExit.Text = "E&xit"
        '
        'frmReaderDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 384)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonExit)
        Me.Name = "frmReaderDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Amend Read Animals"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelID As System.Windows.Forms.Label
    Friend WithEvents TextBoxID As System.Windows.Forms.TextBox
    Friend WithEvents LabelDate As System.Windows.Forms.Label
    Friend WithEvents TextBoxDate As System.Windows.Forms.TextBox
    Friend WithEvents LabelTime As System.Windows.Forms.Label
    Friend WithEvents TextBoxTime As System.Windows.Forms.TextBox
    Friend WithEvents ButtonRead As System.Windows.Forms.Button
    Friend WithEvents ButtonSet As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
End Class
