Partial Class frmParameters
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParameters))
        Me.ButtonSave = New System.Windows.Forms.Button
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBoxVATRegNumber = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxMobile = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxPostCode = New System.Windows.Forms.TextBox
        Me.TextBoxEmail = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxHoldingNumber = New System.Windows.Forms.TextBox
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.TextBoxFax = New System.Windows.Forms.TextBox
        Me.TextBoxTelephone = New System.Windows.Forms.TextBox
        Me.TextBoxAddress4 = New System.Windows.Forms.TextBox
        Me.TextBoxAddress3 = New System.Windows.Forms.TextBox
        Me.TextBoxAddress2 = New System.Windows.Forms.TextBox
        Me.TextBoxAddress1 = New System.Windows.Forms.TextBox
        Me.TextBoxBusinessName = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TextBoxDryPeriod = New System.Windows.Forms.TextBox
        Me.TextBoxPDPeriod = New System.Windows.Forms.TextBox
        Me.TextBoxTargetDaysToFirstService = New System.Windows.Forms.TextBox
        Me.TextBoxActionListPeriod = New System.Windows.Forms.TextBox
        Me.TextBoxDropInYieldTrigger = New System.Windows.Forms.TextBox
        Me.TextBoxInterRecordingTrigger = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.RadioButtonFullwoodRecording = New System.Windows.Forms.RadioButton
        Me.RadioButtonRandomRecording = New System.Windows.Forms.RadioButton
        Me.RadioButtonStandardRecording = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RadioButtonNonScottishMilk = New System.Windows.Forms.RadioButton
        Me.RadioButtonScottishMilk = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.DateTimePickerPreviousRecording = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.DateTimePickerLastRecording = New System.Windows.Forms.DateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.DateTimePickerFinancialYearStart = New System.Windows.Forms.DateTimePicker
        Me.Label21 = New System.Windows.Forms.Label
        Me.DateTimePickerServiceYearStart = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.DateTimePickerLastActionList = New System.Windows.Forms.DateTimePicker
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.ComboBoxGroupForCalvings = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.ComboBoxDefaultSex = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.ComboBoxDefaultLocation = New System.Windows.Forms.ComboBox
        Me.ComboBoxBusiness = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.CheckBoxCalfRecords = New System.Windows.Forms.CheckBox
        Me.CheckBoxInseminatorsPerformance = New System.Windows.Forms.CheckBox
        Me.CheckBoxBullPerformance = New System.Windows.Forms.CheckBox
        Me.CheckBoxFeedBudgeting = New System.Windows.Forms.CheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TextBoxForageValue12 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue11 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue10 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue9 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue8 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue7 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue6 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue5 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue4 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue3 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue2 = New System.Windows.Forms.TextBox
        Me.TextBoxForageValue1 = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TextBoxLeadFeedPeriod = New System.Windows.Forms.TextBox
        Me.TextBoxFeederGraduation = New System.Windows.Forms.TextBox
        Me.TextBoxHeifersFeedValue = New System.Windows.Forms.TextBox
        Me.TextBoxCowsFeedValue = New System.Windows.Forms.TextBox
        Me.TextBoxMaxConcsForHeifers = New System.Windows.Forms.TextBox
        Me.TextBoxMaxConcsForCows = New System.Windows.Forms.TextBox
        Me.TextBoxInParlourConcsValue = New System.Windows.Forms.TextBox
        Me.TextBoxMinConcsForHeifers = New System.Windows.Forms.TextBox
        Me.TextBoxMinConcsForCows = New System.Windows.Forms.TextBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.RadioButtonPotentialYield = New System.Windows.Forms.RadioButton
        Me.RadioButtonPeakYield = New System.Windows.Forms.RadioButton
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TextBoxBeefCalfValue = New System.Windows.Forms.TextBox
        Me.TextBoxBeefCalfClaimed = New System.Windows.Forms.TextBox
        Me.TextBoxBeefCalfLimit = New System.Windows.Forms.TextBox
        Me.CheckBoxConvertMalesToBulls = New System.Windows.Forms.CheckBox
        Me.CheckBoxBeefCalfPremium = New System.Windows.Forms.CheckBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.RadioButtonNonScottishPremium = New System.Windows.Forms.RadioButton
        Me.RadioButtonScottishPremium = New System.Windows.Forms.RadioButton
        Me.Label52 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.CheckBoxTraditionalListsInSalesReturns = New System.Windows.Forms.CheckBox
        Me.CheckBoxRecordPurchaseandSalesInvoices = New System.Windows.Forms.CheckBox
        Me.TextBoxBullValue = New System.Windows.Forms.TextBox
        Me.TextBoxCowValue = New System.Windows.Forms.TextBox
        Me.TextBoxBullKillOut = New System.Windows.Forms.TextBox
        Me.TextBoxBullDLWG = New System.Windows.Forms.TextBox
        Me.TextBoxBullCalfValue = New System.Windows.Forms.TextBox
        Me.TextBoxBullCalfWeight = New System.Windows.Forms.TextBox
        Me.TextBoxFemaleKillOut = New System.Windows.Forms.TextBox
        Me.TextBoxFemaleDLWG = New System.Windows.Forms.TextBox
        Me.TextBoxFemaleCalfValue = New System.Windows.Forms.TextBox
        Me.TextBoxFemaleCalfWeight = New System.Windows.Forms.TextBox
        Me.TextBoxPenceKgLWG = New System.Windows.Forms.TextBox
        Me.TextBoxMaleKillOut = New System.Windows.Forms.TextBox
        Me.TextBoxMaleDLWG = New System.Windows.Forms.TextBox
        Me.TextBoxMaleCalfValue = New System.Windows.Forms.TextBox
        Me.TextBoxMaleCalfWeight = New System.Windows.Forms.TextBox
        Me.CheckBoxEnableManagementGroups = New System.Windows.Forms.CheckBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.TextBoxOfficialTag3 = New System.Windows.Forms.TextBox
        Me.TextBoxOfficialTag2 = New System.Windows.Forms.TextBox
        Me.TextBoxOfficialTag1 = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.CheckBoxGenerateOfficialTags = New System.Windows.Forms.CheckBox
        Me.CheckBoxGoDirectToAnimalRecords = New System.Windows.Forms.CheckBox
        Me.CheckBoxStockControlinPharmacy = New System.Windows.Forms.CheckBox
        Me.CheckBoxDoubleSpacedSRP = New System.Windows.Forms.CheckBox
        Me.CheckBoxSortAnimalsByOfficialTag = New System.Windows.Forms.CheckBox
        Me.CheckBoxShowOfficialTagsOnReports = New System.Windows.Forms.CheckBox
        Me.CheckBoxVerifyOfficialTags = New System.Windows.Forms.CheckBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.TextBoxDairyCowsClaimed = New System.Windows.Forms.TextBox
        Me.TextBoxSheepClaimed = New System.Windows.Forms.TextBox
        Me.TextBoxLUsForHeifersOver2 = New System.Windows.Forms.TextBox
        Me.TextBoxLUsForMalesOver2 = New System.Windows.Forms.TextBox
        Me.TextBoxLUsForCows = New System.Windows.Forms.TextBox
        Me.TextBoxForageArea = New System.Windows.Forms.TextBox
        Me.TextBoxLUsForDairyCows = New System.Windows.Forms.TextBox
        Me.TextBoxLUsForSheep = New System.Windows.Forms.TextBox
        Me.TextBoxLUsForHeifersUnder2 = New System.Windows.Forms.TextBox
        Me.TextBoxLUsForMalesUnder2 = New System.Windows.Forms.TextBox
        Me.TextBoxDensityLimit = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSave.Location = New System.Drawing.Point(188, 411)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(64, 28)
        Me.ButtonSave.TabIndex = 190
        Me.ButtonSave.Text = "&Save"
        Me.ButtonSave.UseVisualStyleBackColor = False
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonHelp.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonHelp.Location = New System.Drawing.Point(328, 411)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(64, 28)
        Me.ButtonHelp.TabIndex = 192
        Me.ButtonHelp.Text = "&Help"
        Me.ButtonHelp.UseVisualStyleBackColor = False
        '
        'ButtonExit
        '
        Me.ButtonExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonExit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExit.Location = New System.Drawing.Point(258, 411)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(64, 28)
        Me.ButtonExit.TabIndex = 191
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(556, 392)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.TextBoxVATRegNumber)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.TextBoxMobile)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.TextBoxPostCode)
        Me.TabPage1.Controls.Add(Me.TextBoxEmail)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.TextBoxHoldingNumber)
        Me.TabPage1.Controls.Add(Me.TextBoxPassword)
        Me.TabPage1.Controls.Add(Me.TextBoxFax)
        Me.TabPage1.Controls.Add(Me.TextBoxTelephone)
        Me.TabPage1.Controls.Add(Me.TextBoxAddress4)
        Me.TabPage1.Controls.Add(Me.TextBoxAddress3)
        Me.TabPage1.Controls.Add(Me.TextBoxAddress2)
        Me.TabPage1.Controls.Add(Me.TextBoxAddress1)
        Me.TabPage1.Controls.Add(Me.TextBoxBusinessName)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(548, 366)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Business"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(24, 284)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "VAT Reg No:"
        '
        'TextBoxVATRegNumber
        '
        Me.TextBoxVATRegNumber.Location = New System.Drawing.Point(128, 281)
        Me.TextBoxVATRegNumber.Name = "TextBoxVATRegNumber"
        Me.TextBoxVATRegNumber.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxVATRegNumber.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(24, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Mobile:"
        '
        'TextBoxMobile
        '
        Me.TextBoxMobile.Location = New System.Drawing.Point(128, 229)
        Me.TextBoxMobile.Name = "TextBoxMobile"
        Me.TextBoxMobile.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxMobile.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(24, 154)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Post Code:"
        '
        'TextBoxPostCode
        '
        Me.TextBoxPostCode.Location = New System.Drawing.Point(128, 151)
        Me.TextBoxPostCode.Name = "TextBoxPostCode"
        Me.TextBoxPostCode.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxPostCode.TabIndex = 9
        '
        'TextBoxEmail
        '
        Me.TextBoxEmail.Location = New System.Drawing.Point(128, 255)
        Me.TextBoxEmail.Name = "TextBoxEmail"
        Me.TextBoxEmail.Size = New System.Drawing.Size(313, 20)
        Me.TextBoxEmail.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(24, 336)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Password:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(24, 206)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Fax:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(24, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Address:"
        '
        'TextBoxHoldingNumber
        '
        Me.TextBoxHoldingNumber.Location = New System.Drawing.Point(128, 307)
        Me.TextBoxHoldingNumber.Name = "TextBoxHoldingNumber"
        Me.TextBoxHoldingNumber.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxHoldingNumber.TabIndex = 21
        Me.TextBoxHoldingNumber.Tag = "Holding Number"
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(128, 333)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(120, 20)
        Me.TextBoxPassword.TabIndex = 23
        '
        'TextBoxFax
        '
        Me.TextBoxFax.Location = New System.Drawing.Point(128, 203)
        Me.TextBoxFax.Name = "TextBoxFax"
        Me.TextBoxFax.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxFax.TabIndex = 13
        '
        'TextBoxTelephone
        '
        Me.TextBoxTelephone.Location = New System.Drawing.Point(128, 177)
        Me.TextBoxTelephone.Name = "TextBoxTelephone"
        Me.TextBoxTelephone.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxTelephone.TabIndex = 11
        '
        'TextBoxAddress4
        '
        Me.TextBoxAddress4.Location = New System.Drawing.Point(128, 125)
        Me.TextBoxAddress4.Name = "TextBoxAddress4"
        Me.TextBoxAddress4.Size = New System.Drawing.Size(210, 20)
        Me.TextBoxAddress4.TabIndex = 7
        '
        'TextBoxAddress3
        '
        Me.TextBoxAddress3.Location = New System.Drawing.Point(128, 99)
        Me.TextBoxAddress3.Name = "TextBoxAddress3"
        Me.TextBoxAddress3.Size = New System.Drawing.Size(210, 20)
        Me.TextBoxAddress3.TabIndex = 6
        '
        'TextBoxAddress2
        '
        Me.TextBoxAddress2.Location = New System.Drawing.Point(128, 73)
        Me.TextBoxAddress2.Name = "TextBoxAddress2"
        Me.TextBoxAddress2.Size = New System.Drawing.Size(210, 20)
        Me.TextBoxAddress2.TabIndex = 5
        '
        'TextBoxAddress1
        '
        Me.TextBoxAddress1.Location = New System.Drawing.Point(128, 47)
        Me.TextBoxAddress1.Name = "TextBoxAddress1"
        Me.TextBoxAddress1.Size = New System.Drawing.Size(210, 20)
        Me.TextBoxAddress1.TabIndex = 4
        '
        'TextBoxBusinessName
        '
        Me.TextBoxBusinessName.Location = New System.Drawing.Point(128, 21)
        Me.TextBoxBusinessName.Name = "TextBoxBusinessName"
        Me.TextBoxBusinessName.Size = New System.Drawing.Size(210, 20)
        Me.TextBoxBusinessName.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(24, 310)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Holding Number:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(24, 258)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "E-Mail:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(24, 180)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Telephone:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.TextBoxDryPeriod)
        Me.TabPage2.Controls.Add(Me.TextBoxPDPeriod)
        Me.TabPage2.Controls.Add(Me.TextBoxTargetDaysToFirstService)
        Me.TabPage2.Controls.Add(Me.TextBoxActionListPeriod)
        Me.TabPage2.Controls.Add(Me.TextBoxDropInYieldTrigger)
        Me.TabPage2.Controls.Add(Me.TextBoxInterRecordingTrigger)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.DateTimePickerPreviousRecording)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.DateTimePickerLastRecording)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.DateTimePickerFinancialYearStart)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.DateTimePickerServiceYearStart)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.DateTimePickerLastActionList)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(548, 366)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Recording"
        '
        'TextBoxDryPeriod
        '
        Me.TextBoxDryPeriod.Location = New System.Drawing.Point(455, 203)
        Me.TextBoxDryPeriod.Name = "TextBoxDryPeriod"
        Me.TextBoxDryPeriod.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxDryPeriod.TabIndex = 54
        Me.TextBoxDryPeriod.Tag = "###0"
        Me.TextBoxDryPeriod.Text = "0"
        '
        'TextBoxPDPeriod
        '
        Me.TextBoxPDPeriod.Location = New System.Drawing.Point(455, 177)
        Me.TextBoxPDPeriod.Name = "TextBoxPDPeriod"
        Me.TextBoxPDPeriod.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxPDPeriod.TabIndex = 52
        Me.TextBoxPDPeriod.Tag = "###0"
        Me.TextBoxPDPeriod.Text = "0"
        '
        'TextBoxTargetDaysToFirstService
        '
        Me.TextBoxTargetDaysToFirstService.Location = New System.Drawing.Point(455, 151)
        Me.TextBoxTargetDaysToFirstService.Name = "TextBoxTargetDaysToFirstService"
        Me.TextBoxTargetDaysToFirstService.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxTargetDaysToFirstService.TabIndex = 48
        Me.TextBoxTargetDaysToFirstService.Tag = "###0"
        Me.TextBoxTargetDaysToFirstService.Text = "0"
        '
        'TextBoxActionListPeriod
        '
        Me.TextBoxActionListPeriod.Location = New System.Drawing.Point(455, 125)
        Me.TextBoxActionListPeriod.Name = "TextBoxActionListPeriod"
        Me.TextBoxActionListPeriod.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxActionListPeriod.TabIndex = 44
        Me.TextBoxActionListPeriod.Tag = "###0"
        Me.TextBoxActionListPeriod.Text = "0"
        '
        'TextBoxDropInYieldTrigger
        '
        Me.TextBoxDropInYieldTrigger.Location = New System.Drawing.Point(455, 99)
        Me.TextBoxDropInYieldTrigger.Name = "TextBoxDropInYieldTrigger"
        Me.TextBoxDropInYieldTrigger.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxDropInYieldTrigger.TabIndex = 40
        Me.TextBoxDropInYieldTrigger.Tag = "###0.00"
        Me.TextBoxDropInYieldTrigger.Text = "0.00"
        '
        'TextBoxInterRecordingTrigger
        '
        Me.TextBoxInterRecordingTrigger.Location = New System.Drawing.Point(455, 73)
        Me.TextBoxInterRecordingTrigger.Name = "TextBoxInterRecordingTrigger"
        Me.TextBoxInterRecordingTrigger.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxInterRecordingTrigger.TabIndex = 36
        Me.TextBoxInterRecordingTrigger.Tag = "###0.0"
        Me.TextBoxInterRecordingTrigger.Text = "0.0"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButtonFullwoodRecording)
        Me.Panel2.Controls.Add(Me.RadioButtonRandomRecording)
        Me.Panel2.Controls.Add(Me.RadioButtonStandardRecording)
        Me.Panel2.Location = New System.Drawing.Point(129, 45)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(288, 27)
        Me.Panel2.TabIndex = 29
        '
        'RadioButtonFullwoodRecording
        '
        Me.RadioButtonFullwoodRecording.AutoSize = True
        Me.RadioButtonFullwoodRecording.Location = New System.Drawing.Point(166, 4)
        Me.RadioButtonFullwoodRecording.Name = "RadioButtonFullwoodRecording"
        Me.RadioButtonFullwoodRecording.Size = New System.Drawing.Size(70, 17)
        Me.RadioButtonFullwoodRecording.TabIndex = 32
        Me.RadioButtonFullwoodRecording.TabStop = True
        Me.RadioButtonFullwoodRecording.Text = "Fullwood:"
        Me.RadioButtonFullwoodRecording.UseVisualStyleBackColor = True
        '
        'RadioButtonRandomRecording
        '
        Me.RadioButtonRandomRecording.AutoSize = True
        Me.RadioButtonRandomRecording.Location = New System.Drawing.Point(92, 4)
        Me.RadioButtonRandomRecording.Name = "RadioButtonRandomRecording"
        Me.RadioButtonRandomRecording.Size = New System.Drawing.Size(68, 17)
        Me.RadioButtonRandomRecording.TabIndex = 31
        Me.RadioButtonRandomRecording.TabStop = True
        Me.RadioButtonRandomRecording.Text = "Random:"
        Me.RadioButtonRandomRecording.UseVisualStyleBackColor = True
        '
        'RadioButtonStandardRecording
        '
        Me.RadioButtonStandardRecording.AutoSize = True
        Me.RadioButtonStandardRecording.Location = New System.Drawing.Point(15, 4)
        Me.RadioButtonStandardRecording.Name = "RadioButtonStandardRecording"
        Me.RadioButtonStandardRecording.Size = New System.Drawing.Size(71, 17)
        Me.RadioButtonStandardRecording.TabIndex = 30
        Me.RadioButtonStandardRecording.TabStop = True
        Me.RadioButtonStandardRecording.Text = "Standard:"
        Me.RadioButtonStandardRecording.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButtonNonScottishMilk)
        Me.Panel1.Controls.Add(Me.RadioButtonScottishMilk)
        Me.Panel1.Location = New System.Drawing.Point(129, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(202, 27)
        Me.Panel1.TabIndex = 25
        '
        'RadioButtonNonScottishMilk
        '
        Me.RadioButtonNonScottishMilk.AutoSize = True
        Me.RadioButtonNonScottishMilk.Location = New System.Drawing.Point(92, 4)
        Me.RadioButtonNonScottishMilk.Name = "RadioButtonNonScottishMilk"
        Me.RadioButtonNonScottishMilk.Size = New System.Drawing.Size(89, 17)
        Me.RadioButtonNonScottishMilk.TabIndex = 27
        Me.RadioButtonNonScottishMilk.TabStop = True
        Me.RadioButtonNonScottishMilk.Text = "Non Scottish:"
        Me.RadioButtonNonScottishMilk.UseVisualStyleBackColor = True
        '
        'RadioButtonScottishMilk
        '
        Me.RadioButtonScottishMilk.AutoSize = True
        Me.RadioButtonScottishMilk.Location = New System.Drawing.Point(15, 4)
        Me.RadioButtonScottishMilk.Name = "RadioButtonScottishMilk"
        Me.RadioButtonScottishMilk.Size = New System.Drawing.Size(66, 17)
        Me.RadioButtonScottishMilk.TabIndex = 26
        Me.RadioButtonScottishMilk.TabStop = True
        Me.RadioButtonScottishMilk.Text = "Scottish:"
        Me.RadioButtonScottishMilk.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(24, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 13)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Recording Method:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(24, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 13)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Milk Region:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(284, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(159, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Inter Recording Change Trigger:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(284, 102)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 13)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "Drop in Yield Trigger:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(284, 154)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(141, 13)
        Me.Label20.TabIndex = 47
        Me.Label20.Text = "Target Days to First Service:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(284, 206)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 13)
        Me.Label23.TabIndex = 53
        Me.Label23.Text = "Dry Period (days):"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(284, 180)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(89, 13)
        Me.Label22.TabIndex = 51
        Me.Label22.Text = "PD Period (days):"
        '
        'DateTimePickerPreviousRecording
        '
        Me.DateTimePickerPreviousRecording.CustomFormat = ""
        Me.DateTimePickerPreviousRecording.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerPreviousRecording.Location = New System.Drawing.Point(144, 99)
        Me.DateTimePickerPreviousRecording.Name = "DateTimePickerPreviousRecording"
        Me.DateTimePickerPreviousRecording.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerPreviousRecording.TabIndex = 38
        Me.DateTimePickerPreviousRecording.Value = New Date(2006, 3, 9, 0, 0, 0, 0)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(24, 102)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(103, 13)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "Previous Recording:"
        '
        'DateTimePickerLastRecording
        '
        Me.DateTimePickerLastRecording.CustomFormat = ""
        Me.DateTimePickerLastRecording.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerLastRecording.Location = New System.Drawing.Point(144, 73)
        Me.DateTimePickerLastRecording.Name = "DateTimePickerLastRecording"
        Me.DateTimePickerLastRecording.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerLastRecording.TabIndex = 34
        Me.DateTimePickerLastRecording.Value = New Date(2006, 3, 9, 0, 0, 0, 0)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(24, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 13)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Last Recording:"
        '
        'DateTimePickerFinancialYearStart
        '
        Me.DateTimePickerFinancialYearStart.CustomFormat = ""
        Me.DateTimePickerFinancialYearStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerFinancialYearStart.Location = New System.Drawing.Point(144, 177)
        Me.DateTimePickerFinancialYearStart.Name = "DateTimePickerFinancialYearStart"
        Me.DateTimePickerFinancialYearStart.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerFinancialYearStart.TabIndex = 50
        Me.DateTimePickerFinancialYearStart.Value = New Date(2006, 3, 9, 0, 0, 0, 0)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(24, 180)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(102, 13)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "Financial Year Start:"
        '
        'DateTimePickerServiceYearStart
        '
        Me.DateTimePickerServiceYearStart.CustomFormat = ""
        Me.DateTimePickerServiceYearStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerServiceYearStart.Location = New System.Drawing.Point(144, 151)
        Me.DateTimePickerServiceYearStart.Name = "DateTimePickerServiceYearStart"
        Me.DateTimePickerServiceYearStart.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerServiceYearStart.TabIndex = 46
        Me.DateTimePickerServiceYearStart.Value = New Date(2006, 3, 9, 0, 0, 0, 0)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(24, 154)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 13)
        Me.Label19.TabIndex = 45
        Me.Label19.Text = "Service Year Start:"
        '
        'DateTimePickerLastActionList
        '
        Me.DateTimePickerLastActionList.CustomFormat = ""
        Me.DateTimePickerLastActionList.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerLastActionList.Location = New System.Drawing.Point(144, 125)
        Me.DateTimePickerLastActionList.Name = "DateTimePickerLastActionList"
        Me.DateTimePickerLastActionList.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerLastActionList.TabIndex = 42
        Me.DateTimePickerLastActionList.Value = New Date(2006, 3, 9, 0, 0, 0, 0)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(24, 128)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 13)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "Last Action List:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(284, 128)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(149, 13)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "Period Covered by Action List:"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.ComboBoxGroupForCalvings)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Controls.Add(Me.ComboBoxDefaultSex)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.ComboBoxDefaultLocation)
        Me.TabPage3.Controls.Add(Me.ComboBoxBusiness)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.CheckBoxCalfRecords)
        Me.TabPage3.Controls.Add(Me.CheckBoxInseminatorsPerformance)
        Me.TabPage3.Controls.Add(Me.CheckBoxBullPerformance)
        Me.TabPage3.Controls.Add(Me.CheckBoxFeedBudgeting)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(548, 366)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Links"
        '
        'ComboBoxGroupForCalvings
        '
        Me.ComboBoxGroupForCalvings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGroupForCalvings.FormattingEnabled = True
        Me.ComboBoxGroupForCalvings.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxGroupForCalvings.Location = New System.Drawing.Point(165, 203)
        Me.ComboBoxGroupForCalvings.Name = "ComboBoxGroupForCalvings"
        Me.ComboBoxGroupForCalvings.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxGroupForCalvings.TabIndex = 66
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(21, 206)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(97, 13)
        Me.Label27.TabIndex = 65
        Me.Label27.Text = "Group for Calvings:"
        '
        'ComboBoxDefaultSex
        '
        Me.ComboBoxDefaultSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDefaultSex.FormattingEnabled = True
        Me.ComboBoxDefaultSex.Items.AddRange(New Object() {"(Please Select)", "Male", "Female", "Bull"})
        Me.ComboBoxDefaultSex.Location = New System.Drawing.Point(165, 177)
        Me.ComboBoxDefaultSex.Name = "ComboBoxDefaultSex"
        Me.ComboBoxDefaultSex.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxDefaultSex.TabIndex = 64
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(42, 180)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 13)
        Me.Label26.TabIndex = 63
        Me.Label26.Text = "Default Sex:"
        '
        'ComboBoxDefaultLocation
        '
        Me.ComboBoxDefaultLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDefaultLocation.FormattingEnabled = True
        Me.ComboBoxDefaultLocation.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxDefaultLocation.Location = New System.Drawing.Point(165, 151)
        Me.ComboBoxDefaultLocation.Name = "ComboBoxDefaultLocation"
        Me.ComboBoxDefaultLocation.Size = New System.Drawing.Size(210, 21)
        Me.ComboBoxDefaultLocation.Sorted = True
        Me.ComboBoxDefaultLocation.TabIndex = 62
        '
        'ComboBoxBusiness
        '
        Me.ComboBoxBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBusiness.FormattingEnabled = True
        Me.ComboBoxBusiness.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxBusiness.Location = New System.Drawing.Point(165, 125)
        Me.ComboBoxBusiness.Name = "ComboBoxBusiness"
        Me.ComboBoxBusiness.Size = New System.Drawing.Size(210, 21)
        Me.ComboBoxBusiness.TabIndex = 60
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(42, 154)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 13)
        Me.Label25.TabIndex = 61
        Me.Label25.Text = "Default Location:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(42, 128)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 13)
        Me.Label24.TabIndex = 59
        Me.Label24.Text = "Business Name:"
        '
        'CheckBoxCalfRecords
        '
        Me.CheckBoxCalfRecords.AutoSize = True
        Me.CheckBoxCalfRecords.Location = New System.Drawing.Point(24, 102)
        Me.CheckBoxCalfRecords.Name = "CheckBoxCalfRecords"
        Me.CheckBoxCalfRecords.Size = New System.Drawing.Size(133, 17)
        Me.CheckBoxCalfRecords.TabIndex = 58
        Me.CheckBoxCalfRecords.Text = "Maintain Calf Records:"
        Me.CheckBoxCalfRecords.UseVisualStyleBackColor = True
        '
        'CheckBoxInseminatorsPerformance
        '
        Me.CheckBoxInseminatorsPerformance.AutoSize = True
        Me.CheckBoxInseminatorsPerformance.Location = New System.Drawing.Point(24, 76)
        Me.CheckBoxInseminatorsPerformance.Name = "CheckBoxInseminatorsPerformance"
        Me.CheckBoxInseminatorsPerformance.Size = New System.Drawing.Size(194, 17)
        Me.CheckBoxInseminatorsPerformance.TabIndex = 57
        Me.CheckBoxInseminatorsPerformance.Text = "Maintain Inseminators Performance:"
        Me.CheckBoxInseminatorsPerformance.UseVisualStyleBackColor = True
        '
        'CheckBoxBullPerformance
        '
        Me.CheckBoxBullPerformance.AutoSize = True
        Me.CheckBoxBullPerformance.Location = New System.Drawing.Point(24, 50)
        Me.CheckBoxBullPerformance.Name = "CheckBoxBullPerformance"
        Me.CheckBoxBullPerformance.Size = New System.Drawing.Size(152, 17)
        Me.CheckBoxBullPerformance.TabIndex = 56
        Me.CheckBoxBullPerformance.Text = "Maintain Bull Performance:"
        Me.CheckBoxBullPerformance.UseVisualStyleBackColor = True
        '
        'CheckBoxFeedBudgeting
        '
        Me.CheckBoxFeedBudgeting.AutoSize = True
        Me.CheckBoxFeedBudgeting.Location = New System.Drawing.Point(24, 24)
        Me.CheckBoxFeedBudgeting.Name = "CheckBoxFeedBudgeting"
        Me.CheckBoxFeedBudgeting.Size = New System.Drawing.Size(206, 17)
        Me.CheckBoxFeedBudgeting.TabIndex = 55
        Me.CheckBoxFeedBudgeting.Text = "Feed Budgeting and Margin Required:"
        Me.CheckBoxFeedBudgeting.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue12)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue11)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue10)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue9)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue8)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue7)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue6)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue5)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue4)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue3)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue2)
        Me.TabPage4.Controls.Add(Me.TextBoxForageValue1)
        Me.TabPage4.Controls.Add(Me.Label34)
        Me.TabPage4.Controls.Add(Me.Label35)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.Label37)
        Me.TabPage4.Controls.Add(Me.Label38)
        Me.TabPage4.Controls.Add(Me.Label39)
        Me.TabPage4.Controls.Add(Me.Label32)
        Me.TabPage4.Controls.Add(Me.Label33)
        Me.TabPage4.Controls.Add(Me.Label30)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.Label29)
        Me.TabPage4.Controls.Add(Me.Label28)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(548, 366)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Forage"
        '
        'TextBoxForageValue12
        '
        Me.TextBoxForageValue12.Location = New System.Drawing.Point(428, 151)
        Me.TextBoxForageValue12.Name = "TextBoxForageValue12"
        Me.TextBoxForageValue12.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue12.TabIndex = 90
        Me.TextBoxForageValue12.Tag = "###0.00"
        Me.TextBoxForageValue12.Text = "0.00"
        '
        'TextBoxForageValue11
        '
        Me.TextBoxForageValue11.Location = New System.Drawing.Point(428, 125)
        Me.TextBoxForageValue11.Name = "TextBoxForageValue11"
        Me.TextBoxForageValue11.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue11.TabIndex = 88
        Me.TextBoxForageValue11.Tag = "###0.00"
        Me.TextBoxForageValue11.Text = "0.00"
        '
        'TextBoxForageValue10
        '
        Me.TextBoxForageValue10.Location = New System.Drawing.Point(428, 99)
        Me.TextBoxForageValue10.Name = "TextBoxForageValue10"
        Me.TextBoxForageValue10.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue10.TabIndex = 86
        Me.TextBoxForageValue10.Tag = "###0.00"
        Me.TextBoxForageValue10.Text = "0.00"
        '
        'TextBoxForageValue9
        '
        Me.TextBoxForageValue9.Location = New System.Drawing.Point(428, 73)
        Me.TextBoxForageValue9.Name = "TextBoxForageValue9"
        Me.TextBoxForageValue9.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue9.TabIndex = 84
        Me.TextBoxForageValue9.Tag = "###0.00"
        Me.TextBoxForageValue9.Text = "0.00"
        '
        'TextBoxForageValue8
        '
        Me.TextBoxForageValue8.Location = New System.Drawing.Point(428, 47)
        Me.TextBoxForageValue8.Name = "TextBoxForageValue8"
        Me.TextBoxForageValue8.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue8.TabIndex = 82
        Me.TextBoxForageValue8.Tag = "###0.00"
        Me.TextBoxForageValue8.Text = "0.00"
        '
        'TextBoxForageValue7
        '
        Me.TextBoxForageValue7.Location = New System.Drawing.Point(428, 21)
        Me.TextBoxForageValue7.Name = "TextBoxForageValue7"
        Me.TextBoxForageValue7.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue7.TabIndex = 80
        Me.TextBoxForageValue7.Tag = "###0.00"
        Me.TextBoxForageValue7.Text = "0.00"
        '
        'TextBoxForageValue6
        '
        Me.TextBoxForageValue6.Location = New System.Drawing.Point(159, 151)
        Me.TextBoxForageValue6.Name = "TextBoxForageValue6"
        Me.TextBoxForageValue6.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue6.TabIndex = 78
        Me.TextBoxForageValue6.Tag = "###0.00"
        Me.TextBoxForageValue6.Text = "0.00"
        '
        'TextBoxForageValue5
        '
        Me.TextBoxForageValue5.Location = New System.Drawing.Point(159, 125)
        Me.TextBoxForageValue5.Name = "TextBoxForageValue5"
        Me.TextBoxForageValue5.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue5.TabIndex = 76
        Me.TextBoxForageValue5.Tag = "###0.00"
        Me.TextBoxForageValue5.Text = "0.00"
        '
        'TextBoxForageValue4
        '
        Me.TextBoxForageValue4.Location = New System.Drawing.Point(159, 99)
        Me.TextBoxForageValue4.Name = "TextBoxForageValue4"
        Me.TextBoxForageValue4.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue4.TabIndex = 74
        Me.TextBoxForageValue4.Tag = "###0.00"
        Me.TextBoxForageValue4.Text = "0.00"
        '
        'TextBoxForageValue3
        '
        Me.TextBoxForageValue3.Location = New System.Drawing.Point(159, 73)
        Me.TextBoxForageValue3.Name = "TextBoxForageValue3"
        Me.TextBoxForageValue3.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue3.TabIndex = 72
        Me.TextBoxForageValue3.Tag = "###0.00"
        Me.TextBoxForageValue3.Text = "0.00"
        '
        'TextBoxForageValue2
        '
        Me.TextBoxForageValue2.Location = New System.Drawing.Point(159, 47)
        Me.TextBoxForageValue2.Name = "TextBoxForageValue2"
        Me.TextBoxForageValue2.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue2.TabIndex = 70
        Me.TextBoxForageValue2.Tag = "###0.00"
        Me.TextBoxForageValue2.Text = "0.00"
        '
        'TextBoxForageValue1
        '
        Me.TextBoxForageValue1.Location = New System.Drawing.Point(159, 21)
        Me.TextBoxForageValue1.Name = "TextBoxForageValue1"
        Me.TextBoxForageValue1.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageValue1.TabIndex = 68
        Me.TextBoxForageValue1.Tag = "###0.00"
        Me.TextBoxForageValue1.Text = "0.00"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(293, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(28, 13)
        Me.Label34.TabIndex = 79
        Me.Label34.Text = "July:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(293, 50)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(43, 13)
        Me.Label35.TabIndex = 81
        Me.Label35.Text = "August:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(293, 76)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(61, 13)
        Me.Label36.TabIndex = 83
        Me.Label36.Text = "September:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(293, 102)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(48, 13)
        Me.Label37.TabIndex = 85
        Me.Label37.Text = "October:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(293, 128)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(59, 13)
        Me.Label38.TabIndex = 87
        Me.Label38.Text = "November:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(293, 154)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(59, 13)
        Me.Label39.TabIndex = 89
        Me.Label39.Text = "December:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(24, 128)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(30, 13)
        Me.Label32.TabIndex = 75
        Me.Label32.Text = "May:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(24, 154)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(33, 13)
        Me.Label33.TabIndex = 77
        Me.Label33.Text = "June:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(24, 76)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(40, 13)
        Me.Label30.TabIndex = 71
        Me.Label30.Text = "March:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(24, 102)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(30, 13)
        Me.Label31.TabIndex = 73
        Me.Label31.Text = "April:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(24, 50)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 13)
        Me.Label29.TabIndex = 69
        Me.Label29.Text = "February:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(24, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 13)
        Me.Label28.TabIndex = 67
        Me.Label28.Text = "January:"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.TextBoxLeadFeedPeriod)
        Me.TabPage5.Controls.Add(Me.TextBoxFeederGraduation)
        Me.TabPage5.Controls.Add(Me.TextBoxHeifersFeedValue)
        Me.TabPage5.Controls.Add(Me.TextBoxCowsFeedValue)
        Me.TabPage5.Controls.Add(Me.TextBoxMaxConcsForHeifers)
        Me.TabPage5.Controls.Add(Me.TextBoxMaxConcsForCows)
        Me.TabPage5.Controls.Add(Me.TextBoxInParlourConcsValue)
        Me.TabPage5.Controls.Add(Me.TextBoxMinConcsForHeifers)
        Me.TabPage5.Controls.Add(Me.TextBoxMinConcsForCows)
        Me.TabPage5.Controls.Add(Me.Panel4)
        Me.TabPage5.Controls.Add(Me.Label50)
        Me.TabPage5.Controls.Add(Me.Label47)
        Me.TabPage5.Controls.Add(Me.Label51)
        Me.TabPage5.Controls.Add(Me.Label48)
        Me.TabPage5.Controls.Add(Me.Label49)
        Me.TabPage5.Controls.Add(Me.Label40)
        Me.TabPage5.Controls.Add(Me.Label45)
        Me.TabPage5.Controls.Add(Me.Label44)
        Me.TabPage5.Controls.Add(Me.Label41)
        Me.TabPage5.Controls.Add(Me.Label46)
        Me.TabPage5.Controls.Add(Me.Label42)
        Me.TabPage5.Controls.Add(Me.Label43)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(548, 366)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Parlour"
        '
        'TextBoxLeadFeedPeriod
        '
        Me.TextBoxLeadFeedPeriod.Location = New System.Drawing.Point(159, 203)
        Me.TextBoxLeadFeedPeriod.Name = "TextBoxLeadFeedPeriod"
        Me.TextBoxLeadFeedPeriod.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxLeadFeedPeriod.TabIndex = 110
        Me.TextBoxLeadFeedPeriod.Tag = "###0"
        Me.TextBoxLeadFeedPeriod.Text = "0"
        '
        'TextBoxFeederGraduation
        '
        Me.TextBoxFeederGraduation.Location = New System.Drawing.Point(428, 99)
        Me.TextBoxFeederGraduation.Name = "TextBoxFeederGraduation"
        Me.TextBoxFeederGraduation.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxFeederGraduation.TabIndex = 103
        Me.TextBoxFeederGraduation.Tag = "###0.00"
        Me.TextBoxFeederGraduation.Text = "0.00"
        '
        'TextBoxHeifersFeedValue
        '
        Me.TextBoxHeifersFeedValue.Location = New System.Drawing.Point(428, 229)
        Me.TextBoxHeifersFeedValue.Name = "TextBoxHeifersFeedValue"
        Me.TextBoxHeifersFeedValue.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxHeifersFeedValue.TabIndex = 114
        Me.TextBoxHeifersFeedValue.Tag = "###0.0"
        Me.TextBoxHeifersFeedValue.Text = "0.0"
        '
        'TextBoxCowsFeedValue
        '
        Me.TextBoxCowsFeedValue.Location = New System.Drawing.Point(159, 229)
        Me.TextBoxCowsFeedValue.Name = "TextBoxCowsFeedValue"
        Me.TextBoxCowsFeedValue.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxCowsFeedValue.TabIndex = 112
        Me.TextBoxCowsFeedValue.Tag = "###0.0"
        Me.TextBoxCowsFeedValue.Text = "0.0"
        '
        'TextBoxMaxConcsForHeifers
        '
        Me.TextBoxMaxConcsForHeifers.Location = New System.Drawing.Point(428, 73)
        Me.TextBoxMaxConcsForHeifers.Name = "TextBoxMaxConcsForHeifers"
        Me.TextBoxMaxConcsForHeifers.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxMaxConcsForHeifers.TabIndex = 99
        Me.TextBoxMaxConcsForHeifers.Tag = "###0.0"
        Me.TextBoxMaxConcsForHeifers.Text = "0.0"
        '
        'TextBoxMaxConcsForCows
        '
        Me.TextBoxMaxConcsForCows.Location = New System.Drawing.Point(428, 47)
        Me.TextBoxMaxConcsForCows.Name = "TextBoxMaxConcsForCows"
        Me.TextBoxMaxConcsForCows.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxMaxConcsForCows.TabIndex = 95
        Me.TextBoxMaxConcsForCows.Tag = "###0.0"
        Me.TextBoxMaxConcsForCows.Text = "0.0"
        '
        'TextBoxInParlourConcsValue
        '
        Me.TextBoxInParlourConcsValue.Location = New System.Drawing.Point(159, 99)
        Me.TextBoxInParlourConcsValue.Name = "TextBoxInParlourConcsValue"
        Me.TextBoxInParlourConcsValue.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxInParlourConcsValue.TabIndex = 101
        Me.TextBoxInParlourConcsValue.Tag = "###0.0"
        Me.TextBoxInParlourConcsValue.Text = "0.0"
        '
        'TextBoxMinConcsForHeifers
        '
        Me.TextBoxMinConcsForHeifers.Location = New System.Drawing.Point(159, 73)
        Me.TextBoxMinConcsForHeifers.Name = "TextBoxMinConcsForHeifers"
        Me.TextBoxMinConcsForHeifers.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxMinConcsForHeifers.TabIndex = 97
        Me.TextBoxMinConcsForHeifers.Tag = "###0.0"
        Me.TextBoxMinConcsForHeifers.Text = "0.0"
        '
        'TextBoxMinConcsForCows
        '
        Me.TextBoxMinConcsForCows.Location = New System.Drawing.Point(159, 47)
        Me.TextBoxMinConcsForCows.Name = "TextBoxMinConcsForCows"
        Me.TextBoxMinConcsForCows.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxMinConcsForCows.TabIndex = 93
        Me.TextBoxMinConcsForCows.Tag = "###0.0"
        Me.TextBoxMinConcsForCows.Text = "0.0"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.RadioButtonPotentialYield)
        Me.Panel4.Controls.Add(Me.RadioButtonPeakYield)
        Me.Panel4.Location = New System.Drawing.Point(144, 173)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(216, 27)
        Me.Panel4.TabIndex = 106
        '
        'RadioButtonPotentialYield
        '
        Me.RadioButtonPotentialYield.AutoSize = True
        Me.RadioButtonPotentialYield.Location = New System.Drawing.Point(107, 4)
        Me.RadioButtonPotentialYield.Name = "RadioButtonPotentialYield"
        Me.RadioButtonPotentialYield.Size = New System.Drawing.Size(95, 17)
        Me.RadioButtonPotentialYield.TabIndex = 108
        Me.RadioButtonPotentialYield.TabStop = True
        Me.RadioButtonPotentialYield.Text = "Potential Yield:"
        Me.RadioButtonPotentialYield.UseVisualStyleBackColor = True
        '
        'RadioButtonPeakYield
        '
        Me.RadioButtonPeakYield.AutoSize = True
        Me.RadioButtonPeakYield.Location = New System.Drawing.Point(15, 4)
        Me.RadioButtonPeakYield.Name = "RadioButtonPeakYield"
        Me.RadioButtonPeakYield.Size = New System.Drawing.Size(79, 17)
        Me.RadioButtonPeakYield.TabIndex = 107
        Me.RadioButtonPeakYield.TabStop = True
        Me.RadioButtonPeakYield.Text = "Peak Yield:"
        Me.RadioButtonPeakYield.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label50.Location = New System.Drawing.Point(24, 232)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(72, 13)
        Me.Label50.TabIndex = 111
        Me.Label50.Text = "Cows - Value:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Blue
        Me.Label47.Location = New System.Drawing.Point(24, 154)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(61, 13)
        Me.Label47.TabIndex = 104
        Me.Label47.Text = "Lead Feed:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(293, 232)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(79, 13)
        Me.Label51.TabIndex = 113
        Me.Label51.Text = "Heifers - Value:"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label48.Location = New System.Drawing.Point(24, 180)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(46, 13)
        Me.Label48.TabIndex = 105
        Me.Label48.Text = "Method:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(24, 206)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(73, 13)
        Me.Label49.TabIndex = 109
        Me.Label49.Text = "Period (Days):"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.Blue
        Me.Label40.Location = New System.Drawing.Point(24, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(70, 13)
        Me.Label40.TabIndex = 91
        Me.Label40.Text = "Concentrates"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(24, 102)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(103, 13)
        Me.Label45.TabIndex = 100
        Me.Label45.Text = "Concentrates Value:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(293, 76)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(96, 13)
        Me.Label44.TabIndex = 98
        Me.Label44.Text = "Heifers - Maximum:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(24, 50)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(86, 13)
        Me.Label41.TabIndex = 92
        Me.Label41.Text = "Cows - Minimum:"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(293, 102)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(98, 13)
        Me.Label46.TabIndex = 102
        Me.Label46.Text = "Feeder Graduation:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(293, 50)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(89, 13)
        Me.Label42.TabIndex = 94
        Me.Label42.Text = "Cows - Maximum:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(24, 76)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(93, 13)
        Me.Label43.TabIndex = 96
        Me.Label43.Text = "Heifers - Minimum:"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.TextBoxBeefCalfValue)
        Me.TabPage6.Controls.Add(Me.TextBoxBeefCalfClaimed)
        Me.TabPage6.Controls.Add(Me.TextBoxBeefCalfLimit)
        Me.TabPage6.Controls.Add(Me.CheckBoxConvertMalesToBulls)
        Me.TabPage6.Controls.Add(Me.CheckBoxBeefCalfPremium)
        Me.TabPage6.Controls.Add(Me.Label55)
        Me.TabPage6.Controls.Add(Me.Label54)
        Me.TabPage6.Controls.Add(Me.Label53)
        Me.TabPage6.Controls.Add(Me.Panel3)
        Me.TabPage6.Controls.Add(Me.Label52)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(548, 366)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Premium"
        '
        'TextBoxBeefCalfValue
        '
        Me.TextBoxBeefCalfValue.Location = New System.Drawing.Point(129, 125)
        Me.TextBoxBeefCalfValue.Name = "TextBoxBeefCalfValue"
        Me.TextBoxBeefCalfValue.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxBeefCalfValue.TabIndex = 125
        Me.TextBoxBeefCalfValue.Tag = "###0.00"
        Me.TextBoxBeefCalfValue.Text = "0.00"
        '
        'TextBoxBeefCalfClaimed
        '
        Me.TextBoxBeefCalfClaimed.Location = New System.Drawing.Point(129, 99)
        Me.TextBoxBeefCalfClaimed.Name = "TextBoxBeefCalfClaimed"
        Me.TextBoxBeefCalfClaimed.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxBeefCalfClaimed.TabIndex = 123
        Me.TextBoxBeefCalfClaimed.Tag = "###0"
        Me.TextBoxBeefCalfClaimed.Text = "0"
        '
        'TextBoxBeefCalfLimit
        '
        Me.TextBoxBeefCalfLimit.Location = New System.Drawing.Point(129, 73)
        Me.TextBoxBeefCalfLimit.Name = "TextBoxBeefCalfLimit"
        Me.TextBoxBeefCalfLimit.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxBeefCalfLimit.TabIndex = 121
        Me.TextBoxBeefCalfLimit.Tag = "###0"
        Me.TextBoxBeefCalfLimit.Text = "0"
        '
        'CheckBoxConvertMalesToBulls
        '
        Me.CheckBoxConvertMalesToBulls.AutoSize = True
        Me.CheckBoxConvertMalesToBulls.Location = New System.Drawing.Point(28, 154)
        Me.CheckBoxConvertMalesToBulls.Name = "CheckBoxConvertMalesToBulls"
        Me.CheckBoxConvertMalesToBulls.Size = New System.Drawing.Size(260, 17)
        Me.CheckBoxConvertMalesToBulls.TabIndex = 126
        Me.CheckBoxConvertMalesToBulls.Text = "Convert Males to Bulls when Scanning Passports:"
        Me.CheckBoxConvertMalesToBulls.UseVisualStyleBackColor = True
        '
        'CheckBoxBeefCalfPremium
        '
        Me.CheckBoxBeefCalfPremium.AutoSize = True
        Me.CheckBoxBeefCalfPremium.Location = New System.Drawing.Point(28, 50)
        Me.CheckBoxBeefCalfPremium.Name = "CheckBoxBeefCalfPremium"
        Me.CheckBoxBeefCalfPremium.Size = New System.Drawing.Size(151, 17)
        Me.CheckBoxBeefCalfPremium.TabIndex = 119
        Me.CheckBoxBeefCalfPremium.Text = "Enable Beef Calf Premium:"
        Me.CheckBoxBeefCalfPremium.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(24, 128)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(37, 13)
        Me.Label55.TabIndex = 124
        Me.Label55.Text = "Value:"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(24, 102)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(47, 13)
        Me.Label54.TabIndex = 122
        Me.Label54.Text = "Claimed:"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(24, 76)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(31, 13)
        Me.Label53.TabIndex = 120
        Me.Label53.Text = "Limit:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButtonNonScottishPremium)
        Me.Panel3.Controls.Add(Me.RadioButtonScottishPremium)
        Me.Panel3.Location = New System.Drawing.Point(129, 18)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(202, 27)
        Me.Panel3.TabIndex = 116
        '
        'RadioButtonNonScottishPremium
        '
        Me.RadioButtonNonScottishPremium.AutoSize = True
        Me.RadioButtonNonScottishPremium.Location = New System.Drawing.Point(92, 4)
        Me.RadioButtonNonScottishPremium.Name = "RadioButtonNonScottishPremium"
        Me.RadioButtonNonScottishPremium.Size = New System.Drawing.Size(89, 17)
        Me.RadioButtonNonScottishPremium.TabIndex = 118
        Me.RadioButtonNonScottishPremium.TabStop = True
        Me.RadioButtonNonScottishPremium.Text = "Non Scottish:"
        Me.RadioButtonNonScottishPremium.UseVisualStyleBackColor = True
        '
        'RadioButtonScottishPremium
        '
        Me.RadioButtonScottishPremium.AutoSize = True
        Me.RadioButtonScottishPremium.Location = New System.Drawing.Point(15, 4)
        Me.RadioButtonScottishPremium.Name = "RadioButtonScottishPremium"
        Me.RadioButtonScottishPremium.Size = New System.Drawing.Size(66, 17)
        Me.RadioButtonScottishPremium.TabIndex = 117
        Me.RadioButtonScottishPremium.TabStop = True
        Me.RadioButtonScottishPremium.Text = "Scottish:"
        Me.RadioButtonScottishPremium.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(24, 24)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(44, 13)
        Me.Label52.TabIndex = 115
        Me.Label52.Text = "Region:"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.CheckBoxTraditionalListsInSalesReturns)
        Me.TabPage7.Controls.Add(Me.CheckBoxRecordPurchaseandSalesInvoices)
        Me.TabPage7.Controls.Add(Me.TextBoxBullValue)
        Me.TabPage7.Controls.Add(Me.TextBoxCowValue)
        Me.TabPage7.Controls.Add(Me.TextBoxBullKillOut)
        Me.TabPage7.Controls.Add(Me.TextBoxBullDLWG)
        Me.TabPage7.Controls.Add(Me.TextBoxBullCalfValue)
        Me.TabPage7.Controls.Add(Me.TextBoxBullCalfWeight)
        Me.TabPage7.Controls.Add(Me.TextBoxFemaleKillOut)
        Me.TabPage7.Controls.Add(Me.TextBoxFemaleDLWG)
        Me.TabPage7.Controls.Add(Me.TextBoxFemaleCalfValue)
        Me.TabPage7.Controls.Add(Me.TextBoxFemaleCalfWeight)
        Me.TabPage7.Controls.Add(Me.TextBoxPenceKgLWG)
        Me.TabPage7.Controls.Add(Me.TextBoxMaleKillOut)
        Me.TabPage7.Controls.Add(Me.TextBoxMaleDLWG)
        Me.TabPage7.Controls.Add(Me.TextBoxMaleCalfValue)
        Me.TabPage7.Controls.Add(Me.TextBoxMaleCalfWeight)
        Me.TabPage7.Controls.Add(Me.CheckBoxEnableManagementGroups)
        Me.TabPage7.Controls.Add(Me.Label59)
        Me.TabPage7.Controls.Add(Me.TextBoxOfficialTag3)
        Me.TabPage7.Controls.Add(Me.TextBoxOfficialTag2)
        Me.TabPage7.Controls.Add(Me.TextBoxOfficialTag1)
        Me.TabPage7.Controls.Add(Me.Label67)
        Me.TabPage7.Controls.Add(Me.CheckBoxGenerateOfficialTags)
        Me.TabPage7.Controls.Add(Me.CheckBoxGoDirectToAnimalRecords)
        Me.TabPage7.Controls.Add(Me.CheckBoxStockControlinPharmacy)
        Me.TabPage7.Controls.Add(Me.CheckBoxDoubleSpacedSRP)
        Me.TabPage7.Controls.Add(Me.CheckBoxSortAnimalsByOfficialTag)
        Me.TabPage7.Controls.Add(Me.CheckBoxShowOfficialTagsOnReports)
        Me.TabPage7.Controls.Add(Me.CheckBoxVerifyOfficialTags)
        Me.TabPage7.Controls.Add(Me.Label66)
        Me.TabPage7.Controls.Add(Me.Label58)
        Me.TabPage7.Controls.Add(Me.Label57)
        Me.TabPage7.Controls.Add(Me.Label56)
        Me.TabPage7.Controls.Add(Me.Label65)
        Me.TabPage7.Controls.Add(Me.Label63)
        Me.TabPage7.Controls.Add(Me.Label61)
        Me.TabPage7.Controls.Add(Me.Label64)
        Me.TabPage7.Controls.Add(Me.Label62)
        Me.TabPage7.Controls.Add(Me.Label60)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(548, 366)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Misc"
        '
        'CheckBoxTraditionalListsInSalesReturns
        '
        Me.CheckBoxTraditionalListsInSalesReturns.AutoSize = True
        Me.CheckBoxTraditionalListsInSalesReturns.Location = New System.Drawing.Point(262, 258)
        Me.CheckBoxTraditionalListsInSalesReturns.Name = "CheckBoxTraditionalListsInSalesReturns"
        Me.CheckBoxTraditionalListsInSalesReturns.Size = New System.Drawing.Size(200, 17)
        Me.CheckBoxTraditionalListsInSalesReturns.TabIndex = 162
        Me.CheckBoxTraditionalListsInSalesReturns.Text = "Use Traditional lists in Sales Returns:"
        Me.CheckBoxTraditionalListsInSalesReturns.UseVisualStyleBackColor = True
        '
        'CheckBoxRecordPurchaseandSalesInvoices
        '
        Me.CheckBoxRecordPurchaseandSalesInvoices.AutoSize = True
        Me.CheckBoxRecordPurchaseandSalesInvoices.Location = New System.Drawing.Point(26, 232)
        Me.CheckBoxRecordPurchaseandSalesInvoices.Name = "CheckBoxRecordPurchaseandSalesInvoices"
        Me.CheckBoxRecordPurchaseandSalesInvoices.Size = New System.Drawing.Size(205, 17)
        Me.CheckBoxRecordPurchaseandSalesInvoices.TabIndex = 156
        Me.CheckBoxRecordPurchaseandSalesInvoices.Text = "Record Purchase and Sales Invoices:"
        Me.CheckBoxRecordPurchaseandSalesInvoices.UseVisualStyleBackColor = True
        '
        'TextBoxBullValue
        '
        Me.TextBoxBullValue.Location = New System.Drawing.Point(455, 99)
        Me.TextBoxBullValue.Name = "TextBoxBullValue"
        Me.TextBoxBullValue.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxBullValue.TabIndex = 151
        Me.TextBoxBullValue.Tag = "###0"
        Me.TextBoxBullValue.Text = "0"
        '
        'TextBoxCowValue
        '
        Me.TextBoxCowValue.Location = New System.Drawing.Point(455, 73)
        Me.TextBoxCowValue.Name = "TextBoxCowValue"
        Me.TextBoxCowValue.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxCowValue.TabIndex = 144
        Me.TextBoxCowValue.Tag = "###0"
        Me.TextBoxCowValue.Text = "0"
        '
        'TextBoxBullKillOut
        '
        Me.TextBoxBullKillOut.Location = New System.Drawing.Point(282, 99)
        Me.TextBoxBullKillOut.Name = "TextBoxBullKillOut"
        Me.TextBoxBullKillOut.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxBullKillOut.TabIndex = 149
        Me.TextBoxBullKillOut.Tag = "###0"
        Me.TextBoxBullKillOut.Text = "0"
        '
        'TextBoxBullDLWG
        '
        Me.TextBoxBullDLWG.Location = New System.Drawing.Point(216, 99)
        Me.TextBoxBullDLWG.Name = "TextBoxBullDLWG"
        Me.TextBoxBullDLWG.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxBullDLWG.TabIndex = 148
        Me.TextBoxBullDLWG.Tag = "###0.0"
        Me.TextBoxBullDLWG.Text = "0.0"
        '
        'TextBoxBullCalfValue
        '
        Me.TextBoxBullCalfValue.Location = New System.Drawing.Point(150, 99)
        Me.TextBoxBullCalfValue.Name = "TextBoxBullCalfValue"
        Me.TextBoxBullCalfValue.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxBullCalfValue.TabIndex = 147
        Me.TextBoxBullCalfValue.Tag = "###0"
        Me.TextBoxBullCalfValue.Text = "0"
        '
        'TextBoxBullCalfWeight
        '
        Me.TextBoxBullCalfWeight.Location = New System.Drawing.Point(84, 99)
        Me.TextBoxBullCalfWeight.Name = "TextBoxBullCalfWeight"
        Me.TextBoxBullCalfWeight.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxBullCalfWeight.TabIndex = 146
        Me.TextBoxBullCalfWeight.Tag = "###0"
        Me.TextBoxBullCalfWeight.Text = "0"
        '
        'TextBoxFemaleKillOut
        '
        Me.TextBoxFemaleKillOut.Location = New System.Drawing.Point(282, 73)
        Me.TextBoxFemaleKillOut.Name = "TextBoxFemaleKillOut"
        Me.TextBoxFemaleKillOut.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxFemaleKillOut.TabIndex = 142
        Me.TextBoxFemaleKillOut.Tag = "###0"
        Me.TextBoxFemaleKillOut.Text = "0"
        '
        'TextBoxFemaleDLWG
        '
        Me.TextBoxFemaleDLWG.Location = New System.Drawing.Point(216, 73)
        Me.TextBoxFemaleDLWG.Name = "TextBoxFemaleDLWG"
        Me.TextBoxFemaleDLWG.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxFemaleDLWG.TabIndex = 141
        Me.TextBoxFemaleDLWG.Tag = "###0.0"
        Me.TextBoxFemaleDLWG.Text = "0.0"
        '
        'TextBoxFemaleCalfValue
        '
        Me.TextBoxFemaleCalfValue.Location = New System.Drawing.Point(150, 73)
        Me.TextBoxFemaleCalfValue.Name = "TextBoxFemaleCalfValue"
        Me.TextBoxFemaleCalfValue.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxFemaleCalfValue.TabIndex = 140
        Me.TextBoxFemaleCalfValue.Tag = "###0"
        Me.TextBoxFemaleCalfValue.Text = "0"
        '
        'TextBoxFemaleCalfWeight
        '
        Me.TextBoxFemaleCalfWeight.Location = New System.Drawing.Point(84, 73)
        Me.TextBoxFemaleCalfWeight.Name = "TextBoxFemaleCalfWeight"
        Me.TextBoxFemaleCalfWeight.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxFemaleCalfWeight.TabIndex = 139
        Me.TextBoxFemaleCalfWeight.Tag = "###0"
        Me.TextBoxFemaleCalfWeight.Text = "0"
        '
        'TextBoxPenceKgLWG
        '
        Me.TextBoxPenceKgLWG.Location = New System.Drawing.Point(455, 47)
        Me.TextBoxPenceKgLWG.Name = "TextBoxPenceKgLWG"
        Me.TextBoxPenceKgLWG.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxPenceKgLWG.TabIndex = 137
        Me.TextBoxPenceKgLWG.Tag = "###0.00"
        Me.TextBoxPenceKgLWG.Text = "0.00"
        '
        'TextBoxMaleKillOut
        '
        Me.TextBoxMaleKillOut.Location = New System.Drawing.Point(282, 47)
        Me.TextBoxMaleKillOut.Name = "TextBoxMaleKillOut"
        Me.TextBoxMaleKillOut.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxMaleKillOut.TabIndex = 135
        Me.TextBoxMaleKillOut.Tag = "###0"
        Me.TextBoxMaleKillOut.Text = "0"
        '
        'TextBoxMaleDLWG
        '
        Me.TextBoxMaleDLWG.Location = New System.Drawing.Point(216, 47)
        Me.TextBoxMaleDLWG.Name = "TextBoxMaleDLWG"
        Me.TextBoxMaleDLWG.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxMaleDLWG.TabIndex = 134
        Me.TextBoxMaleDLWG.Tag = "###0.0"
        Me.TextBoxMaleDLWG.Text = "0.0"
        '
        'TextBoxMaleCalfValue
        '
        Me.TextBoxMaleCalfValue.Location = New System.Drawing.Point(150, 47)
        Me.TextBoxMaleCalfValue.Name = "TextBoxMaleCalfValue"
        Me.TextBoxMaleCalfValue.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxMaleCalfValue.TabIndex = 133
        Me.TextBoxMaleCalfValue.Tag = "###0"
        Me.TextBoxMaleCalfValue.Text = "0"
        '
        'TextBoxMaleCalfWeight
        '
        Me.TextBoxMaleCalfWeight.Location = New System.Drawing.Point(84, 47)
        Me.TextBoxMaleCalfWeight.Name = "TextBoxMaleCalfWeight"
        Me.TextBoxMaleCalfWeight.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxMaleCalfWeight.TabIndex = 132
        Me.TextBoxMaleCalfWeight.Tag = "###0"
        Me.TextBoxMaleCalfWeight.Text = "0"
        '
        'CheckBoxEnableManagementGroups
        '
        Me.CheckBoxEnableManagementGroups.AutoSize = True
        Me.CheckBoxEnableManagementGroups.Location = New System.Drawing.Point(262, 232)
        Me.CheckBoxEnableManagementGroups.Name = "CheckBoxEnableManagementGroups"
        Me.CheckBoxEnableManagementGroups.Size = New System.Drawing.Size(218, 17)
        Me.CheckBoxEnableManagementGroups.TabIndex = 161
        Me.CheckBoxEnableManagementGroups.Text = "Enable Management Groups for Animals:"
        Me.CheckBoxEnableManagementGroups.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Blue
        Me.Label59.Location = New System.Drawing.Point(289, 24)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(43, 13)
        Me.Label59.TabIndex = 130
        Me.Label59.Text = "Kill Out:"
        '
        'TextBoxOfficialTag3
        '
        Me.TextBoxOfficialTag3.Enabled = False
        Me.TextBoxOfficialTag3.Location = New System.Drawing.Point(172, 333)
        Me.TextBoxOfficialTag3.Name = "TextBoxOfficialTag3"
        Me.TextBoxOfficialTag3.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxOfficialTag3.TabIndex = 166
        Me.TextBoxOfficialTag3.Tag = "Official Tag"
        '
        'TextBoxOfficialTag2
        '
        Me.TextBoxOfficialTag2.Enabled = False
        Me.TextBoxOfficialTag2.Location = New System.Drawing.Point(172, 307)
        Me.TextBoxOfficialTag2.Name = "TextBoxOfficialTag2"
        Me.TextBoxOfficialTag2.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxOfficialTag2.TabIndex = 165
        Me.TextBoxOfficialTag2.Tag = "Official Tag"
        '
        'TextBoxOfficialTag1
        '
        Me.TextBoxOfficialTag1.Enabled = False
        Me.TextBoxOfficialTag1.Location = New System.Drawing.Point(172, 281)
        Me.TextBoxOfficialTag1.Name = "TextBoxOfficialTag1"
        Me.TextBoxOfficialTag1.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxOfficialTag1.TabIndex = 164
        Me.TextBoxOfficialTag1.Tag = "Official Tag"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label67.Location = New System.Drawing.Point(44, 310)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(103, 13)
        Me.Label67.TabIndex = 163
        Me.Label67.Text = "Last Numbers Used:"
        '
        'CheckBoxGenerateOfficialTags
        '
        Me.CheckBoxGenerateOfficialTags.AutoSize = True
        Me.CheckBoxGenerateOfficialTags.Location = New System.Drawing.Point(26, 258)
        Me.CheckBoxGenerateOfficialTags.Name = "CheckBoxGenerateOfficialTags"
        Me.CheckBoxGenerateOfficialTags.Size = New System.Drawing.Size(214, 17)
        Me.CheckBoxGenerateOfficialTags.TabIndex = 157
        Me.CheckBoxGenerateOfficialTags.Text = "Generate Next Official Tags in Calvings:"
        Me.CheckBoxGenerateOfficialTags.UseVisualStyleBackColor = True
        '
        'CheckBoxGoDirectToAnimalRecords
        '
        Me.CheckBoxGoDirectToAnimalRecords.AutoSize = True
        Me.CheckBoxGoDirectToAnimalRecords.Location = New System.Drawing.Point(262, 206)
        Me.CheckBoxGoDirectToAnimalRecords.Name = "CheckBoxGoDirectToAnimalRecords"
        Me.CheckBoxGoDirectToAnimalRecords.Size = New System.Drawing.Size(249, 17)
        Me.CheckBoxGoDirectToAnimalRecords.TabIndex = 160
        Me.CheckBoxGoDirectToAnimalRecords.Text = "Go Directly to Animal Records from Main Menu:"
        Me.CheckBoxGoDirectToAnimalRecords.UseVisualStyleBackColor = True
        '
        'CheckBoxStockControlinPharmacy
        '
        Me.CheckBoxStockControlinPharmacy.AutoSize = True
        Me.CheckBoxStockControlinPharmacy.Location = New System.Drawing.Point(262, 180)
        Me.CheckBoxStockControlinPharmacy.Name = "CheckBoxStockControlinPharmacy"
        Me.CheckBoxStockControlinPharmacy.Size = New System.Drawing.Size(211, 17)
        Me.CheckBoxStockControlinPharmacy.TabIndex = 159
        Me.CheckBoxStockControlinPharmacy.Text = "Perform Stock Control in the Pharmacy:"
        Me.CheckBoxStockControlinPharmacy.UseVisualStyleBackColor = True
        '
        'CheckBoxDoubleSpacedSRP
        '
        Me.CheckBoxDoubleSpacedSRP.AutoSize = True
        Me.CheckBoxDoubleSpacedSRP.Location = New System.Drawing.Point(262, 154)
        Me.CheckBoxDoubleSpacedSRP.Name = "CheckBoxDoubleSpacedSRP"
        Me.CheckBoxDoubleSpacedSRP.Size = New System.Drawing.Size(184, 17)
        Me.CheckBoxDoubleSpacedSRP.TabIndex = 158
        Me.CheckBoxDoubleSpacedSRP.Text = "Double Space Selective Reports:"
        Me.CheckBoxDoubleSpacedSRP.UseVisualStyleBackColor = True
        '
        'CheckBoxSortAnimalsByOfficialTag
        '
        Me.CheckBoxSortAnimalsByOfficialTag.AutoSize = True
        Me.CheckBoxSortAnimalsByOfficialTag.Location = New System.Drawing.Point(26, 206)
        Me.CheckBoxSortAnimalsByOfficialTag.Name = "CheckBoxSortAnimalsByOfficialTag"
        Me.CheckBoxSortAnimalsByOfficialTag.Size = New System.Drawing.Size(158, 17)
        Me.CheckBoxSortAnimalsByOfficialTag.TabIndex = 155
        Me.CheckBoxSortAnimalsByOfficialTag.Text = "Sort Animals by Official Tag:"
        Me.CheckBoxSortAnimalsByOfficialTag.UseVisualStyleBackColor = True
        '
        'CheckBoxShowOfficialTagsOnReports
        '
        Me.CheckBoxShowOfficialTagsOnReports.AutoSize = True
        Me.CheckBoxShowOfficialTagsOnReports.Location = New System.Drawing.Point(26, 180)
        Me.CheckBoxShowOfficialTagsOnReports.Name = "CheckBoxShowOfficialTagsOnReports"
        Me.CheckBoxShowOfficialTagsOnReports.Size = New System.Drawing.Size(173, 17)
        Me.CheckBoxShowOfficialTagsOnReports.TabIndex = 154
        Me.CheckBoxShowOfficialTagsOnReports.Text = "Show Official Tags on Reports:"
        Me.CheckBoxShowOfficialTagsOnReports.UseVisualStyleBackColor = True
        '
        'CheckBoxVerifyOfficialTags
        '
        Me.CheckBoxVerifyOfficialTags.AutoSize = True
        Me.CheckBoxVerifyOfficialTags.Location = New System.Drawing.Point(26, 154)
        Me.CheckBoxVerifyOfficialTags.Name = "CheckBoxVerifyOfficialTags"
        Me.CheckBoxVerifyOfficialTags.Size = New System.Drawing.Size(159, 17)
        Me.CheckBoxVerifyOfficialTags.TabIndex = 153
        Me.CheckBoxVerifyOfficialTags.Text = "Verify Official Tags on Entry:"
        Me.CheckBoxVerifyOfficialTags.UseVisualStyleBackColor = True
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(28, 128)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(493, 13)
        Me.Label66.TabIndex = 152
        Me.Label66.Text = "                                                                                " & _
            "                                                                                " & _
            "  "
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Blue
        Me.Label58.Location = New System.Drawing.Point(223, 24)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(43, 13)
        Me.Label58.TabIndex = 129
        Me.Label58.Text = "DLWG:"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Blue
        Me.Label57.Location = New System.Drawing.Point(157, 24)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(42, 13)
        Me.Label57.TabIndex = 128
        Me.Label57.Text = "Values:"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Blue
        Me.Label56.Location = New System.Drawing.Point(88, 24)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(49, 13)
        Me.Label56.TabIndex = 127
        Me.Label56.Text = "Weights:"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label65.Location = New System.Drawing.Point(359, 102)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(57, 13)
        Me.Label65.TabIndex = 150
        Me.Label65.Text = "Bull Value:"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(359, 76)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(61, 13)
        Me.Label63.TabIndex = 143
        Me.Label63.Text = "Cow Value:"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(359, 50)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(89, 13)
        Me.Label61.TabIndex = 136
        Me.Label61.Text = "Pence /kg LWG:"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label64.Location = New System.Drawing.Point(24, 102)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(32, 13)
        Me.Label64.TabIndex = 145
        Me.Label64.Text = "Bulls:"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(24, 76)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(49, 13)
        Me.Label62.TabIndex = 138
        Me.Label62.Text = "Females:"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(24, 50)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(38, 13)
        Me.Label60.TabIndex = 131
        Me.Label60.Text = "Males:"
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Controls.Add(Me.TextBoxDairyCowsClaimed)
        Me.TabPage8.Controls.Add(Me.TextBoxSheepClaimed)
        Me.TabPage8.Controls.Add(Me.TextBoxLUsForHeifersOver2)
        Me.TabPage8.Controls.Add(Me.TextBoxLUsForMalesOver2)
        Me.TabPage8.Controls.Add(Me.TextBoxLUsForCows)
        Me.TabPage8.Controls.Add(Me.TextBoxForageArea)
        Me.TabPage8.Controls.Add(Me.TextBoxLUsForDairyCows)
        Me.TabPage8.Controls.Add(Me.TextBoxLUsForSheep)
        Me.TabPage8.Controls.Add(Me.TextBoxLUsForHeifersUnder2)
        Me.TabPage8.Controls.Add(Me.TextBoxLUsForMalesUnder2)
        Me.TabPage8.Controls.Add(Me.TextBoxDensityLimit)
        Me.TabPage8.Controls.Add(Me.Label68)
        Me.TabPage8.Controls.Add(Me.Label79)
        Me.TabPage8.Controls.Add(Me.Label78)
        Me.TabPage8.Controls.Add(Me.Label74)
        Me.TabPage8.Controls.Add(Me.Label72)
        Me.TabPage8.Controls.Add(Me.Label70)
        Me.TabPage8.Controls.Add(Me.Label77)
        Me.TabPage8.Controls.Add(Me.Label76)
        Me.TabPage8.Controls.Add(Me.Label75)
        Me.TabPage8.Controls.Add(Me.Label73)
        Me.TabPage8.Controls.Add(Me.Label71)
        Me.TabPage8.Controls.Add(Me.Label69)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(548, 366)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Other"
        '
        'TextBoxDairyCowsClaimed
        '
        Me.TextBoxDairyCowsClaimed.Location = New System.Drawing.Point(455, 151)
        Me.TextBoxDairyCowsClaimed.Name = "TextBoxDairyCowsClaimed"
        Me.TextBoxDairyCowsClaimed.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxDairyCowsClaimed.TabIndex = 187
        Me.TextBoxDairyCowsClaimed.Tag = "###0"
        Me.TextBoxDairyCowsClaimed.Text = "0"
        '
        'TextBoxSheepClaimed
        '
        Me.TextBoxSheepClaimed.Location = New System.Drawing.Point(455, 125)
        Me.TextBoxSheepClaimed.Name = "TextBoxSheepClaimed"
        Me.TextBoxSheepClaimed.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxSheepClaimed.TabIndex = 183
        Me.TextBoxSheepClaimed.Tag = "###0"
        Me.TextBoxSheepClaimed.Text = "0"
        '
        'TextBoxLUsForHeifersOver2
        '
        Me.TextBoxLUsForHeifersOver2.Location = New System.Drawing.Point(455, 99)
        Me.TextBoxLUsForHeifersOver2.Name = "TextBoxLUsForHeifersOver2"
        Me.TextBoxLUsForHeifersOver2.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxLUsForHeifersOver2.TabIndex = 179
        Me.TextBoxLUsForHeifersOver2.Tag = "###0.0"
        Me.TextBoxLUsForHeifersOver2.Text = "0.0"
        '
        'TextBoxLUsForMalesOver2
        '
        Me.TextBoxLUsForMalesOver2.Location = New System.Drawing.Point(455, 73)
        Me.TextBoxLUsForMalesOver2.Name = "TextBoxLUsForMalesOver2"
        Me.TextBoxLUsForMalesOver2.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxLUsForMalesOver2.TabIndex = 175
        Me.TextBoxLUsForMalesOver2.Tag = "###0.0"
        Me.TextBoxLUsForMalesOver2.Text = "0.0"
        '
        'TextBoxLUsForCows
        '
        Me.TextBoxLUsForCows.Location = New System.Drawing.Point(455, 47)
        Me.TextBoxLUsForCows.Name = "TextBoxLUsForCows"
        Me.TextBoxLUsForCows.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxLUsForCows.TabIndex = 171
        Me.TextBoxLUsForCows.Tag = "###0.0"
        Me.TextBoxLUsForCows.Text = "0.0"
        '
        'TextBoxForageArea
        '
        Me.TextBoxForageArea.Location = New System.Drawing.Point(182, 177)
        Me.TextBoxForageArea.Name = "TextBoxForageArea"
        Me.TextBoxForageArea.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxForageArea.TabIndex = 189
        Me.TextBoxForageArea.Tag = "###0.0"
        Me.TextBoxForageArea.Text = "0.0"
        '
        'TextBoxLUsForDairyCows
        '
        Me.TextBoxLUsForDairyCows.Location = New System.Drawing.Point(182, 151)
        Me.TextBoxLUsForDairyCows.Name = "TextBoxLUsForDairyCows"
        Me.TextBoxLUsForDairyCows.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxLUsForDairyCows.TabIndex = 185
        Me.TextBoxLUsForDairyCows.Tag = "###0.0"
        Me.TextBoxLUsForDairyCows.Text = "0.0"
        '
        'TextBoxLUsForSheep
        '
        Me.TextBoxLUsForSheep.Location = New System.Drawing.Point(182, 125)
        Me.TextBoxLUsForSheep.Name = "TextBoxLUsForSheep"
        Me.TextBoxLUsForSheep.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxLUsForSheep.TabIndex = 181
        Me.TextBoxLUsForSheep.Tag = "###0.0"
        Me.TextBoxLUsForSheep.Text = "0.0"
        '
        'TextBoxLUsForHeifersUnder2
        '
        Me.TextBoxLUsForHeifersUnder2.Location = New System.Drawing.Point(182, 99)
        Me.TextBoxLUsForHeifersUnder2.Name = "TextBoxLUsForHeifersUnder2"
        Me.TextBoxLUsForHeifersUnder2.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxLUsForHeifersUnder2.TabIndex = 177
        Me.TextBoxLUsForHeifersUnder2.Tag = "###0.0"
        Me.TextBoxLUsForHeifersUnder2.Text = "0.0"
        '
        'TextBoxLUsForMalesUnder2
        '
        Me.TextBoxLUsForMalesUnder2.Location = New System.Drawing.Point(182, 73)
        Me.TextBoxLUsForMalesUnder2.Name = "TextBoxLUsForMalesUnder2"
        Me.TextBoxLUsForMalesUnder2.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxLUsForMalesUnder2.TabIndex = 173
        Me.TextBoxLUsForMalesUnder2.Tag = "###0.0"
        Me.TextBoxLUsForMalesUnder2.Text = "0.0"
        '
        'TextBoxDensityLimit
        '
        Me.TextBoxDensityLimit.Location = New System.Drawing.Point(182, 47)
        Me.TextBoxDensityLimit.Name = "TextBoxDensityLimit"
        Me.TextBoxDensityLimit.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxDensityLimit.TabIndex = 169
        Me.TextBoxDensityLimit.Tag = "###0.0"
        Me.TextBoxDensityLimit.Text = "0.0"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Blue
        Me.Label68.Location = New System.Drawing.Point(24, 24)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(83, 13)
        Me.Label68.TabIndex = 167
        Me.Label68.Text = "Livestock Units:"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label79.Location = New System.Drawing.Point(24, 180)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(68, 13)
        Me.Label79.TabIndex = 188
        Me.Label79.Text = "Forage Area:"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label78.Location = New System.Drawing.Point(295, 154)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(103, 13)
        Me.Label78.TabIndex = 186
        Me.Label78.Text = "Dairy Cows Claimed:"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label74.Location = New System.Drawing.Point(295, 102)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(143, 13)
        Me.Label74.TabIndex = 178
        Me.Label74.Text = "LU's for Heifers over 2 years:"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label72.Location = New System.Drawing.Point(295, 76)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(138, 13)
        Me.Label72.TabIndex = 174
        Me.Label72.Text = "LU's for Males over 2 years:"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label70.Location = New System.Drawing.Point(295, 50)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(75, 13)
        Me.Label70.TabIndex = 170
        Me.Label70.Text = "LU's for Cows:"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(24, 154)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(102, 13)
        Me.Label77.TabIndex = 184
        Me.Label77.Text = "LU's for Dairy Cows:"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label76.Location = New System.Drawing.Point(295, 128)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(81, 13)
        Me.Label76.TabIndex = 182
        Me.Label76.Text = "Sheep Claimed:"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label75.Location = New System.Drawing.Point(24, 128)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(80, 13)
        Me.Label75.TabIndex = 180
        Me.Label75.Text = "LU's for Sheep:"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label73.Location = New System.Drawing.Point(24, 102)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(121, 13)
        Me.Label73.TabIndex = 176
        Me.Label73.Text = "LU's for Heifers under 2:"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label71.Location = New System.Drawing.Point(24, 76)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(116, 13)
        Me.Label71.TabIndex = 172
        Me.Label71.Text = "LU's for Males under 2:"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label69.Location = New System.Drawing.Point(24, 50)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(69, 13)
        Me.Label69.TabIndex = 168
        Me.Label69.Text = "Density Limit:"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmParameters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 445)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmParameters"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Business Parameters"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
