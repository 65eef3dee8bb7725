<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCodeListReports
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCodeListReports))
        Me.ButtonDisplay = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.RadioButtonColourCodes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUnitCodes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCullCodes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCalvingCodes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDrugCodes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonHealthCodes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLocationCodes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonBreedCodes = New System.Windows.Forms.RadioButton()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonFeedCodes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGroupCodes = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonDisplay
        '
        Me.ButtonDisplay.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonDisplay.Location = New System.Drawing.Point(180, 463)
        Me.ButtonDisplay.Name = "ButtonDisplay"
        Me.ButtonDisplay.Size = New System.Drawing.Size(64, 28)
        Me.ButtonDisplay.TabIndex = 12
        Me.ButtonDisplay.Text = "Di&splay"
        Me.ButtonDisplay.UseVisualStyleBackColor = False
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPrint.Location = New System.Drawing.Point(250, 463)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(64, 28)
        Me.ButtonPrint.TabIndex = 13
        Me.ButtonPrint.Text = "&Print"
        Me.ButtonPrint.UseVisualStyleBackColor = False
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonHelp.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonHelp.Location = New System.Drawing.Point(390, 463)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(64, 28)
        Me.ButtonHelp.TabIndex = 15
        Me.ButtonHelp.Text = "&Help"
        Me.ButtonHelp.UseVisualStyleBackColor = False
        '
        'ButtonExit
        '
        Me.ButtonExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonExit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExit.Location = New System.Drawing.Point(320, 463)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(64, 28)
        Me.ButtonExit.TabIndex = 14
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.UseVisualStyleBackColor = False
        '
        'RadioButtonColourCodes
        '
        Me.RadioButtonColourCodes.AutoSize = True
        Me.RadioButtonColourCodes.Location = New System.Drawing.Point(40, 86)
        Me.RadioButtonColourCodes.Name = "RadioButtonColourCodes"
        Me.RadioButtonColourCodes.Size = New System.Drawing.Size(91, 17)
        Me.RadioButtonColourCodes.TabIndex = 8
        Me.RadioButtonColourCodes.Text = "Colour Codes:"
        Me.RadioButtonColourCodes.UseVisualStyleBackColor = True
        '
        'RadioButtonUnitCodes
        '
        Me.RadioButtonUnitCodes.AutoSize = True
        Me.RadioButtonUnitCodes.Location = New System.Drawing.Point(245, 148)
        Me.RadioButtonUnitCodes.Name = "RadioButtonUnitCodes"
        Me.RadioButtonUnitCodes.Size = New System.Drawing.Size(80, 17)
        Me.RadioButtonUnitCodes.TabIndex = 7
        Me.RadioButtonUnitCodes.Text = "Unit Codes:"
        Me.RadioButtonUnitCodes.UseVisualStyleBackColor = True
        '
        'RadioButtonCullCodes
        '
        Me.RadioButtonCullCodes.AutoSize = True
        Me.RadioButtonCullCodes.Location = New System.Drawing.Point(40, 117)
        Me.RadioButtonCullCodes.Name = "RadioButtonCullCodes"
        Me.RadioButtonCullCodes.Size = New System.Drawing.Size(78, 17)
        Me.RadioButtonCullCodes.TabIndex = 6
        Me.RadioButtonCullCodes.Text = "Cull Codes:"
        Me.RadioButtonCullCodes.UseVisualStyleBackColor = True
        '
        'RadioButtonCalvingCodes
        '
        Me.RadioButtonCalvingCodes.AutoSize = True
        Me.RadioButtonCalvingCodes.Location = New System.Drawing.Point(40, 55)
        Me.RadioButtonCalvingCodes.Name = "RadioButtonCalvingCodes"
        Me.RadioButtonCalvingCodes.Size = New System.Drawing.Size(96, 17)
        Me.RadioButtonCalvingCodes.TabIndex = 5
        Me.RadioButtonCalvingCodes.Text = "Calving Codes:"
        Me.RadioButtonCalvingCodes.UseVisualStyleBackColor = True
        '
        'RadioButtonDrugCodes
        '
        Me.RadioButtonDrugCodes.AutoSize = True
        Me.RadioButtonDrugCodes.Location = New System.Drawing.Point(40, 148)
        Me.RadioButtonDrugCodes.Name = "RadioButtonDrugCodes"
        Me.RadioButtonDrugCodes.Size = New System.Drawing.Size(84, 17)
        Me.RadioButtonDrugCodes.TabIndex = 4
        Me.RadioButtonDrugCodes.Text = "Drug Codes:"
        Me.RadioButtonDrugCodes.UseVisualStyleBackColor = True
        '
        'RadioButtonHealthCodes
        '
        Me.RadioButtonHealthCodes.AutoSize = True
        Me.RadioButtonHealthCodes.Location = New System.Drawing.Point(245, 86)
        Me.RadioButtonHealthCodes.Name = "RadioButtonHealthCodes"
        Me.RadioButtonHealthCodes.Size = New System.Drawing.Size(92, 17)
        Me.RadioButtonHealthCodes.TabIndex = 3
        Me.RadioButtonHealthCodes.Text = "Health Codes:"
        Me.RadioButtonHealthCodes.UseVisualStyleBackColor = True
        '
        'RadioButtonLocationCodes
        '
        Me.RadioButtonLocationCodes.AutoSize = True
        Me.RadioButtonLocationCodes.Location = New System.Drawing.Point(244, 117)
        Me.RadioButtonLocationCodes.Name = "RadioButtonLocationCodes"
        Me.RadioButtonLocationCodes.Size = New System.Drawing.Size(102, 17)
        Me.RadioButtonLocationCodes.TabIndex = 2
        Me.RadioButtonLocationCodes.Text = "Location Codes:"
        Me.RadioButtonLocationCodes.UseVisualStyleBackColor = True
        '
        'RadioButtonBreedCodes
        '
        Me.RadioButtonBreedCodes.AutoSize = True
        Me.RadioButtonBreedCodes.Checked = True
        Me.RadioButtonBreedCodes.Location = New System.Drawing.Point(40, 24)
        Me.RadioButtonBreedCodes.Name = "RadioButtonBreedCodes"
        Me.RadioButtonBreedCodes.Size = New System.Drawing.Size(89, 17)
        Me.RadioButtonBreedCodes.TabIndex = 1
        Me.RadioButtonBreedCodes.TabStop = True
        Me.RadioButtonBreedCodes.Text = "Breed Codes:"
        Me.RadioButtonBreedCodes.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.RadioButtonFeedCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonGroupCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonColourCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonBreedCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonUnitCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonLocationCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCullCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonHealthCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCalvingCodes)
        Me.GroupBox1.Controls.Add(Me.RadioButtonDrugCodes)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(608, 181)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Reports"
        '
        'RadioButtonFeedCodes
        '
        Me.RadioButtonFeedCodes.AutoSize = True
        Me.RadioButtonFeedCodes.Location = New System.Drawing.Point(245, 24)
        Me.RadioButtonFeedCodes.Name = "RadioButtonFeedCodes"
        Me.RadioButtonFeedCodes.Size = New System.Drawing.Size(85, 17)
        Me.RadioButtonFeedCodes.TabIndex = 10
        Me.RadioButtonFeedCodes.Text = "Feed Codes:"
        Me.RadioButtonFeedCodes.UseVisualStyleBackColor = True
        '
        'RadioButtonGroupCodes
        '
        Me.RadioButtonGroupCodes.AutoSize = True
        Me.RadioButtonGroupCodes.Location = New System.Drawing.Point(245, 55)
        Me.RadioButtonGroupCodes.Name = "RadioButtonGroupCodes"
        Me.RadioButtonGroupCodes.Size = New System.Drawing.Size(90, 17)
        Me.RadioButtonGroupCodes.TabIndex = 9
        Me.RadioButtonGroupCodes.Text = "Group Codes:"
        Me.RadioButtonGroupCodes.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 195)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(608, 263)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        '
        'frmCodeListReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 497)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonDisplay)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCodeListReports"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Code Listings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ButtonDisplay As System.Windows.Forms.Button
    Public WithEvents ButtonPrint As System.Windows.Forms.Button
    Public WithEvents ButtonHelp As System.Windows.Forms.Button
    Public WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents RadioButtonColourCodes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUnitCodes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCullCodes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCalvingCodes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDrugCodes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonHealthCodes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLocationCodes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonBreedCodes As System.Windows.Forms.RadioButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonFeedCodes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGroupCodes As System.Windows.Forms.RadioButton

End Class
