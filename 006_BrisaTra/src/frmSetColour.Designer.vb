<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSetColour
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetColour))
        Me.ButGetCol = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_DefCol = New System.Windows.Forms.TextBox()
        Me.TB_NewCol = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButApply = New System.Windows.Forms.Button()
        Me.ButReset = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ButGetCol
        '
        Me.ButGetCol.Location = New System.Drawing.Point(32, 205)
        Me.ButGetCol.Name = "ButGetCol"
        Me.ButGetCol.Size = New System.Drawing.Size(181, 54)
        Me.ButGetCol.TabIndex = 0
        Me.ButGetCol.Tag = ""
        Me.ButGetCol.Text = "Pick a Colour"
        Me.ButGetCol.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(43, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Current Default Colour:"
        '
        'TB_DefCol
        '
        Me.TB_DefCol.Location = New System.Drawing.Point(163, 23)
        Me.TB_DefCol.Multiline = True
        Me.TB_DefCol.Name = "TB_DefCol"
        Me.TB_DefCol.Size = New System.Drawing.Size(204, 80)
        Me.TB_DefCol.TabIndex = 2
        '
        'TB_NewCol
        '
        Me.TB_NewCol.Location = New System.Drawing.Point(163, 109)
        Me.TB_NewCol.Multiline = True
        Me.TB_NewCol.Name = "TB_NewCol"
        Me.TB_NewCol.Size = New System.Drawing.Size(204, 80)
        Me.TB_NewCol.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(43, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "New Default Colour:"
        '
        'ButApply
        '
        Me.ButApply.Location = New System.Drawing.Point(32, 265)
        Me.ButApply.Name = "ButApply"
        Me.ButApply.Size = New System.Drawing.Size(181, 54)
        Me.ButApply.TabIndex = 5
        Me.ButApply.Tag = ""
        Me.ButApply.Text = "Apply"
        Me.ButApply.UseVisualStyleBackColor = True
        '
        'ButReset
        '
        Me.ButReset.Location = New System.Drawing.Point(219, 205)
        Me.ButReset.Name = "ButReset"
        Me.ButReset.Size = New System.Drawing.Size(181, 54)
        Me.ButReset.TabIndex = 6
        Me.ButReset.Tag = ""
        Me.ButReset.Text = "Reset"
        Me.ButReset.UseVisualStyleBackColor = True
        '
        'frmSetColour
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 349)
        Me.Controls.Add(Me.ButReset)
        Me.Controls.Add(Me.ButApply)
        Me.Controls.Add(Me.TB_NewCol)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TB_DefCol)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButGetCol)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSetColour"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Forms Colour"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButGetCol As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents TB_DefCol As TextBox
    Friend WithEvents TB_NewCol As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ButApply As Button
    Friend WithEvents ButReset As Button
End Class
