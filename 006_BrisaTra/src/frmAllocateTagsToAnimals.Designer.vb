<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAllocateTagsToAnimals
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBoxTags = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxType = New System.Windows.Forms.ComboBox
        Me.ListBoxAnimals = New System.Windows.Forms.ListBox
        Me.ButtonAllocate = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Tags:"
        '
        'ListBoxTags
        '
        Me.ListBoxTags.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.ListBoxTags.Location = New System.Drawing.Point(12, 40)
        Me.ListBoxTags.Name = "ListBoxTags"
        Me.ListBoxTags.Size = New System.Drawing.Size(300, 264)
        Me.ListBoxTags.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(324, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Animals:"
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.Items.AddRange(New Object() {"Cows", "Calves", "Bulls"})
        Me.ComboBoxType.Location = New System.Drawing.Point(380, 12)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(120, 21)
        Me.ComboBoxType.TabIndex = 1
        '
        'ListBoxAnimals
        '
        Me.ListBoxAnimals.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.ListBoxAnimals.Location = New System.Drawing.Point(324, 40)
        Me.ListBoxAnimals.Name = "ListBoxAnimals"
        Me.ListBoxAnimals.Size = New System.Drawing.Size(300, 264)
        Me.ListBoxAnimals.TabIndex = 2
        '
        'ButtonAllocate
        '
        Me.ButtonAllocate.Location = New System.Drawing.Point(490, 312)
        Me.ButtonAllocate.Name = "ButtonAllocate"
        Me.ButtonAllocate.Size = New System.Drawing.Size(64, 28)
        Me.ButtonAllocate.TabIndex = 3
        Me.ButtonAllocate.Text = "&Allocate"
        '
        'ButtonExit
        '
        Me.ButtonExit.Location = New System.Drawing.Point(560, 312)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(64, 28)
        Me.ButtonExit.TabIndex = 4
        Me.ButtonExit.Text = "E&xit"
        '
        'frmAllocateTagsToAnimals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 352)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBoxTags)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBoxType)
        Me.Controls.Add(Me.ListBoxAnimals)
        Me.Controls.Add(Me.ButtonAllocate)
        Me.Controls.Add(Me.ButtonExit)
        Me.Name = "frmAllocateTagsToAnimals"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Allocate Tags to Animals"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBoxTags As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxType As System.Windows.Forms.ComboBox
    Friend WithEvents ListBoxAnimals As System.Windows.Forms.ListBox
    Friend WithEvents ButtonAllocate As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
End Class
