Partial Class frmCalving
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalving))
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.ButtonRemove = New System.Windows.Forms.Button()
        Me.ButtonPrevious = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ButtonFind = New System.Windows.Forms.Button()
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NumericBoxTotalAnimals = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBoxTotalFemales = New System.Windows.Forms.TextBox()
        Me.TextBoxTotalMales = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBoxTotalStillborns = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBoxTotalBulls = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxDonorCow = New System.Windows.Forms.TextBox()
        Me.ListBoxAnimals = New System.Windows.Forms.ListBox()
        Me.CheckBoxDonorCow = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxType = New System.Windows.Forms.ComboBox()
        Me.ButtonAddCalvingCode = New System.Windows.Forms.Button()
        Me.ComboBoxCalvingScore = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ButtonAddBull = New System.Windows.Forms.Button()
        Me.ComboBoxBull = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DateTimePickerDate = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBoxMalpresentation = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCeasarean = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ComboBoxCowDocility = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ClassDataGridView1 = New BrisaTra.classDataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericBoxTotalAnimals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ClassDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonNext
        '
        Me.ButtonNext.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonNext.Location = New System.Drawing.Point(163, 463)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(59, 28)
        Me.ButtonNext.TabIndex = 40
        Me.ButtonNext.Text = "N&ext"
        Me.ButtonNext.UseVisualStyleBackColor = False
        '
        'ButtonRemove
        '
        Me.ButtonRemove.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonRemove.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRemove.Enabled = False
        Me.ButtonRemove.Location = New System.Drawing.Point(349, 463)
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.Size = New System.Drawing.Size(59, 28)
        Me.ButtonRemove.TabIndex = 43
        Me.ButtonRemove.Text = "Re&move"
        Me.ButtonRemove.UseVisualStyleBackColor = False
        '
        'ButtonPrevious
        '
        Me.ButtonPrevious.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPrevious.Location = New System.Drawing.Point(225, 463)
        Me.ButtonPrevious.Name = "ButtonPrevious"
        Me.ButtonPrevious.Size = New System.Drawing.Size(59, 28)
        Me.ButtonPrevious.TabIndex = 41
        Me.ButtonPrevious.Text = "Pre&vious"
        Me.ButtonPrevious.UseVisualStyleBackColor = False
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPrint.Location = New System.Drawing.Point(287, 463)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(59, 28)
        Me.ButtonPrint.TabIndex = 42
        Me.ButtonPrint.Text = "&Print"
        Me.ButtonPrint.UseVisualStyleBackColor = False
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRefresh.Location = New System.Drawing.Point(411, 463)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(59, 28)
        Me.ButtonRefresh.TabIndex = 44
        Me.ButtonRefresh.Text = "&Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = False
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSave.Location = New System.Drawing.Point(39, 463)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(59, 28)
        Me.ButtonSave.TabIndex = 38
        Me.ButtonSave.Text = "&Save"
        Me.ButtonSave.UseVisualStyleBackColor = False
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonHelp.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonHelp.Location = New System.Drawing.Point(535, 463)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(59, 28)
        Me.ButtonHelp.TabIndex = 46
        Me.ButtonHelp.Text = "&Help"
        Me.ButtonHelp.UseVisualStyleBackColor = False
        '
        'ButtonFind
        '
        Me.ButtonFind.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonFind.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonFind.Location = New System.Drawing.Point(101, 463)
        Me.ButtonFind.Name = "ButtonFind"
        Me.ButtonFind.Size = New System.Drawing.Size(59, 28)
        Me.ButtonFind.TabIndex = 39
        Me.ButtonFind.Text = "&Find"
        Me.ButtonFind.UseVisualStyleBackColor = False
        '
        'ButtonExit
        '
        Me.ButtonExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonExit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExit.Location = New System.Drawing.Point(473, 463)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(59, 28)
        Me.ButtonExit.TabIndex = 45
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.NumericBoxTotalAnimals)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.TextBoxTotalFemales)
        Me.GroupBox2.Controls.Add(Me.TextBoxTotalMales)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.TextBoxTotalStillborns)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.TextBoxTotalBulls)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 283)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(608, 51)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Calves"
        '
        'NumericBoxTotalAnimals
        '
        Me.NumericBoxTotalAnimals.Location = New System.Drawing.Point(100, 25)
        Me.NumericBoxTotalAnimals.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumericBoxTotalAnimals.Name = "NumericBoxTotalAnimals"
        Me.NumericBoxTotalAnimals.Size = New System.Drawing.Size(47, 20)
        Me.NumericBoxTotalAnimals.TabIndex = 28
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(416, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(49, 13)
        Me.Label23.TabIndex = 31
        Me.Label23.Text = "Females:"
        '
        'TextBoxTotalFemales
        '
        Me.TextBoxTotalFemales.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalFemales.Location = New System.Drawing.Point(409, 25)
        Me.TextBoxTotalFemales.Name = "TextBoxTotalFemales"
        Me.TextBoxTotalFemales.ReadOnly = True
        Me.TextBoxTotalFemales.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxTotalFemales.TabIndex = 32
        Me.TextBoxTotalFemales.TabStop = False
        Me.TextBoxTotalFemales.Text = "0"
        Me.TextBoxTotalFemales.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTotalMales
        '
        Me.TextBoxTotalMales.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalMales.Location = New System.Drawing.Point(346, 25)
        Me.TextBoxTotalMales.Name = "TextBoxTotalMales"
        Me.TextBoxTotalMales.ReadOnly = True
        Me.TextBoxTotalMales.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxTotalMales.TabIndex = 30
        Me.TextBoxTotalMales.TabStop = False
        Me.TextBoxTotalMales.Text = "0"
        Me.TextBoxTotalMales.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(356, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(38, 13)
        Me.Label22.TabIndex = 29
        Me.Label22.Text = "Males:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Red
        Me.Label25.Location = New System.Drawing.Point(536, 10)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(52, 13)
        Me.Label25.TabIndex = 35
        Me.Label25.Text = "Stillborns:"
        '
        'TextBoxTotalStillborns
        '
        Me.TextBoxTotalStillborns.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalStillborns.Location = New System.Drawing.Point(534, 25)
        Me.TextBoxTotalStillborns.Name = "TextBoxTotalStillborns"
        Me.TextBoxTotalStillborns.ReadOnly = True
        Me.TextBoxTotalStillborns.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxTotalStillborns.TabIndex = 36
        Me.TextBoxTotalStillborns.TabStop = False
        Me.TextBoxTotalStillborns.Text = "0"
        Me.TextBoxTotalStillborns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(19, 28)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(34, 13)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "Total:"
        '
        'TextBoxTotalBulls
        '
        Me.TextBoxTotalBulls.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalBulls.Location = New System.Drawing.Point(471, 25)
        Me.TextBoxTotalBulls.Name = "TextBoxTotalBulls"
        Me.TextBoxTotalBulls.ReadOnly = True
        Me.TextBoxTotalBulls.Size = New System.Drawing.Size(56, 20)
        Me.TextBoxTotalBulls.TabIndex = 34
        Me.TextBoxTotalBulls.TabStop = False
        Me.TextBoxTotalBulls.Text = "0"
        Me.TextBoxTotalBulls.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(483, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 13)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "Bulls:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TextBoxDonorCow)
        Me.GroupBox1.Controls.Add(Me.ListBoxAnimals)
        Me.GroupBox1.Controls.Add(Me.CheckBoxDonorCow)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxType)
        Me.GroupBox1.Controls.Add(Me.ButtonAddCalvingCode)
        Me.GroupBox1.Controls.Add(Me.ComboBoxCalvingScore)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.ButtonAddBull)
        Me.GroupBox1.Controls.Add(Me.ComboBoxBull)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.DateTimePickerDate)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ComboBoxGroup)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(608, 274)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Animals"
        '
        'TextBoxDonorCow
        '
        Me.TextBoxDonorCow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDonorCow.Enabled = False
        Me.TextBoxDonorCow.Location = New System.Drawing.Point(100, 223)
        Me.TextBoxDonorCow.Name = "TextBoxDonorCow"
        Me.TextBoxDonorCow.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxDonorCow.TabIndex = 15
        '
        'ListBoxAnimals
        '
        Me.ListBoxAnimals.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxAnimals.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBoxAnimals.FormattingEnabled = True
        Me.ListBoxAnimals.ItemHeight = 15
        Me.ListBoxAnimals.Location = New System.Drawing.Point(100, 57)
        Me.ListBoxAnimals.Name = "ListBoxAnimals"
        Me.ListBoxAnimals.Size = New System.Drawing.Size(490, 109)
        Me.ListBoxAnimals.TabIndex = 8
        '
        'CheckBoxDonorCow
        '
        Me.CheckBoxDonorCow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxDonorCow.AutoSize = True
        Me.CheckBoxDonorCow.Location = New System.Drawing.Point(22, 226)
        Me.CheckBoxDonorCow.Name = "CheckBoxDonorCow"
        Me.CheckBoxDonorCow.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxDonorCow.TabIndex = 14
        Me.CheckBoxDonorCow.Text = "Donor Cow:"
        Me.CheckBoxDonorCow.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Type:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(185, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Include:"
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Items.AddRange(New Object() {"All", "Location"})
        Me.ComboBoxType.Location = New System.Drawing.Point(100, 14)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(73, 21)
        Me.ComboBoxType.Sorted = True
        Me.ComboBoxType.TabIndex = 2
        '
        'ButtonAddCalvingCode
        '
        Me.ButtonAddCalvingCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddCalvingCode.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddCalvingCode.Location = New System.Drawing.Point(256, 249)
        Me.ButtonAddCalvingCode.Name = "ButtonAddCalvingCode"
        Me.ButtonAddCalvingCode.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddCalvingCode.TabIndex = 18
        Me.ButtonAddCalvingCode.Text = "Add:"
        Me.ButtonAddCalvingCode.UseVisualStyleBackColor = False
        '
        'ComboBoxCalvingScore
        '
        Me.ComboBoxCalvingScore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxCalvingScore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCalvingScore.FormattingEnabled = True
        Me.ComboBoxCalvingScore.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxCalvingScore.Location = New System.Drawing.Point(100, 249)
        Me.ComboBoxCalvingScore.Name = "ComboBoxCalvingScore"
        Me.ComboBoxCalvingScore.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxCalvingScore.Sorted = True
        Me.ComboBoxCalvingScore.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 252)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Calving Score:"
        '
        'ButtonAddBull
        '
        Me.ButtonAddBull.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddBull.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddBull.Location = New System.Drawing.Point(299, 197)
        Me.ButtonAddBull.Name = "ButtonAddBull"
        Me.ButtonAddBull.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddBull.TabIndex = 13
        Me.ButtonAddBull.Text = "Add:"
        Me.ButtonAddBull.UseVisualStyleBackColor = False
        '
        'ComboBoxBull
        '
        Me.ComboBoxBull.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxBull.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBull.FormattingEnabled = True
        Me.ComboBoxBull.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxBull.Location = New System.Drawing.Point(100, 197)
        Me.ComboBoxBull.Name = "ComboBoxBull"
        Me.ComboBoxBull.Size = New System.Drawing.Size(195, 21)
        Me.ComboBoxBull.Sorted = True
        Me.ComboBoxBull.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Sire:"
        '
        'DateTimePickerDate
        '
        Me.DateTimePickerDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DateTimePickerDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerDate.Location = New System.Drawing.Point(100, 171)
        Me.DateTimePickerDate.Name = "DateTimePickerDate"
        Me.DateTimePickerDate.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerDate.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(19, 174)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Date:"
        '
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGroup.Enabled = False
        Me.ComboBoxGroup.FormattingEnabled = True
        Me.ComboBoxGroup.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxGroup.Location = New System.Drawing.Point(234, 14)
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        Me.ComboBoxGroup.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxGroup.Sorted = True
        Me.ComboBoxGroup.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Dam:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.SystemColors.Window
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(100, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(490, 18)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Ear Number    Born    Breed   Official Tag"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(100, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(490, 18)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Ear Number    Born    Breed   Official Tag            Date    Calf 1 Tag                 Calf 2 Tag"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.CheckBoxMalpresentation)
        Me.Panel1.Controls.Add(Me.CheckBoxCeasarean)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.ComboBoxCowDocility)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Location = New System.Drawing.Point(394, 166)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(208, 99)
        Me.Panel1.TabIndex = 19
        '
        'CheckBoxMalpresentation
        '
        Me.CheckBoxMalpresentation.AutoSize = True
        Me.CheckBoxMalpresentation.Location = New System.Drawing.Point(98, 60)
        Me.CheckBoxMalpresentation.Name = "CheckBoxMalpresentation"
        Me.CheckBoxMalpresentation.Size = New System.Drawing.Size(47, 17)
        Me.CheckBoxMalpresentation.TabIndex = 25
        Me.CheckBoxMalpresentation.Text = "Yes:"
        Me.CheckBoxMalpresentation.UseVisualStyleBackColor = True
        '
        'CheckBoxCeasarean
        '
        Me.CheckBoxCeasarean.AutoSize = True
        Me.CheckBoxCeasarean.Location = New System.Drawing.Point(98, 34)
        Me.CheckBoxCeasarean.Name = "CheckBoxCeasarean"
        Me.CheckBoxCeasarean.Size = New System.Drawing.Size(47, 17)
        Me.CheckBoxCeasarean.TabIndex = 23
        Me.CheckBoxCeasarean.Text = "Yes:"
        Me.CheckBoxCeasarean.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Malpresentation:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 34)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Caesarean:"
        '
        'ComboBoxCowDocility
        '
        Me.ComboBoxCowDocility.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCowDocility.FormattingEnabled = True
        Me.ComboBoxCowDocility.Location = New System.Drawing.Point(98, 5)
        Me.ComboBoxCowDocility.Name = "ComboBoxCowDocility"
        Me.ComboBoxCowDocility.Size = New System.Drawing.Size(98, 21)
        Me.ComboBoxCowDocility.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Dam Docility:"
        '
        'ClassDataGridView1
        '
        Me.ClassDataGridView1.AllowUserToAddRows = False
        Me.ClassDataGridView1.AllowUserToDeleteRows = False
        Me.ClassDataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16})
        Me.ClassDataGridView1.Location = New System.Drawing.Point(12, 334)
        Me.ClassDataGridView1.Name = "ClassDataGridView1"
        Me.ClassDataGridView1.RowHeadersWidth = 31
        Me.ClassDataGridView1.Size = New System.Drawing.Size(608, 122)
        Me.ClassDataGridView1.TabIndex = 37
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle13.NullValue = " "
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn1.HeaderText = "Ear Number"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Sex Code"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        Me.DataGridViewTextBoxColumn2.Width = 90
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Sex"
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 80
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Colour Code"
        Me.DataGridViewTextBoxColumn4.MaxInputLength = 4
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Colour"
        Me.DataGridViewTextBoxColumn5.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 120
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle14.NullValue = " "
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn6.HeaderText = "Official Tag"
        Me.DataGridViewTextBoxColumn6.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Vigour Code"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Vigour"
        Me.DataGridViewTextBoxColumn8.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Size Code"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Visible = False
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Size"
        Me.DataGridViewTextBoxColumn10.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Stillborn"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 50
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Aborted"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn12.Width = 50
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle15.NullValue = " "
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn13.HeaderText = "Electronic Tag"
        Me.DataGridViewTextBoxColumn13.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        Me.DataGridViewTextBoxColumn13.Width = 150
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle16.NullValue = " "
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn14.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn14.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 150
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn15.HeaderText = "Weight (kgs)"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 70
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Anilog Sequence"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'frmCalving
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 497)
        Me.Controls.Add(Me.ButtonNext)
        Me.Controls.Add(Me.ButtonRemove)
        Me.Controls.Add(Me.ButtonPrevious)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonFind)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ClassDataGridView1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCalving"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Calvings"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericBoxTotalAnimals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ClassDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
