Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    'Do not modify the following code. 
    'You can modify the procedure using the Windows Form Designer.  
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchases))
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonNew = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ButtonPrevious = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxPrice = New System.Windows.Forms.TextBox()
        Me.TextBoxWeight = New System.Windows.Forms.TextBox()
        Me.ButtonAddGroupTo = New System.Windows.Forms.Button()
        Me.ComboBoxGroupTo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ButtonAddHaulier = New System.Windows.Forms.Button()
        Me.ComboBoxHaulier = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxVehicleNumber = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxInvoiceNumber = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ButtonAddTo = New System.Windows.Forms.Button()
        Me.ComboBoxTo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonAddFrom = New System.Windows.Forms.Button()
        Me.ComboBoxFrom = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePickerDate = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxComment = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ComboBoxType = New System.Windows.Forms.ComboBox()
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox()
        Me.TextBoxPassportID = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBoxTotalAnimals = New System.Windows.Forms.TextBox()
        Me.TextBoxTotalCalves = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBoxTotalCows = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ButtonScan = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ClassDataGridView1 = New BrisaTra.classDataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New BrisaTra.DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ClassDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonExit
        '
        Me.ButtonExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonExit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExit.Location = New System.Drawing.Point(442, 463)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(59, 28)
        Me.ButtonExit.TabIndex = 47
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.UseVisualStyleBackColor = False
        '
        'ButtonNext
        '
        Me.ButtonNext.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonNext.Location = New System.Drawing.Point(318, 463)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(59, 28)
        Me.ButtonNext.TabIndex = 45
        Me.ButtonNext.Text = "N&ext"
        Me.ButtonNext.UseVisualStyleBackColor = False
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonDelete.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonDelete.Location = New System.Drawing.Point(194, 463)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(59, 28)
        Me.ButtonDelete.TabIndex = 43
        Me.ButtonDelete.Text = "&Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = False
        '
        'ButtonNew
        '
        Me.ButtonNew.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonNew.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonNew.Location = New System.Drawing.Point(132, 463)
        Me.ButtonNew.Name = "ButtonNew"
        Me.ButtonNew.Size = New System.Drawing.Size(59, 28)
        Me.ButtonNew.TabIndex = 42
        Me.ButtonNew.Text = "&New"
        Me.ButtonNew.UseVisualStyleBackColor = False
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSave.Location = New System.Drawing.Point(70, 463)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(59, 28)
        Me.ButtonSave.TabIndex = 41
        Me.ButtonSave.Text = "&Save"
        Me.ButtonSave.UseVisualStyleBackColor = False
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonHelp.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonHelp.Location = New System.Drawing.Point(504, 463)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(59, 28)
        Me.ButtonHelp.TabIndex = 48
        Me.ButtonHelp.Text = "&Help"
        Me.ButtonHelp.UseVisualStyleBackColor = False
        '
        'ButtonPrevious
        '
        Me.ButtonPrevious.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPrevious.Location = New System.Drawing.Point(380, 463)
        Me.ButtonPrevious.Name = "ButtonPrevious"
        Me.ButtonPrevious.Size = New System.Drawing.Size(59, 28)
        Me.ButtonPrevious.TabIndex = 46
        Me.ButtonPrevious.Text = "Pre&vious"
        Me.ButtonPrevious.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TextBoxPrice)
        Me.GroupBox1.Controls.Add(Me.TextBoxWeight)
        Me.GroupBox1.Controls.Add(Me.ButtonAddGroupTo)
        Me.GroupBox1.Controls.Add(Me.ComboBoxGroupTo)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ButtonAddHaulier)
        Me.GroupBox1.Controls.Add(Me.ComboBoxHaulier)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextBoxVehicleNumber)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBoxInvoiceNumber)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ButtonAddTo)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ButtonAddFrom)
        Me.GroupBox1.Controls.Add(Me.ComboBoxFrom)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.DateTimePickerDate)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TextBoxComment)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(608, 170)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details"
        '
        'TextBoxPrice
        '
        Me.TextBoxPrice.Location = New System.Drawing.Point(495, 40)
        Me.TextBoxPrice.Name = "TextBoxPrice"
        Me.TextBoxPrice.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxPrice.TabIndex = 19
        Me.TextBoxPrice.Tag = "###0.00"
        Me.TextBoxPrice.Text = "0.00"
        '
        'TextBoxWeight
        '
        Me.TextBoxWeight.Location = New System.Drawing.Point(495, 15)
        Me.TextBoxWeight.Name = "TextBoxWeight"
        Me.TextBoxWeight.Size = New System.Drawing.Size(61, 20)
        Me.TextBoxWeight.TabIndex = 16
        Me.TextBoxWeight.Tag = "###0.00"
        Me.TextBoxWeight.Text = "0.00"
        '
        'ButtonAddGroupTo
        '
        Me.ButtonAddGroupTo.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddGroupTo.Location = New System.Drawing.Point(256, 90)
        Me.ButtonAddGroupTo.Name = "ButtonAddGroupTo"
        Me.ButtonAddGroupTo.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddGroupTo.TabIndex = 11
        Me.ButtonAddGroupTo.Text = "Add:"
        Me.ButtonAddGroupTo.UseVisualStyleBackColor = False
        '
        'ComboBoxGroupTo
        '
        Me.ComboBoxGroupTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGroupTo.FormattingEnabled = True
        Me.ComboBoxGroupTo.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxGroupTo.Location = New System.Drawing.Point(100, 90)
        Me.ComboBoxGroupTo.Name = "ComboBoxGroupTo"
        Me.ComboBoxGroupTo.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxGroupTo.Sorted = True
        Me.ComboBoxGroupTo.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Group:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(562, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "£'s"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(562, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Kgs:"
        '
        'ButtonAddHaulier
        '
        Me.ButtonAddHaulier.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddHaulier.Location = New System.Drawing.Point(255, 115)
        Me.ButtonAddHaulier.Name = "ButtonAddHaulier"
        Me.ButtonAddHaulier.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddHaulier.TabIndex = 14
        Me.ButtonAddHaulier.Text = "Add:"
        Me.ButtonAddHaulier.UseVisualStyleBackColor = False
        '
        'ComboBoxHaulier
        '
        Me.ComboBoxHaulier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaulier.FormattingEnabled = True
        Me.ComboBoxHaulier.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxHaulier.Location = New System.Drawing.Point(100, 115)
        Me.ComboBoxHaulier.Name = "ComboBoxHaulier"
        Me.ComboBoxHaulier.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxHaulier.Sorted = True
        Me.ComboBoxHaulier.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Haulier:"
        '
        'TextBoxVehicleNumber
        '
        Me.TextBoxVehicleNumber.Location = New System.Drawing.Point(495, 90)
        Me.TextBoxVehicleNumber.Name = "TextBoxVehicleNumber"
        Me.TextBoxVehicleNumber.Size = New System.Drawing.Size(95, 20)
        Me.TextBoxVehicleNumber.TabIndex = 24
        Me.TextBoxVehicleNumber.Tag = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(419, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Vehicle No:"
        '
        'TextBoxInvoiceNumber
        '
        Me.TextBoxInvoiceNumber.Location = New System.Drawing.Point(495, 65)
        Me.TextBoxInvoiceNumber.Name = "TextBoxInvoiceNumber"
        Me.TextBoxInvoiceNumber.Size = New System.Drawing.Size(95, 20)
        Me.TextBoxInvoiceNumber.TabIndex = 22
        Me.TextBoxInvoiceNumber.Tag = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(419, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Invoice No:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(419, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Price:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(419, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Weight:"
        '
        'ButtonAddTo
        '
        Me.ButtonAddTo.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddTo.Location = New System.Drawing.Point(256, 65)
        Me.ButtonAddTo.Name = "ButtonAddTo"
        Me.ButtonAddTo.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddTo.TabIndex = 8
        Me.ButtonAddTo.Text = "Add:"
        Me.ButtonAddTo.UseVisualStyleBackColor = False
        '
        'ComboBoxTo
        '
        Me.ComboBoxTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTo.FormattingEnabled = True
        Me.ComboBoxTo.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxTo.Location = New System.Drawing.Point(100, 65)
        Me.ComboBoxTo.Name = "ComboBoxTo"
        Me.ComboBoxTo.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxTo.Sorted = True
        Me.ComboBoxTo.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "To:"
        '
        'ButtonAddFrom
        '
        Me.ButtonAddFrom.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddFrom.Location = New System.Drawing.Point(256, 40)
        Me.ButtonAddFrom.Name = "ButtonAddFrom"
        Me.ButtonAddFrom.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddFrom.TabIndex = 5
        Me.ButtonAddFrom.Text = "Add:"
        Me.ButtonAddFrom.UseVisualStyleBackColor = False
        '
        'ComboBoxFrom
        '
        Me.ComboBoxFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFrom.FormattingEnabled = True
        Me.ComboBoxFrom.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxFrom.Location = New System.Drawing.Point(100, 40)
        Me.ComboBoxFrom.Name = "ComboBoxFrom"
        Me.ComboBoxFrom.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxFrom.Sorted = True
        Me.ComboBoxFrom.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "From:"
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
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(19, 143)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Comment:"
        '
        'TextBoxComment
        '
        Me.TextBoxComment.Location = New System.Drawing.Point(100, 140)
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(490, 20)
        Me.TextBoxComment.TabIndex = 26
        Me.TextBoxComment.Tag = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.ComboBoxType)
        Me.GroupBox2.Controls.Add(Me.ComboBoxGroup)
        Me.GroupBox2.Controls.Add(Me.TextBoxPassportID)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.TextBoxTotalAnimals)
        Me.GroupBox2.Controls.Add(Me.TextBoxTotalCalves)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.TextBoxTotalCows)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.ButtonScan)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 179)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(608, 51)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Animals"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(19, 28)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(34, 13)
        Me.Label21.TabIndex = 28
        Me.Label21.Text = "Type:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(142, 28)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(45, 13)
        Me.Label22.TabIndex = 30
        Me.Label22.Text = "Include:"
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Items.AddRange(New Object() {"All", "Import"})
        Me.ComboBoxType.Location = New System.Drawing.Point(57, 24)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(73, 21)
        Me.ComboBoxType.Sorted = True
        Me.ComboBoxType.TabIndex = 29
        '
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGroup.FormattingEnabled = True
        Me.ComboBoxGroup.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxGroup.Location = New System.Drawing.Point(191, 24)
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        Me.ComboBoxGroup.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxGroup.Sorted = True
        Me.ComboBoxGroup.TabIndex = 31
        '
        'TextBoxPassportID
        '
        Me.TextBoxPassportID.Location = New System.Drawing.Point(191, 24)
        Me.TextBoxPassportID.Name = "TextBoxPassportID"
        Me.TextBoxPassportID.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxPassportID.TabIndex = 32
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(479, 10)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 13)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "Calves:"
        '
        'TextBoxTotalAnimals
        '
        Me.TextBoxTotalAnimals.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalAnimals.Location = New System.Drawing.Point(534, 25)
        Me.TextBoxTotalAnimals.Name = "TextBoxTotalAnimals"
        Me.TextBoxTotalAnimals.ReadOnly = True
        Me.TextBoxTotalAnimals.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxTotalAnimals.TabIndex = 39
        Me.TextBoxTotalAnimals.TabStop = False
        Me.TextBoxTotalAnimals.Text = "0"
        Me.TextBoxTotalAnimals.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTotalCalves
        '
        Me.TextBoxTotalCalves.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalCalves.Location = New System.Drawing.Point(472, 25)
        Me.TextBoxTotalCalves.Name = "TextBoxTotalCalves"
        Me.TextBoxTotalCalves.ReadOnly = True
        Me.TextBoxTotalCalves.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxTotalCalves.TabIndex = 37
        Me.TextBoxTotalCalves.TabStop = False
        Me.TextBoxTotalCalves.Text = "0"
        Me.TextBoxTotalCalves.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Red
        Me.Label25.Location = New System.Drawing.Point(544, 10)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(34, 13)
        Me.Label25.TabIndex = 38
        Me.Label25.Text = "Total:"
        '
        'TextBoxTotalCows
        '
        Me.TextBoxTotalCows.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalCows.Location = New System.Drawing.Point(409, 25)
        Me.TextBoxTotalCows.Name = "TextBoxTotalCows"
        Me.TextBoxTotalCows.ReadOnly = True
        Me.TextBoxTotalCows.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxTotalCows.TabIndex = 35
        Me.TextBoxTotalCows.TabStop = False
        Me.TextBoxTotalCows.Text = "0"
        Me.TextBoxTotalCows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(419, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(36, 13)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "Cows:"
        '
        'ButtonScan
        '
        Me.ButtonScan.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonScan.Location = New System.Drawing.Point(292, 24)
        Me.ButtonScan.Name = "ButtonScan"
        Me.ButtonScan.Size = New System.Drawing.Size(51, 21)
        Me.ButtonScan.TabIndex = 33
        Me.ButtonScan.TabStop = False
        Me.ButtonScan.Text = "Scan:"
        Me.ButtonScan.UseVisualStyleBackColor = False
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPrint.Location = New System.Drawing.Point(256, 463)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(59, 28)
        Me.ButtonPrint.TabIndex = 44
        Me.ButtonPrint.Text = "&Print"
        Me.ButtonPrint.UseVisualStyleBackColor = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(623, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(8, 141)
        Me.GroupBox3.TabIndex = 49
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GroupBox3"
        Me.GroupBox3.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(623, 150)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(8, 51)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "GroupBox4"
        Me.GroupBox4.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(623, 200)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(8, 205)
        Me.GroupBox5.TabIndex = 51
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GroupBox5"
        Me.GroupBox5.Visible = False
        '
        'ClassDataGridView1
        '
        Me.ClassDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17})
        Me.ClassDataGridView1.Location = New System.Drawing.Point(12, 230)
        Me.ClassDataGridView1.Name = "ClassDataGridView1"
        Me.ClassDataGridView1.RowHeadersWidth = 31
        Me.ClassDataGridView1.Size = New System.Drawing.Size(608, 227)
        Me.ClassDataGridView1.TabIndex = 40
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle45.NullValue = " "
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle45
        Me.DataGridViewTextBoxColumn1.HeaderText = "Ear Number"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle46.Format = "d"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle46
        Me.DataGridViewTextBoxColumn2.HeaderText = "Born"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn2.Width = 90
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Sex Code"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 90
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Sex"
        Me.DataGridViewTextBoxColumn4.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 90
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle47.NullValue = " "
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle47
        Me.DataGridViewTextBoxColumn5.HeaderText = "Breed"
        Me.DataGridViewTextBoxColumn5.MaxInputLength = 4
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 90
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Colour Code"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Colour"
        Me.DataGridViewTextBoxColumn7.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 120
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle48.NullValue = " "
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle48
        Me.DataGridViewTextBoxColumn9.HeaderText = "Official Tag"
        Me.DataGridViewTextBoxColumn9.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 150
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle49.NullValue = " "
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle49
        Me.DataGridViewTextBoxColumn10.HeaderText = "Electronic Tag"
        Me.DataGridViewTextBoxColumn10.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        Me.DataGridViewTextBoxColumn10.Width = 150
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Is a Calf"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 70
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Calvings"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 70
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle50.NullValue = " "
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle50
        Me.DataGridViewTextBoxColumn13.HeaderText = "Genetic Dam"
        Me.DataGridViewTextBoxColumn13.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle51.NullValue = " "
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridViewTextBoxColumn14.HeaderText = "Genetic Dam Tag"
        Me.DataGridViewTextBoxColumn14.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 150
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle52.NullValue = " "
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridViewTextBoxColumn15.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn15.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 150
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle53.NullValue = " "
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridViewTextBoxColumn16.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn16.MaxInputLength = 32
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Visible = False
        Me.DataGridViewTextBoxColumn16.Width = 150
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "Anilog Sequence"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmPurchases
        '
        Me.AcceptButton = Me.ButtonScan
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 497)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ClassDataGridView1)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonNext)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonNew)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonPrevious)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPurchases"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Purchases"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ClassDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
