Partial Class frmExternalTransfer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExternalTransfer))
        Me.ButtonFind = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.ComboBoxType = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBoxAvailableAnimals = New System.Windows.Forms.TextBox
        Me.ListBoxRemaining = New System.Windows.Forms.ListBox
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ListBoxAnimals = New System.Windows.Forms.ListBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBoxTotalAnimals = New System.Windows.Forms.TextBox
        Me.TextBoxSelectedAnimals = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBoxPrice = New System.Windows.Forms.TextBox
        Me.TextBoxVehicleNumber = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ButtonAddHaulier = New System.Windows.Forms.Button
        Me.ComboBoxHaulier = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CheckBoxRecordAsSale = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ButtonAddLocation = New System.Windows.Forms.Button
        Me.ComboBoxNewGroup = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxBusiness = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.DateTimePickerDate = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBoxComment = New System.Windows.Forms.TextBox
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.ButtonRefresh = New System.Windows.Forms.Button
        Me.ButtonSelectAll = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonFind
        '
        Me.ButtonFind.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonFind.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonFind.Location = New System.Drawing.Point(224, 463)
        Me.ButtonFind.Name = "ButtonFind"
        Me.ButtonFind.Size = New System.Drawing.Size(59, 28)
        Me.ButtonFind.TabIndex = 35
        Me.ButtonFind.Text = "&Find"
        Me.ButtonFind.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.ComboBoxType)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.TextBoxAvailableAnimals)
        Me.GroupBox2.Controls.Add(Me.ListBoxRemaining)
        Me.GroupBox2.Controls.Add(Me.ComboBoxGroup)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.ListBoxAnimals)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBoxTotalAnimals)
        Me.GroupBox2.Controls.Add(Me.TextBoxSelectedAnimals)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 150)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(608, 307)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Animals"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(19, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Type:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(142, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Include:"
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Items.AddRange(New Object() {"All", "Import", "Location"})
        Me.ComboBoxType.Location = New System.Drawing.Point(57, 24)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(73, 21)
        Me.ComboBoxType.Sorted = True
        Me.ComboBoxType.TabIndex = 21
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(474, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Available:"
        '
        'TextBoxAvailableAnimals
        '
        Me.TextBoxAvailableAnimals.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAvailableAnimals.Location = New System.Drawing.Point(472, 25)
        Me.TextBoxAvailableAnimals.Name = "TextBoxAvailableAnimals"
        Me.TextBoxAvailableAnimals.ReadOnly = True
        Me.TextBoxAvailableAnimals.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxAvailableAnimals.TabIndex = 27
        Me.TextBoxAvailableAnimals.TabStop = False
        Me.TextBoxAvailableAnimals.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ListBoxRemaining
        '
        Me.ListBoxRemaining.FormattingEnabled = True
        Me.ListBoxRemaining.Location = New System.Drawing.Point(497, 283)
        Me.ListBoxRemaining.Name = "ListBoxRemaining"
        Me.ListBoxRemaining.Size = New System.Drawing.Size(93, 17)
        Me.ListBoxRemaining.TabIndex = 32
        Me.ListBoxRemaining.TabStop = False
        Me.ListBoxRemaining.Visible = False
        '
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGroup.Enabled = False
        Me.ComboBoxGroup.FormattingEnabled = True
        Me.ComboBoxGroup.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxGroup.Location = New System.Drawing.Point(191, 24)
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        Me.ComboBoxGroup.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxGroup.Sorted = True
        Me.ComboBoxGroup.TabIndex = 23
        '
        'Label16
        '
        Me.Label16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.SystemColors.Window
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(19, 53)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(571, 18)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Ear Number    Born    Sex       Breed   Official Tag"
        '
        'ListBoxAnimals
        '
        Me.ListBoxAnimals.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxAnimals.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxAnimals.FormattingEnabled = True
        Me.ListBoxAnimals.ItemHeight = 15
        Me.ListBoxAnimals.Location = New System.Drawing.Point(19, 70)
        Me.ListBoxAnimals.Name = "ListBoxAnimals"
        Me.ListBoxAnimals.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListBoxAnimals.Size = New System.Drawing.Size(571, 214)
        Me.ListBoxAnimals.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(544, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Total:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(411, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Selected:"
        '
        'TextBoxTotalAnimals
        '
        Me.TextBoxTotalAnimals.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalAnimals.Location = New System.Drawing.Point(534, 25)
        Me.TextBoxTotalAnimals.Name = "TextBoxTotalAnimals"
        Me.TextBoxTotalAnimals.ReadOnly = True
        Me.TextBoxTotalAnimals.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxTotalAnimals.TabIndex = 29
        Me.TextBoxTotalAnimals.TabStop = False
        Me.TextBoxTotalAnimals.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxSelectedAnimals
        '
        Me.TextBoxSelectedAnimals.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSelectedAnimals.Location = New System.Drawing.Point(409, 25)
        Me.TextBoxSelectedAnimals.Name = "TextBoxSelectedAnimals"
        Me.TextBoxSelectedAnimals.ReadOnly = True
        Me.TextBoxSelectedAnimals.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxSelectedAnimals.TabIndex = 25
        Me.TextBoxSelectedAnimals.TabStop = False
        Me.TextBoxSelectedAnimals.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TextBoxPrice)
        Me.GroupBox1.Controls.Add(Me.TextBoxVehicleNumber)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ButtonAddHaulier)
        Me.GroupBox1.Controls.Add(Me.ComboBoxHaulier)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.CheckBoxRecordAsSale)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ButtonAddLocation)
        Me.GroupBox1.Controls.Add(Me.ComboBoxNewGroup)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ComboBoxBusiness)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.DateTimePickerDate)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TextBoxComment)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(608, 141)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details"
        '
        'TextBoxPrice
        '
        Me.TextBoxPrice.Location = New System.Drawing.Point(495, 40)
        Me.TextBoxPrice.Name = "TextBoxPrice"
        Me.TextBoxPrice.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxPrice.TabIndex = 13
        Me.TextBoxPrice.Tag = "###0.00"
        Me.TextBoxPrice.Text = "0.00"
        '
        'TextBoxVehicleNumber
        '
        Me.TextBoxVehicleNumber.Location = New System.Drawing.Point(495, 65)
        Me.TextBoxVehicleNumber.Name = "TextBoxVehicleNumber"
        Me.TextBoxVehicleNumber.Size = New System.Drawing.Size(95, 20)
        Me.TextBoxVehicleNumber.TabIndex = 16
        Me.TextBoxVehicleNumber.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(419, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Vehicle No:"
        '
        'ButtonAddHaulier
        '
        Me.ButtonAddHaulier.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddHaulier.Location = New System.Drawing.Point(255, 90)
        Me.ButtonAddHaulier.Name = "ButtonAddHaulier"
        Me.ButtonAddHaulier.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddHaulier.TabIndex = 10
        Me.ButtonAddHaulier.Text = "Add:"
        Me.ButtonAddHaulier.UseVisualStyleBackColor = False
        '
        'ComboBoxHaulier
        '
        Me.ComboBoxHaulier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaulier.FormattingEnabled = True
        Me.ComboBoxHaulier.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxHaulier.Location = New System.Drawing.Point(100, 90)
        Me.ComboBoxHaulier.Name = "ComboBoxHaulier"
        Me.ComboBoxHaulier.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxHaulier.Sorted = True
        Me.ComboBoxHaulier.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Haulier:"
        '
        'CheckBoxRecordAsSale
        '
        Me.CheckBoxRecordAsSale.AutoSize = True
        Me.CheckBoxRecordAsSale.Location = New System.Drawing.Point(422, 17)
        Me.CheckBoxRecordAsSale.Name = "CheckBoxRecordAsSale"
        Me.CheckBoxRecordAsSale.Size = New System.Drawing.Size(153, 17)
        Me.CheckBoxRecordAsSale.TabIndex = 11
        Me.CheckBoxRecordAsSale.Text = "Record Transfer as a Sale:"
        Me.CheckBoxRecordAsSale.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(562, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "£'s"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(419, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Price:"
        '
        'ButtonAddLocation
        '
        Me.ButtonAddLocation.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddLocation.Location = New System.Drawing.Point(256, 65)
        Me.ButtonAddLocation.Name = "ButtonAddLocation"
        Me.ButtonAddLocation.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddLocation.TabIndex = 7
        Me.ButtonAddLocation.Text = "Add:"
        Me.ButtonAddLocation.UseVisualStyleBackColor = False
        '
        'ComboBoxNewGroup
        '
        Me.ComboBoxNewGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxNewGroup.FormattingEnabled = True
        Me.ComboBoxNewGroup.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxNewGroup.Location = New System.Drawing.Point(100, 65)
        Me.ComboBoxNewGroup.Name = "ComboBoxNewGroup"
        Me.ComboBoxNewGroup.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxNewGroup.Sorted = True
        Me.ComboBoxNewGroup.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Location:"
        '
        'ComboBoxBusiness
        '
        Me.ComboBoxBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBusiness.FormattingEnabled = True
        Me.ComboBoxBusiness.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxBusiness.Location = New System.Drawing.Point(100, 40)
        Me.ComboBoxBusiness.Name = "ComboBoxBusiness"
        Me.ComboBoxBusiness.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxBusiness.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Date:"
        '
        'DateTimePickerDate
        '
        Me.DateTimePickerDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerDate.Location = New System.Drawing.Point(100, 14)
        Me.DateTimePickerDate.Name = "DateTimePickerDate"
        Me.DateTimePickerDate.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerDate.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 118)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Comment:"
        '
        'TextBoxComment
        '
        Me.TextBoxComment.Location = New System.Drawing.Point(100, 115)
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(490, 20)
        Me.TextBoxComment.TabIndex = 18
        Me.TextBoxComment.Tag = ""
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSave.Location = New System.Drawing.Point(100, 463)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(59, 28)
        Me.ButtonSave.TabIndex = 33
        Me.ButtonSave.Text = "&Save"
        Me.ButtonSave.UseVisualStyleBackColor = False
        '
        'ButtonExit
        '
        Me.ButtonExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonExit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExit.Location = New System.Drawing.Point(410, 463)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(59, 28)
        Me.ButtonExit.TabIndex = 38
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.UseVisualStyleBackColor = False
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPrint.Location = New System.Drawing.Point(286, 463)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(59, 28)
        Me.ButtonPrint.TabIndex = 36
        Me.ButtonPrint.Text = "&Print"
        Me.ButtonPrint.UseVisualStyleBackColor = False
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonHelp.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonHelp.Location = New System.Drawing.Point(472, 463)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(59, 28)
        Me.ButtonHelp.TabIndex = 39
        Me.ButtonHelp.Text = "&Help"
        Me.ButtonHelp.UseVisualStyleBackColor = False
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRefresh.Location = New System.Drawing.Point(348, 463)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(59, 28)
        Me.ButtonRefresh.TabIndex = 37
        Me.ButtonRefresh.Text = "&Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = False
        '
        'ButtonSelectAll
        '
        Me.ButtonSelectAll.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSelectAll.Location = New System.Drawing.Point(162, 463)
        Me.ButtonSelectAll.Name = "ButtonSelectAll"
        Me.ButtonSelectAll.Size = New System.Drawing.Size(59, 28)
        Me.ButtonSelectAll.TabIndex = 34
        Me.ButtonSelectAll.Text = "S&elect"
        Me.ButtonSelectAll.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmExternalTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 497)
        Me.Controls.Add(Me.ButtonFind)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ButtonSelectAll)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExternalTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "External Transfer"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ButtonFind As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAvailableAnimals As System.Windows.Forms.TextBox
    Friend WithEvents ListBoxRemaining As System.Windows.Forms.ListBox
    Friend WithEvents ComboBoxGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ListBoxAnimals As System.Windows.Forms.ListBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTotalAnimals As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSelectedAnimals As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonAddLocation As System.Windows.Forms.Button
End Class
