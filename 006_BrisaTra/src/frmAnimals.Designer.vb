Partial Class frmAnimals
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnimals))
        Me.ButtonExit = New System.Windows.Forms.Button()
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.ButtonFind = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonNew = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ButtonPrevious = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ButtonAddAlert = New System.Windows.Forms.Button()
        Me.ComboBoxAlert = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxElectronicTag = New System.Windows.Forms.TextBox()
        Me.DateTimePickerDriedOff = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxStatus = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxComment = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxOfficialTag = New System.Windows.Forms.TextBox()
        Me.ButtonAddColour = New System.Windows.Forms.Button()
        Me.ComboBoxColour = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonAddBreed = New System.Windows.Forms.Button()
        Me.ComboBoxBreed = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxSex = New System.Windows.Forms.ComboBox()
        Me.ComboBoxAnimalNumber = New System.Windows.Forms.ComboBox()
        Me.DateTimePickerDateOfBirth = New System.Windows.Forms.DateTimePicker()
        Me.ComboBoxEarNumber = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ClassDataGridView1 = New classDataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReTaggingsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataSetAnimals = New BrisaTra.DataSetAnimals()
        Me.TextBoxSurrogateDamTag = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxSurrogateDam = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxGeneticDamTag = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxGeneticDam = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBoxGeneticSireTag = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxGeneticSire = New System.Windows.Forms.TextBox()
        Me.TextBoxTagsEarNumber = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ClassDataGridView2 = New classDataGridView()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PremiumsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.CheckBoxShowSCPS = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButtonElectronically = New System.Windows.Forms.RadioButton()
        Me.RadioButtonManually = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBoxPremiumStatus = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButtonCTSStylePassport = New System.Windows.Forms.RadioButton()
        Me.RadioButtonNewStylePassport = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOldStylePassport = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.DateTimePickerDateRegistered = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBoxSecondPremiumValue = New System.Windows.Forms.TextBox()
        Me.TextBoxFirstPremiumValue = New System.Windows.Forms.TextBox()
        Me.TextBoxBESBirthRefNo = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.DateTimePickerBESBirthDate = New System.Windows.Forms.DateTimePicker()
        Me.ComboBoxBESBirthStatus = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.DateTimePickerDateCastrated = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerFirstPremium = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerSecondPremium = New System.Windows.Forms.DateTimePicker()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBoxPremiumEarNumber = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ComboBoxTestType = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ComboBoxHorn = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBoxHerdBookNo = New System.Windows.Forms.TextBox()
        Me.ComboBoxSocietyStatus = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DateTimePickerDateNotified = New System.Windows.Forms.DateTimePicker()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBoxSocietyEarNumber = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TextBoxLactose = New System.Windows.Forms.TextBox()
        Me.TextBoxButterfat = New System.Windows.Forms.TextBox()
        Me.TextBoxTotalYield = New System.Windows.Forms.TextBox()
        Me.TextBoxPreviousRecording = New System.Windows.Forms.TextBox()
        Me.TextBoxCellCount = New System.Windows.Forms.TextBox()
        Me.TextBoxProtein = New System.Windows.Forms.TextBox()
        Me.TextBox305DayYield = New System.Windows.Forms.TextBox()
        Me.TextBoxPeakYield = New System.Windows.Forms.TextBox()
        Me.TextBoxCurrentRecording = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TextBoxRecordingEarNumber = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.ComboBoxStock = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TextBoxHealthEarNumber = New System.Windows.Forms.TextBox()
        Me.ClassDataGridView3 = New classDataGridView()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HealthBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TextBoxPurchasePrice = New System.Windows.Forms.TextBox()
        Me.ClassDataGridView4 = New classDataGridView()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn42 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClassDataGridView5 = New classDataGridView()
        Me.DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn62 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn65 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn68 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn69 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn70 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn71 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn72 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MovementsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TextBoxMovementsEarNumber = New System.Windows.Forms.TextBox()
        Me.CheckBoxShowMovements = New System.Windows.Forms.CheckBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TextBoxPurchaseInvoiceNumber = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.ClassDataGridView6 = New classDataGridView()
        Me.DataGridViewTextBoxColumn81 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn82 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn83 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn84 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn85 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn86 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn87 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn88 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn89 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn90 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn91 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn92 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn93 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn94 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn95 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn96 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ServicesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TextBoxServicesEarNumber = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TextBoxStillborns = New System.Windows.Forms.TextBox()
        Me.TextBoxFemaleTwins = New System.Windows.Forms.TextBox()
        Me.TextBoxFemales = New System.Windows.Forms.TextBox()
        Me.TextBoxWastes = New System.Windows.Forms.TextBox()
        Me.TextBoxPositives = New System.Windows.Forms.TextBox()
        Me.TextBoxStockPrice = New System.Windows.Forms.TextBox()
        Me.TextBoxMixedTwins = New System.Windows.Forms.TextBox()
        Me.TextBoxMaleTwins = New System.Windows.Forms.TextBox()
        Me.TextBoxMales = New System.Windows.Forms.TextBox()
        Me.TextBoxNegatives = New System.Windows.Forms.TextBox()
        Me.TextBoxServices = New System.Windows.Forms.TextBox()
        Me.TextBoxCurrentStock = New System.Windows.Forms.TextBox()
        Me.TextBoxGestation = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.CheckBoxOmitBull = New System.Windows.Forms.CheckBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.ClassDataGridView7 = New classDataGridView()
        Me.DataGridViewTextBoxColumn101 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn102 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn103 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn104 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn105 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn106 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn107 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn108 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn109 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn110 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PDsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label68 = New System.Windows.Forms.Label()
        Me.TextBoxPDsEarNumber = New System.Windows.Forms.TextBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TextBoxConditionScore = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.TextBoxCalvingsEarNumber = New System.Windows.Forms.TextBox()
        Me.CheckBoxShowCalves = New System.Windows.Forms.CheckBox()
        Me.ClassDataGridView8 = New classDataGridView()
        Me.DataGridViewTextBoxColumn111 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn112 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn113 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn114 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn115 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn116 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn117 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn118 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn119 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn120 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn121 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn122 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn123 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn124 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn125 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn126 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn127 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn128 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn129 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn130 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn131 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn132 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn133 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn134 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn135 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn136 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn137 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn138 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn139 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn140 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn141 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn142 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn143 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn144 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn145 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn146 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn147 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn148 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn149 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn150 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn151 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn152 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn153 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn154 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn155 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn156 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn157 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn158 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn159 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn160 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn161 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn162 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn163 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn164 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn165 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn166 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn167 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn168 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn169 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CalvingsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.ClassDataGridView9 = New classDataGridView()
        Me.DataGridViewTextBoxColumn171 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn172 = New DataGridViewCalendarColumn()
        Me.DataGridViewTextBoxColumn173 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextboxColumn174 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextboxColumn175 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn176 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextboxColumn177 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn178 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WeighingsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label72 = New System.Windows.Forms.Label()
        Me.TextBoxWeighingsEarNumber = New System.Windows.Forms.TextBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.TextBoxKillNumber = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBoxCondemnedWeight = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.TextBoxSalePrice = New System.Windows.Forms.TextBox()
        Me.TextBoxDeadWeight = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.TextBoxBESDisposalRefNo = New System.Windows.Forms.TextBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.DateTimePickerBESDisposalDate = New System.Windows.Forms.DateTimePicker()
        Me.ComboBoxBESDisposalStatus = New System.Windows.Forms.ComboBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.CheckBoxUndoSale = New System.Windows.Forms.CheckBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.TextBoxSalesEarNumber = New System.Windows.Forms.TextBox()
        Me.ButtonAddCullCode = New System.Windows.Forms.Button()
        Me.TextBoxSalesInvoiceNumber = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.TextBoxGrade = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.RadioButtonSold = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCulled = New System.Windows.Forms.RadioButton()
        Me.ComboBoxCullCode = New System.Windows.Forms.ComboBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TextBoxSlaughterPremiumValue = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.DateTimePickerSlaughterPremiumDate = New System.Windows.Forms.DateTimePicker()
        Me.TextBoxReplacedBy = New System.Windows.Forms.TextBox()
        Me.CheckBoxSlaughterPremium = New System.Windows.Forms.CheckBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.DateTimePickerDateReplaced = New System.Windows.Forms.DateTimePicker()
        Me.ReTaggingsTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.ReTaggingsTableAdapter()
        Me.PremiumsTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.PremiumsTableAdapter()
        Me.HealthTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.HealthTableAdapter()
        Me.GroupsTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.GroupsTableAdapter()
        Me.MovementsTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.MovementsTableAdapter()
        Me.ServicesTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.ServicesTableAdapter()
        Me.CalvingsTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.CalvingsTableAdapter()
        Me.WeighingsTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.WeighingsTableAdapter()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PDsTableAdapter = New BrisaTra.DataSetAnimalsTableAdapters.PDsTableAdapter()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.ClassDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReTaggingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSetAnimals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.ClassDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PremiumsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.ClassDataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HealthBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.ClassDataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClassDataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MovementsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.ClassDataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServicesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.ClassDataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PDsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.ClassDataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalvingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage11.SuspendLayout()
        CType(Me.ClassDataGridView9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WeighingsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonExit
        '
        Me.ButtonExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonExit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonExit.Location = New System.Drawing.Point(471, 463)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.Size = New System.Drawing.Size(56, 28)
        Me.ButtonExit.TabIndex = 213
        Me.ButtonExit.Text = "E&xit"
        Me.ButtonExit.UseVisualStyleBackColor = False
        '
        'ButtonNext
        '
        Me.ButtonNext.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonNext.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonNext.Location = New System.Drawing.Point(347, 463)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(56, 28)
        Me.ButtonNext.TabIndex = 211
        Me.ButtonNext.Text = "N&ext"
        Me.ButtonNext.UseVisualStyleBackColor = False
        '
        'ButtonFind
        '
        Me.ButtonFind.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonFind.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonFind.Location = New System.Drawing.Point(227, 463)
        Me.ButtonFind.Name = "ButtonFind"
        Me.ButtonFind.Size = New System.Drawing.Size(56, 28)
        Me.ButtonFind.TabIndex = 209
        Me.ButtonFind.Text = "&Find"
        Me.ButtonFind.UseVisualStyleBackColor = False
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonDelete.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonDelete.Location = New System.Drawing.Point(167, 463)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(56, 28)
        Me.ButtonDelete.TabIndex = 208
        Me.ButtonDelete.Text = "&Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = False
        '
        'ButtonNew
        '
        Me.ButtonNew.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonNew.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonNew.Location = New System.Drawing.Point(107, 463)
        Me.ButtonNew.Name = "ButtonNew"
        Me.ButtonNew.Size = New System.Drawing.Size(56, 28)
        Me.ButtonNew.TabIndex = 207
        Me.ButtonNew.Text = "&New"
        Me.ButtonNew.UseVisualStyleBackColor = False
        '
        'ButtonSave
        '
        Me.ButtonSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSave.Location = New System.Drawing.Point(48, 463)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(56, 28)
        Me.ButtonSave.TabIndex = 206
        Me.ButtonSave.Text = "&Save"
        Me.ButtonSave.UseVisualStyleBackColor = False
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonHelp.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonHelp.Location = New System.Drawing.Point(532, 463)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(56, 28)
        Me.ButtonHelp.TabIndex = 214
        Me.ButtonHelp.Text = "&Help"
        Me.ButtonHelp.UseVisualStyleBackColor = False
        '
        'ButtonPrevious
        '
        Me.ButtonPrevious.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPrevious.Location = New System.Drawing.Point(407, 463)
        Me.ButtonPrevious.Name = "ButtonPrevious"
        Me.ButtonPrevious.Size = New System.Drawing.Size(60, 28)
        Me.ButtonPrevious.TabIndex = 212
        Me.ButtonPrevious.Text = "Pre&vious"
        Me.ButtonPrevious.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(607, 444)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.ButtonAddAlert)
        Me.TabPage1.Controls.Add(Me.ComboBoxAlert)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.TextBoxElectronicTag)
        Me.TabPage1.Controls.Add(Me.DateTimePickerDriedOff)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.ComboBoxStatus)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.TextBoxComment)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.TextBoxName)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.TextBoxOfficialTag)
        Me.TabPage1.Controls.Add(Me.ButtonAddColour)
        Me.TabPage1.Controls.Add(Me.ComboBoxColour)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.ButtonAddBreed)
        Me.TabPage1.Controls.Add(Me.ComboBoxBreed)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.ComboBoxSex)
        Me.TabPage1.Controls.Add(Me.ComboBoxAnimalNumber)
        Me.TabPage1.Controls.Add(Me.DateTimePickerDateOfBirth)
        Me.TabPage1.Controls.Add(Me.ComboBoxEarNumber)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(599, 418)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Animal"
        '
        'ButtonAddAlert
        '
        Me.ButtonAddAlert.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddAlert.Location = New System.Drawing.Point(312, 255)
        Me.ButtonAddAlert.Name = "ButtonAddAlert"
        Me.ButtonAddAlert.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddAlert.TabIndex = 24
        Me.ButtonAddAlert.Text = "Add:"
        Me.ButtonAddAlert.UseVisualStyleBackColor = False
        '
        'ComboBoxAlert
        '
        Me.ComboBoxAlert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAlert.FormattingEnabled = True
        Me.ComboBoxAlert.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxAlert.Location = New System.Drawing.Point(127, 255)
        Me.ComboBoxAlert.Name = "ComboBoxAlert"
        Me.ComboBoxAlert.Size = New System.Drawing.Size(182, 21)
        Me.ComboBoxAlert.Sorted = True
        Me.ComboBoxAlert.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(24, 258)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Alert (if applicable):"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(24, 310)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Dried Off:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(24, 180)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Electronic Tag:"
        '
        'TextBoxElectronicTag
        '
        Me.TextBoxElectronicTag.Location = New System.Drawing.Point(127, 177)
        Me.TextBoxElectronicTag.Name = "TextBoxElectronicTag"
        Me.TextBoxElectronicTag.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxElectronicTag.TabIndex = 17
        '
        'DateTimePickerDriedOff
        '
        Me.DateTimePickerDriedOff.CustomFormat = ""
        Me.DateTimePickerDriedOff.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerDriedOff.Location = New System.Drawing.Point(127, 307)
        Me.DateTimePickerDriedOff.Name = "DateTimePickerDriedOff"
        Me.DateTimePickerDriedOff.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerDriedOff.TabIndex = 28
        Me.DateTimePickerDriedOff.Value = New Date(2007, 12, 19, 0, 0, 0, 0)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(24, 284)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Status:"
        '
        'ComboBoxStatus
        '
        Me.ComboBoxStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxStatus.FormattingEnabled = True
        Me.ComboBoxStatus.Location = New System.Drawing.Point(127, 281)
        Me.ComboBoxStatus.Name = "ComboBoxStatus"
        Me.ComboBoxStatus.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxStatus.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(24, 232)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Comment:"
        '
        'TextBoxComment
        '
        Me.TextBoxComment.Location = New System.Drawing.Point(127, 229)
        Me.TextBoxComment.Name = "TextBoxComment"
        Me.TextBoxComment.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxComment.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(24, 206)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Name:"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(127, 203)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxName.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(24, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Official Tag:"
        '
        'TextBoxOfficialTag
        '
        Me.TextBoxOfficialTag.Location = New System.Drawing.Point(127, 151)
        Me.TextBoxOfficialTag.Name = "TextBoxOfficialTag"
        Me.TextBoxOfficialTag.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxOfficialTag.TabIndex = 15
        '
        'ButtonAddColour
        '
        Me.ButtonAddColour.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddColour.Location = New System.Drawing.Point(282, 125)
        Me.ButtonAddColour.Name = "ButtonAddColour"
        Me.ButtonAddColour.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddColour.TabIndex = 13
        Me.ButtonAddColour.Text = "Add:"
        Me.ButtonAddColour.UseVisualStyleBackColor = False
        '
        'ComboBoxColour
        '
        Me.ComboBoxColour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColour.FormattingEnabled = True
        Me.ComboBoxColour.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxColour.Location = New System.Drawing.Point(127, 125)
        Me.ComboBoxColour.Name = "ComboBoxColour"
        Me.ComboBoxColour.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxColour.Sorted = True
        Me.ComboBoxColour.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(24, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Colour:"
        '
        'ButtonAddBreed
        '
        Me.ButtonAddBreed.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddBreed.Location = New System.Drawing.Point(282, 99)
        Me.ButtonAddBreed.Name = "ButtonAddBreed"
        Me.ButtonAddBreed.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddBreed.TabIndex = 10
        Me.ButtonAddBreed.Text = "Add:"
        Me.ButtonAddBreed.UseVisualStyleBackColor = False
        '
        'ComboBoxBreed
        '
        Me.ComboBoxBreed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBreed.FormattingEnabled = True
        Me.ComboBoxBreed.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxBreed.Location = New System.Drawing.Point(127, 99)
        Me.ComboBoxBreed.Name = "ComboBoxBreed"
        Me.ComboBoxBreed.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxBreed.Sorted = True
        Me.ComboBoxBreed.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(24, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Breed:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(24, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Sex:"
        '
        'ComboBoxSex
        '
        Me.ComboBoxSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSex.FormattingEnabled = True
        Me.ComboBoxSex.Location = New System.Drawing.Point(127, 73)
        Me.ComboBoxSex.Name = "ComboBoxSex"
        Me.ComboBoxSex.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxSex.TabIndex = 7
        '
        'ComboBoxAnimalNumber
        '
        Me.ComboBoxAnimalNumber.FormattingEnabled = True
        Me.ComboBoxAnimalNumber.Location = New System.Drawing.Point(285, 21)
        Me.ComboBoxAnimalNumber.Name = "ComboBoxAnimalNumber"
        Me.ComboBoxAnimalNumber.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxAnimalNumber.TabIndex = 3
        Me.ComboBoxAnimalNumber.Visible = False
        '
        'DateTimePickerDateOfBirth
        '
        Me.DateTimePickerDateOfBirth.CustomFormat = ""
        Me.DateTimePickerDateOfBirth.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerDateOfBirth.Location = New System.Drawing.Point(127, 47)
        Me.DateTimePickerDateOfBirth.Name = "DateTimePickerDateOfBirth"
        Me.DateTimePickerDateOfBirth.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerDateOfBirth.TabIndex = 5
        Me.DateTimePickerDateOfBirth.Value = New Date(2007, 12, 19, 0, 0, 0, 0)
        '
        'ComboBoxEarNumber
        '
        Me.ComboBoxEarNumber.FormattingEnabled = True
        Me.ComboBoxEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.ComboBoxEarNumber.Name = "ComboBoxEarNumber"
        Me.ComboBoxEarNumber.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxEarNumber.Sorted = True
        Me.ComboBoxEarNumber.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(24, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Date of Birth:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Ear Number:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.ClassDataGridView1)
        Me.TabPage2.Controls.Add(Me.TextBoxSurrogateDamTag)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.TextBoxSurrogateDam)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.TextBoxGeneticDamTag)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.TextBoxGeneticDam)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.TextBoxGeneticSireTag)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.TextBoxGeneticSire)
        Me.TabPage2.Controls.Add(Me.TextBoxTagsEarNumber)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(599, 418)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Tags"
        '
        'ClassDataGridView1
        '
        Me.ClassDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView1.AutoGenerateColumns = False
        Me.ClassDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8})
        Me.ClassDataGridView1.DataSource = Me.ReTaggingsBindingSource
        Me.ClassDataGridView1.Location = New System.Drawing.Point(27, 154)
        Me.ClassDataGridView1.Name = "ClassDataGridView1"
        Me.ClassDataGridView1.RowHeadersWidth = 31
        Me.ClassDataGridView1.Size = New System.Drawing.Size(549, 245)
        Me.ClassDataGridView1.TabIndex = 42
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn2.Width = 90
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Tags Lost"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Tags Lost Code"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Desc"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Tags Lost"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Date Replaced"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Date Replaced"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn6.Width = 90
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "Previous Tag"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Previous Tag"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 150
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "Comment"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 250
        '
        'ReTaggingsBindingSource
        '
        Me.ReTaggingsBindingSource.DataMember = "ReTaggings"
        Me.ReTaggingsBindingSource.DataSource = Me.DataSetAnimals
        '
        'DataSetAnimals
        '
        Me.DataSetAnimals.DataSetName = "DataSetAnimals"
        Me.DataSetAnimals.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TextBoxSurrogateDamTag
        '
        Me.TextBoxSurrogateDamTag.Location = New System.Drawing.Point(269, 125)
        Me.TextBoxSurrogateDamTag.Name = "TextBoxSurrogateDamTag"
        Me.TextBoxSurrogateDamTag.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxSurrogateDamTag.TabIndex = 41
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(24, 128)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 13)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "Surrogate Dam:"
        '
        'TextBoxSurrogateDam
        '
        Me.TextBoxSurrogateDam.Location = New System.Drawing.Point(127, 125)
        Me.TextBoxSurrogateDam.Name = "TextBoxSurrogateDam"
        Me.TextBoxSurrogateDam.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxSurrogateDam.TabIndex = 40
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(24, 102)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "Genetic Dam:"
        '
        'TextBoxGeneticDamTag
        '
        Me.TextBoxGeneticDamTag.Location = New System.Drawing.Point(269, 99)
        Me.TextBoxGeneticDamTag.Name = "TextBoxGeneticDamTag"
        Me.TextBoxGeneticDamTag.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxGeneticDamTag.TabIndex = 38
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(24, 76)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(68, 13)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Genetic Sire:"
        '
        'TextBoxGeneticDam
        '
        Me.TextBoxGeneticDam.Location = New System.Drawing.Point(127, 99)
        Me.TextBoxGeneticDam.Name = "TextBoxGeneticDam"
        Me.TextBoxGeneticDam.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxGeneticDam.TabIndex = 37
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(341, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "Official Tags:"
        '
        'TextBoxGeneticSireTag
        '
        Me.TextBoxGeneticSireTag.Location = New System.Drawing.Point(269, 73)
        Me.TextBoxGeneticSireTag.Name = "TextBoxGeneticSireTag"
        Me.TextBoxGeneticSireTag.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxGeneticSireTag.TabIndex = 35
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(150, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 13)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Ear Numbers:"
        '
        'TextBoxGeneticSire
        '
        Me.TextBoxGeneticSire.Location = New System.Drawing.Point(127, 73)
        Me.TextBoxGeneticSire.Name = "TextBoxGeneticSire"
        Me.TextBoxGeneticSire.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxGeneticSire.TabIndex = 34
        '
        'TextBoxTagsEarNumber
        '
        Me.TextBoxTagsEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxTagsEarNumber.Enabled = False
        Me.TextBoxTagsEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxTagsEarNumber.Name = "TextBoxTagsEarNumber"
        Me.TextBoxTagsEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxTagsEarNumber.TabIndex = 30
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(24, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Ear Number:"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.ClassDataGridView2)
        Me.TabPage3.Controls.Add(Me.CheckBoxShowSCPS)
        Me.TabPage3.Controls.Add(Me.Panel2)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.ComboBoxPremiumStatus)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.DateTimePickerDateRegistered)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.TextBoxPremiumEarNumber)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(599, 418)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Premium"
        '
        'ClassDataGridView2
        '
        Me.ClassDataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView2.AutoGenerateColumns = False
        Me.ClassDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17})
        Me.ClassDataGridView2.DataSource = Me.PremiumsBindingSource
        Me.ClassDataGridView2.Location = New System.Drawing.Point(427, 154)
        Me.ClassDataGridView2.Name = "ClassDataGridView2"
        Me.ClassDataGridView2.RowHeadersWidth = 31
        Me.ClassDataGridView2.Size = New System.Drawing.Size(546, 245)
        Me.ClassDataGridView2.TabIndex = 76
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn11.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Visible = False
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn12.Width = 90
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn13.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Visible = False
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "Year"
        Me.DataGridViewTextBoxColumn14.HeaderText = "Year"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 70
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "Claimed"
        Me.DataGridViewTextBoxColumn15.HeaderText = "Claimed"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "Desc"
        Me.DataGridViewTextBoxColumn16.HeaderText = "Premium"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 120
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "Comment"
        DataGridViewCellStyle1.NullValue = " "
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn17.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn17.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 250
        '
        'PremiumsBindingSource
        '
        Me.PremiumsBindingSource.DataMember = "Premiums"
        Me.PremiumsBindingSource.DataSource = Me.DataSetAnimals
        '
        'CheckBoxShowSCPS
        '
        Me.CheckBoxShowSCPS.AutoSize = True
        Me.CheckBoxShowSCPS.Location = New System.Drawing.Point(423, 126)
        Me.CheckBoxShowSCPS.Name = "CheckBoxShowSCPS"
        Me.CheckBoxShowSCPS.Size = New System.Drawing.Size(87, 17)
        Me.CheckBoxShowSCPS.TabIndex = 58
        Me.CheckBoxShowSCPS.Text = "Show SCPS:"
        Me.CheckBoxShowSCPS.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButtonElectronically)
        Me.Panel2.Controls.Add(Me.RadioButtonManually)
        Me.Panel2.Location = New System.Drawing.Point(113, 122)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(298, 23)
        Me.Panel2.TabIndex = 55
        '
        'RadioButtonElectronically
        '
        Me.RadioButtonElectronically.AutoSize = True
        Me.RadioButtonElectronically.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButtonElectronically.Location = New System.Drawing.Point(93, 4)
        Me.RadioButtonElectronically.Name = "RadioButtonElectronically"
        Me.RadioButtonElectronically.Size = New System.Drawing.Size(90, 17)
        Me.RadioButtonElectronically.TabIndex = 57
        Me.RadioButtonElectronically.TabStop = True
        Me.RadioButtonElectronically.Text = "Electronically:"
        Me.RadioButtonElectronically.UseVisualStyleBackColor = True
        '
        'RadioButtonManually
        '
        Me.RadioButtonManually.AutoSize = True
        Me.RadioButtonManually.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButtonManually.Location = New System.Drawing.Point(15, 4)
        Me.RadioButtonManually.Name = "RadioButtonManually"
        Me.RadioButtonManually.Size = New System.Drawing.Size(70, 17)
        Me.RadioButtonManually.TabIndex = 56
        Me.RadioButtonManually.TabStop = True
        Me.RadioButtonManually.Text = "Manually:"
        Me.RadioButtonManually.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(24, 128)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(74, 13)
        Me.Label23.TabIndex = 54
        Me.Label23.Text = "Method Used:"
        '
        'ComboBoxPremiumStatus
        '
        Me.ComboBoxPremiumStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPremiumStatus.FormattingEnabled = True
        Me.ComboBoxPremiumStatus.Items.AddRange(New Object() {"UnRegistered", "Registered", "1st / Calf Premium Claimed", "2nd Premium Claimed"})
        Me.ComboBoxPremiumStatus.Location = New System.Drawing.Point(127, 47)
        Me.ComboBoxPremiumStatus.Name = "ComboBoxPremiumStatus"
        Me.ComboBoxPremiumStatus.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxPremiumStatus.TabIndex = 46
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButtonCTSStylePassport)
        Me.Panel1.Controls.Add(Me.RadioButtonNewStylePassport)
        Me.Panel1.Controls.Add(Me.RadioButtonOldStylePassport)
        Me.Panel1.Location = New System.Drawing.Point(113, 95)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(298, 23)
        Me.Panel1.TabIndex = 50
        '
        'RadioButtonCTSStylePassport
        '
        Me.RadioButtonCTSStylePassport.AutoSize = True
        Me.RadioButtonCTSStylePassport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButtonCTSStylePassport.Location = New System.Drawing.Point(188, 4)
        Me.RadioButtonCTSStylePassport.Name = "RadioButtonCTSStylePassport"
        Me.RadioButtonCTSStylePassport.Size = New System.Drawing.Size(75, 17)
        Me.RadioButtonCTSStylePassport.TabIndex = 53
        Me.RadioButtonCTSStylePassport.TabStop = True
        Me.RadioButtonCTSStylePassport.Text = "CTS Style:"
        Me.RadioButtonCTSStylePassport.UseVisualStyleBackColor = True
        '
        'RadioButtonNewStylePassport
        '
        Me.RadioButtonNewStylePassport.AutoSize = True
        Me.RadioButtonNewStylePassport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButtonNewStylePassport.Location = New System.Drawing.Point(93, 4)
        Me.RadioButtonNewStylePassport.Name = "RadioButtonNewStylePassport"
        Me.RadioButtonNewStylePassport.Size = New System.Drawing.Size(76, 17)
        Me.RadioButtonNewStylePassport.TabIndex = 52
        Me.RadioButtonNewStylePassport.TabStop = True
        Me.RadioButtonNewStylePassport.Text = "New Style:"
        Me.RadioButtonNewStylePassport.UseVisualStyleBackColor = True
        '
        'RadioButtonOldStylePassport
        '
        Me.RadioButtonOldStylePassport.AutoSize = True
        Me.RadioButtonOldStylePassport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButtonOldStylePassport.Location = New System.Drawing.Point(15, 4)
        Me.RadioButtonOldStylePassport.Name = "RadioButtonOldStylePassport"
        Me.RadioButtonOldStylePassport.Size = New System.Drawing.Size(70, 17)
        Me.RadioButtonOldStylePassport.TabIndex = 51
        Me.RadioButtonOldStylePassport.TabStop = True
        Me.RadioButtonOldStylePassport.Text = "Old Style:"
        Me.RadioButtonOldStylePassport.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(24, 76)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 13)
        Me.Label21.TabIndex = 47
        Me.Label21.Text = "Registered:"
        '
        'DateTimePickerDateRegistered
        '
        Me.DateTimePickerDateRegistered.CustomFormat = ""
        Me.DateTimePickerDateRegistered.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerDateRegistered.Location = New System.Drawing.Point(127, 73)
        Me.DateTimePickerDateRegistered.Name = "DateTimePickerDateRegistered"
        Me.DateTimePickerDateRegistered.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerDateRegistered.TabIndex = 48
        Me.DateTimePickerDateRegistered.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TextBoxSecondPremiumValue)
        Me.Panel3.Controls.Add(Me.TextBoxFirstPremiumValue)
        Me.Panel3.Controls.Add(Me.TextBoxBESBirthRefNo)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.Label29)
        Me.Panel3.Controls.Add(Me.DateTimePickerBESBirthDate)
        Me.Panel3.Controls.Add(Me.ComboBoxBESBirthStatus)
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.Label26)
        Me.Panel3.Controls.Add(Me.Label31)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.DateTimePickerDateCastrated)
        Me.Panel3.Controls.Add(Me.DateTimePickerFirstPremium)
        Me.Panel3.Controls.Add(Me.DateTimePickerSecondPremium)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Location = New System.Drawing.Point(12, 147)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(521, 163)
        Me.Panel3.TabIndex = 59
        '
        'TextBoxSecondPremiumValue
        '
        Me.TextBoxSecondPremiumValue.Location = New System.Drawing.Point(336, 30)
        Me.TextBoxSecondPremiumValue.Name = "TextBoxSecondPremiumValue"
        Me.TextBoxSecondPremiumValue.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxSecondPremiumValue.TabIndex = 67
        Me.TextBoxSecondPremiumValue.Tag = "###0.00"
        Me.TextBoxSecondPremiumValue.Text = "0.00"
        '
        'TextBoxFirstPremiumValue
        '
        Me.TextBoxFirstPremiumValue.Location = New System.Drawing.Point(336, 3)
        Me.TextBoxFirstPremiumValue.Name = "TextBoxFirstPremiumValue"
        Me.TextBoxFirstPremiumValue.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxFirstPremiumValue.TabIndex = 63
        Me.TextBoxFirstPremiumValue.Tag = "###0.00"
        Me.TextBoxFirstPremiumValue.Text = "0.00"
        '
        'TextBoxBESBirthRefNo
        '
        Me.TextBoxBESBirthRefNo.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxBESBirthRefNo.Enabled = False
        Me.TextBoxBESBirthRefNo.Location = New System.Drawing.Point(115, 108)
        Me.TextBoxBESBirthRefNo.Name = "TextBoxBESBirthRefNo"
        Me.TextBoxBESBirthRefNo.Size = New System.Drawing.Size(85, 20)
        Me.TextBoxBESBirthRefNo.TabIndex = 73
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(12, 111)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(68, 13)
        Me.Label30.TabIndex = 72
        Me.Label30.Text = "Birth Ref No:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(12, 85)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(83, 13)
        Me.Label29.TabIndex = 70
        Me.Label29.Text = "Date Submitted:"
        '
        'DateTimePickerBESBirthDate
        '
        Me.DateTimePickerBESBirthDate.CustomFormat = ""
        Me.DateTimePickerBESBirthDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerBESBirthDate.Location = New System.Drawing.Point(115, 82)
        Me.DateTimePickerBESBirthDate.Name = "DateTimePickerBESBirthDate"
        Me.DateTimePickerBESBirthDate.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerBESBirthDate.TabIndex = 71
        Me.DateTimePickerBESBirthDate.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'ComboBoxBESBirthStatus
        '
        Me.ComboBoxBESBirthStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBESBirthStatus.FormattingEnabled = True
        Me.ComboBoxBESBirthStatus.Items.AddRange(New Object() {"To be Submitted", "Submitted"})
        Me.ComboBoxBESBirthStatus.Location = New System.Drawing.Point(115, 56)
        Me.ComboBoxBESBirthStatus.Name = "ComboBoxBESBirthStatus"
        Me.ComboBoxBESBirthStatus.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxBESBirthStatus.TabIndex = 69
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 59)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(88, 13)
        Me.Label28.TabIndex = 68
        Me.Label28.Text = "BES Birth Status:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(12, 33)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(97, 13)
        Me.Label26.TabIndex = 64
        Me.Label26.Text = "2nd Premium Date:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(12, 137)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(81, 13)
        Me.Label31.TabIndex = 74
        Me.Label31.Text = "Date Castrated:"
        Me.Label31.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(12, 7)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 13)
        Me.Label24.TabIndex = 60
        Me.Label24.Text = "1st Premium Date:"
        '
        'DateTimePickerDateCastrated
        '
        Me.DateTimePickerDateCastrated.CustomFormat = ""
        Me.DateTimePickerDateCastrated.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerDateCastrated.Location = New System.Drawing.Point(115, 134)
        Me.DateTimePickerDateCastrated.Name = "DateTimePickerDateCastrated"
        Me.DateTimePickerDateCastrated.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerDateCastrated.TabIndex = 75
        Me.DateTimePickerDateCastrated.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'DateTimePickerFirstPremium
        '
        Me.DateTimePickerFirstPremium.CustomFormat = ""
        Me.DateTimePickerFirstPremium.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerFirstPremium.Location = New System.Drawing.Point(115, 3)
        Me.DateTimePickerFirstPremium.Name = "DateTimePickerFirstPremium"
        Me.DateTimePickerFirstPremium.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerFirstPremium.TabIndex = 61
        Me.DateTimePickerFirstPremium.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'DateTimePickerSecondPremium
        '
        Me.DateTimePickerSecondPremium.CustomFormat = ""
        Me.DateTimePickerSecondPremium.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerSecondPremium.Location = New System.Drawing.Point(115, 29)
        Me.DateTimePickerSecondPremium.Name = "DateTimePickerSecondPremium"
        Me.DateTimePickerSecondPremium.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerSecondPremium.TabIndex = 65
        Me.DateTimePickerSecondPremium.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(286, 7)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 13)
        Me.Label25.TabIndex = 62
        Me.Label25.Text = "Value:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(286, 33)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 13)
        Me.Label27.TabIndex = 66
        Me.Label27.Text = "Value:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(24, 102)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(78, 13)
        Me.Label22.TabIndex = 49
        Me.Label22.Text = "Passport Type:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(24, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(40, 13)
        Me.Label20.TabIndex = 45
        Me.Label20.Text = "Status:"
        '
        'TextBoxPremiumEarNumber
        '
        Me.TextBoxPremiumEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxPremiumEarNumber.Enabled = False
        Me.TextBoxPremiumEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxPremiumEarNumber.Name = "TextBoxPremiumEarNumber"
        Me.TextBoxPremiumEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxPremiumEarNumber.TabIndex = 44
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(24, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 13)
        Me.Label19.TabIndex = 43
        Me.Label19.Text = "Ear Number:"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.ComboBoxTestType)
        Me.TabPage4.Controls.Add(Me.Label38)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.ComboBoxHorn)
        Me.TabPage4.Controls.Add(Me.Label35)
        Me.TabPage4.Controls.Add(Me.TextBoxHerdBookNo)
        Me.TabPage4.Controls.Add(Me.ComboBoxSocietyStatus)
        Me.TabPage4.Controls.Add(Me.Label34)
        Me.TabPage4.Controls.Add(Me.DateTimePickerDateNotified)
        Me.TabPage4.Controls.Add(Me.Label33)
        Me.TabPage4.Controls.Add(Me.TextBoxSocietyEarNumber)
        Me.TabPage4.Controls.Add(Me.Label32)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(599, 418)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Society"
        '
        'ComboBoxTestType
        '
        Me.ComboBoxTestType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTestType.FormattingEnabled = True
        Me.ComboBoxTestType.Location = New System.Drawing.Point(127, 151)
        Me.ComboBoxTestType.Name = "ComboBoxTestType"
        Me.ComboBoxTestType.Size = New System.Drawing.Size(136, 21)
        Me.ComboBoxTestType.TabIndex = 88
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(24, 154)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(84, 13)
        Me.Label38.TabIndex = 87
        Me.Label38.Text = "DNA/SNP Test:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(24, 128)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(33, 13)
        Me.Label36.TabIndex = 85
        Me.Label36.Text = "Horn:"
        '
        'ComboBoxHorn
        '
        Me.ComboBoxHorn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHorn.FormattingEnabled = True
        Me.ComboBoxHorn.Location = New System.Drawing.Point(127, 125)
        Me.ComboBoxHorn.Name = "ComboBoxHorn"
        Me.ComboBoxHorn.Size = New System.Drawing.Size(136, 21)
        Me.ComboBoxHorn.TabIndex = 86
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(24, 102)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(78, 13)
        Me.Label35.TabIndex = 83
        Me.Label35.Text = "Herd Book No:"
        '
        'TextBoxHerdBookNo
        '
        Me.TextBoxHerdBookNo.Location = New System.Drawing.Point(127, 99)
        Me.TextBoxHerdBookNo.Name = "TextBoxHerdBookNo"
        Me.TextBoxHerdBookNo.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxHerdBookNo.TabIndex = 84
        '
        'ComboBoxSocietyStatus
        '
        Me.ComboBoxSocietyStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSocietyStatus.FormattingEnabled = True
        Me.ComboBoxSocietyStatus.Location = New System.Drawing.Point(127, 47)
        Me.ComboBoxSocietyStatus.Name = "ComboBoxSocietyStatus"
        Me.ComboBoxSocietyStatus.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxSocietyStatus.TabIndex = 80
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(24, 76)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(46, 13)
        Me.Label34.TabIndex = 81
        Me.Label34.Text = "Notified:"
        '
        'DateTimePickerDateNotified
        '
        Me.DateTimePickerDateNotified.CustomFormat = ""
        Me.DateTimePickerDateNotified.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerDateNotified.Location = New System.Drawing.Point(127, 73)
        Me.DateTimePickerDateNotified.Name = "DateTimePickerDateNotified"
        Me.DateTimePickerDateNotified.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerDateNotified.TabIndex = 82
        Me.DateTimePickerDateNotified.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(24, 50)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(40, 13)
        Me.Label33.TabIndex = 79
        Me.Label33.Text = "Status:"
        '
        'TextBoxSocietyEarNumber
        '
        Me.TextBoxSocietyEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSocietyEarNumber.Enabled = False
        Me.TextBoxSocietyEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxSocietyEarNumber.Name = "TextBoxSocietyEarNumber"
        Me.TextBoxSocietyEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxSocietyEarNumber.TabIndex = 78
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(24, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(66, 13)
        Me.Label32.TabIndex = 77
        Me.Label32.Text = "Ear Number:"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.TextBoxLactose)
        Me.TabPage5.Controls.Add(Me.TextBoxButterfat)
        Me.TabPage5.Controls.Add(Me.TextBoxTotalYield)
        Me.TabPage5.Controls.Add(Me.TextBoxPreviousRecording)
        Me.TabPage5.Controls.Add(Me.TextBoxCellCount)
        Me.TabPage5.Controls.Add(Me.TextBoxProtein)
        Me.TabPage5.Controls.Add(Me.TextBox305DayYield)
        Me.TabPage5.Controls.Add(Me.TextBoxPeakYield)
        Me.TabPage5.Controls.Add(Me.TextBoxCurrentRecording)
        Me.TabPage5.Controls.Add(Me.Label43)
        Me.TabPage5.Controls.Add(Me.Label37)
        Me.TabPage5.Controls.Add(Me.Label40)
        Me.TabPage5.Controls.Add(Me.Label39)
        Me.TabPage5.Controls.Add(Me.Label47)
        Me.TabPage5.Controls.Add(Me.Label41)
        Me.TabPage5.Controls.Add(Me.TextBoxRecordingEarNumber)
        Me.TabPage5.Controls.Add(Me.Label46)
        Me.TabPage5.Controls.Add(Me.Label42)
        Me.TabPage5.Controls.Add(Me.Label44)
        Me.TabPage5.Controls.Add(Me.Label45)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(599, 418)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Recording"
        '
        'TextBoxLactose
        '
        Me.TextBoxLactose.Location = New System.Drawing.Point(373, 125)
        Me.TextBoxLactose.Name = "TextBoxLactose"
        Me.TextBoxLactose.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxLactose.TabIndex = 106
        Me.TextBoxLactose.Tag = "###0.00"
        Me.TextBoxLactose.Text = "0.00"
        '
        'TextBoxButterfat
        '
        Me.TextBoxButterfat.Location = New System.Drawing.Point(373, 99)
        Me.TextBoxButterfat.Name = "TextBoxButterfat"
        Me.TextBoxButterfat.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxButterfat.TabIndex = 102
        Me.TextBoxButterfat.Tag = "###0.00"
        Me.TextBoxButterfat.Text = "0.00"
        '
        'TextBoxTotalYield
        '
        Me.TextBoxTotalYield.Location = New System.Drawing.Point(373, 73)
        Me.TextBoxTotalYield.Name = "TextBoxTotalYield"
        Me.TextBoxTotalYield.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxTotalYield.TabIndex = 98
        Me.TextBoxTotalYield.Tag = "###0.00"
        Me.TextBoxTotalYield.Text = "0.00"
        '
        'TextBoxPreviousRecording
        '
        Me.TextBoxPreviousRecording.Location = New System.Drawing.Point(373, 47)
        Me.TextBoxPreviousRecording.Name = "TextBoxPreviousRecording"
        Me.TextBoxPreviousRecording.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxPreviousRecording.TabIndex = 94
        Me.TextBoxPreviousRecording.Tag = "###0.00"
        Me.TextBoxPreviousRecording.Text = "0.00"
        '
        'TextBoxCellCount
        '
        Me.TextBoxCellCount.Location = New System.Drawing.Point(127, 151)
        Me.TextBoxCellCount.Name = "TextBoxCellCount"
        Me.TextBoxCellCount.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxCellCount.TabIndex = 108
        Me.TextBoxCellCount.Tag = "###0.00"
        Me.TextBoxCellCount.Text = "0.00"
        '
        'TextBoxProtein
        '
        Me.TextBoxProtein.Location = New System.Drawing.Point(127, 125)
        Me.TextBoxProtein.Name = "TextBoxProtein"
        Me.TextBoxProtein.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxProtein.TabIndex = 104
        Me.TextBoxProtein.Tag = "###0.00"
        Me.TextBoxProtein.Text = "0.00"
        '
        'TextBox305DayYield
        '
        Me.TextBox305DayYield.Location = New System.Drawing.Point(127, 99)
        Me.TextBox305DayYield.Name = "TextBox305DayYield"
        Me.TextBox305DayYield.Size = New System.Drawing.Size(74, 20)
        Me.TextBox305DayYield.TabIndex = 100
        Me.TextBox305DayYield.Tag = "###0.00"
        Me.TextBox305DayYield.Text = "0.00"
        '
        'TextBoxPeakYield
        '
        Me.TextBoxPeakYield.Location = New System.Drawing.Point(127, 73)
        Me.TextBoxPeakYield.Name = "TextBoxPeakYield"
        Me.TextBoxPeakYield.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxPeakYield.TabIndex = 96
        Me.TextBoxPeakYield.Tag = "###0.00"
        Me.TextBoxPeakYield.Text = "0.00"
        '
        'TextBoxCurrentRecording
        '
        Me.TextBoxCurrentRecording.Location = New System.Drawing.Point(127, 47)
        Me.TextBoxCurrentRecording.Name = "TextBoxCurrentRecording"
        Me.TextBoxCurrentRecording.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxCurrentRecording.TabIndex = 92
        Me.TextBoxCurrentRecording.Tag = "###0.00"
        Me.TextBoxCurrentRecording.Text = "0.00"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(24, 102)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(76, 13)
        Me.Label43.TabIndex = 99
        Me.Label43.Text = "305 Day Yield:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(24, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(66, 13)
        Me.Label37.TabIndex = 89
        Me.Label37.Text = "Ear Number:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(270, 50)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(103, 13)
        Me.Label40.TabIndex = 93
        Me.Label40.Text = "Previous Recording:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(24, 50)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(96, 13)
        Me.Label39.TabIndex = 91
        Me.Label39.Text = "Current Recording:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(24, 154)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(58, 13)
        Me.Label47.TabIndex = 107
        Me.Label47.Text = "Cell Count:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(24, 76)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(61, 13)
        Me.Label41.TabIndex = 95
        Me.Label41.Text = "Peak Yield:"
        '
        'TextBoxRecordingEarNumber
        '
        Me.TextBoxRecordingEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxRecordingEarNumber.Enabled = False
        Me.TextBoxRecordingEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxRecordingEarNumber.Name = "TextBoxRecordingEarNumber"
        Me.TextBoxRecordingEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxRecordingEarNumber.TabIndex = 90
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(270, 128)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(48, 13)
        Me.Label46.TabIndex = 105
        Me.Label46.Text = "Lactose:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(270, 76)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 13)
        Me.Label42.TabIndex = 97
        Me.Label42.Text = "Total Yield:"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(270, 102)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(47, 13)
        Me.Label44.TabIndex = 101
        Me.Label44.Text = "Butterfat"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(24, 128)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(43, 13)
        Me.Label45.TabIndex = 103
        Me.Label45.Text = "Protein:"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage6.Controls.Add(Me.ComboBoxStock)
        Me.TabPage6.Controls.Add(Me.Label48)
        Me.TabPage6.Controls.Add(Me.TextBoxHealthEarNumber)
        Me.TabPage6.Controls.Add(Me.ClassDataGridView3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(599, 418)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Health"
        '
        'ComboBoxStock
        '
        Me.ComboBoxStock.FormattingEnabled = True
        Me.ComboBoxStock.Location = New System.Drawing.Point(306, 98)
        Me.ComboBoxStock.Name = "ComboBoxStock"
        Me.ComboBoxStock.Size = New System.Drawing.Size(215, 21)
        Me.ComboBoxStock.TabIndex = 111
        Me.ComboBoxStock.Visible = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(24, 24)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(66, 13)
        Me.Label48.TabIndex = 109
        Me.Label48.Text = "Ear Number:"
        '
        'TextBoxHealthEarNumber
        '
        Me.TextBoxHealthEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxHealthEarNumber.Enabled = False
        Me.TextBoxHealthEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxHealthEarNumber.Name = "TextBoxHealthEarNumber"
        Me.TextBoxHealthEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxHealthEarNumber.TabIndex = 110
        '
        'ClassDataGridView3
        '
        Me.ClassDataGridView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView3.AutoGenerateColumns = False
        Me.ClassDataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38})
        Me.ClassDataGridView3.DataSource = Me.HealthBindingSource
        Me.ClassDataGridView3.Location = New System.Drawing.Point(27, 125)
        Me.ClassDataGridView3.Name = "ClassDataGridView3"
        Me.ClassDataGridView3.RowHeadersWidth = 31
        Me.ClassDataGridView3.Size = New System.Drawing.Size(546, 274)
        Me.ClassDataGridView3.TabIndex = 112
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn21.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Visible = False
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn22.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn22.Width = 90
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn23.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Visible = False
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "Health Code"
        Me.DataGridViewTextBoxColumn24.HeaderText = "Health Code"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Visible = False
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "Desc"
        Me.DataGridViewTextBoxColumn25.HeaderText = "Health"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Width = 150
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "Drug Code"
        Me.DataGridViewTextBoxColumn26.HeaderText = "Drug Code"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Visible = False
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "Expr1"
        Me.DataGridViewTextBoxColumn27.HeaderText = "Drug"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Width = 150
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "Quantity"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "####.00"
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn28.HeaderText = "Quantity"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Width = 70
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "Duration"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn29.HeaderText = "Duration"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Width = 70
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "Total Quantity"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "####.00"
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn30.HeaderText = "Total Quantity"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.Width = 70
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "Cost"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "####.00"
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn31.HeaderText = "Cost"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.Width = 70
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "Batch ID"
        Me.DataGridViewTextBoxColumn32.HeaderText = "Batch ID"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.Visible = False
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "Batch Number"
        DataGridViewCellStyle6.NullValue = " "
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn33.HeaderText = "Batch Number"
        Me.DataGridViewTextBoxColumn33.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "Expiry"
        Me.DataGridViewTextBoxColumn34.HeaderText = "Expiry"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn34.Width = 90
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "Beef Withdrawal"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn35.HeaderText = "Beef Withdrawal"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.Width = 70
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "Milk Withdrawal"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn36.HeaderText = "Milk Withdrawal"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.Width = 70
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.DataPropertyName = "Person"
        DataGridViewCellStyle9.NullValue = " "
        Me.DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn37.HeaderText = "Person"
        Me.DataGridViewTextBoxColumn37.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "Comment"
        DataGridViewCellStyle10.NullValue = " "
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn38.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn38.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.Width = 250
        '
        'HealthBindingSource
        '
        Me.HealthBindingSource.DataMember = "Health"
        Me.HealthBindingSource.DataSource = Me.DataSetAnimals
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage7.Controls.Add(Me.TextBoxPurchasePrice)
        Me.TabPage7.Controls.Add(Me.ClassDataGridView4)
        Me.TabPage7.Controls.Add(Me.ClassDataGridView5)
        Me.TabPage7.Controls.Add(Me.Label49)
        Me.TabPage7.Controls.Add(Me.Label52)
        Me.TabPage7.Controls.Add(Me.TextBoxMovementsEarNumber)
        Me.TabPage7.Controls.Add(Me.CheckBoxShowMovements)
        Me.TabPage7.Controls.Add(Me.Label50)
        Me.TabPage7.Controls.Add(Me.TextBoxPurchaseInvoiceNumber)
        Me.TabPage7.Controls.Add(Me.Label51)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(599, 418)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Movements"
        '
        'TextBoxPurchasePrice
        '
        Me.TextBoxPurchasePrice.Location = New System.Drawing.Point(127, 47)
        Me.TextBoxPurchasePrice.Name = "TextBoxPurchasePrice"
        Me.TextBoxPurchasePrice.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxPurchasePrice.TabIndex = 116
        Me.TextBoxPurchasePrice.Tag = "###0.00"
        Me.TextBoxPurchasePrice.Text = "0.00"
        '
        'ClassDataGridView4
        '
        Me.ClassDataGridView4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView4.AutoGenerateColumns = False
        Me.ClassDataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53})
        Me.ClassDataGridView4.DataSource = Me.GroupsBindingSource
        Me.ClassDataGridView4.Location = New System.Drawing.Point(27, 125)
        Me.ClassDataGridView4.Name = "ClassDataGridView4"
        Me.ClassDataGridView4.RowHeadersWidth = 31
        Me.ClassDataGridView4.Size = New System.Drawing.Size(546, 274)
        Me.ClassDataGridView4.TabIndex = 121
        '
        'DataGridViewTextBoxColumn41
        '
        Me.DataGridViewTextBoxColumn41.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn41.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.Visible = False
        '
        'DataGridViewTextBoxColumn42
        '
        Me.DataGridViewTextBoxColumn42.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn42.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn42.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn42.Width = 90
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn43.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.Visible = False
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.DataPropertyName = "Moved From"
        Me.DataGridViewTextBoxColumn44.HeaderText = "Moved From Code"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.Visible = False
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.DataPropertyName = "Desc"
        Me.DataGridViewTextBoxColumn45.HeaderText = "Moved From"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.Width = 150
        '
        'DataGridViewTextBoxColumn46
        '
        Me.DataGridViewTextBoxColumn46.DataPropertyName = "Moved To"
        Me.DataGridViewTextBoxColumn46.HeaderText = "Moved To Code"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        Me.DataGridViewTextBoxColumn46.Visible = False
        '
        'DataGridViewTextBoxColumn47
        '
        Me.DataGridViewTextBoxColumn47.DataPropertyName = "Expr1"
        Me.DataGridViewTextBoxColumn47.HeaderText = "Moved To"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.Width = 150
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.DataPropertyName = "Haulier"
        Me.DataGridViewTextBoxColumn48.HeaderText = "Haulier Code"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.Visible = False
        '
        'DataGridViewTextBoxColumn49
        '
        Me.DataGridViewTextBoxColumn49.DataPropertyName = "Expr2"
        Me.DataGridViewTextBoxColumn49.HeaderText = "Haulier"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.Width = 150
        '
        'DataGridViewTextBoxColumn50
        '
        Me.DataGridViewTextBoxColumn50.DataPropertyName = "Vehicle Number"
        Me.DataGridViewTextBoxColumn50.HeaderText = "Vehicle Number"
        Me.DataGridViewTextBoxColumn50.MaxInputLength = 15
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        '
        'DataGridViewTextBoxColumn51
        '
        Me.DataGridViewTextBoxColumn51.DataPropertyName = "Registered"
        Me.DataGridViewTextBoxColumn51.HeaderText = "Registered"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.Visible = False
        '
        'DataGridViewTextBoxColumn52
        '
        Me.DataGridViewTextBoxColumn52.DataPropertyName = "Expr3"
        Me.DataGridViewTextBoxColumn52.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.Visible = False
        '
        'DataGridViewTextBoxColumn53
        '
        Me.DataGridViewTextBoxColumn53.DataPropertyName = "Comment"
        Me.DataGridViewTextBoxColumn53.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn53.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.Width = 250
        '
        'GroupsBindingSource
        '
        Me.GroupsBindingSource.DataMember = "Groups"
        Me.GroupsBindingSource.DataSource = Me.DataSetAnimals
        '
        'ClassDataGridView5
        '
        Me.ClassDataGridView5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView5.AutoGenerateColumns = False
        Me.ClassDataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn61, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64, Me.DataGridViewTextBoxColumn65, Me.DataGridViewTextBoxColumn66, Me.DataGridViewTextBoxColumn67, Me.DataGridViewTextBoxColumn68, Me.DataGridViewTextBoxColumn69, Me.DataGridViewTextBoxColumn70, Me.DataGridViewTextBoxColumn71, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn73})
        Me.ClassDataGridView5.DataSource = Me.MovementsBindingSource
        Me.ClassDataGridView5.Location = New System.Drawing.Point(27, 125)
        Me.ClassDataGridView5.Name = "ClassDataGridView5"
        Me.ClassDataGridView5.RowHeadersWidth = 31
        Me.ClassDataGridView5.Size = New System.Drawing.Size(546, 274)
        Me.ClassDataGridView5.TabIndex = 122
        '
        'DataGridViewTextBoxColumn61
        '
        Me.DataGridViewTextBoxColumn61.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn61.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.Visible = False
        '
        'DataGridViewTextBoxColumn62
        '
        Me.DataGridViewTextBoxColumn62.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn62.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn62.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn62.Width = 90
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn63.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.Visible = False
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.DataPropertyName = "Moved From"
        Me.DataGridViewTextBoxColumn64.HeaderText = "Moved From Code"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        Me.DataGridViewTextBoxColumn64.Visible = False
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.DataPropertyName = "Desc"
        Me.DataGridViewTextBoxColumn65.HeaderText = "Moved From"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.Width = 150
        '
        'DataGridViewTextBoxColumn66
        '
        Me.DataGridViewTextBoxColumn66.DataPropertyName = "Moved To"
        Me.DataGridViewTextBoxColumn66.HeaderText = "Moved To Code"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.Visible = False
        '
        'DataGridViewTextBoxColumn67
        '
        Me.DataGridViewTextBoxColumn67.DataPropertyName = "Expr1"
        Me.DataGridViewTextBoxColumn67.HeaderText = "Moved To"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        Me.DataGridViewTextBoxColumn67.Width = 150
        '
        'DataGridViewTextBoxColumn68
        '
        Me.DataGridViewTextBoxColumn68.DataPropertyName = "Haulier"
        Me.DataGridViewTextBoxColumn68.HeaderText = "Haulier Code"
        Me.DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        Me.DataGridViewTextBoxColumn68.Visible = False
        '
        'DataGridViewTextBoxColumn69
        '
        Me.DataGridViewTextBoxColumn69.DataPropertyName = "Expr2"
        Me.DataGridViewTextBoxColumn69.HeaderText = "Haulier"
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        Me.DataGridViewTextBoxColumn69.Width = 150
        '
        'DataGridViewTextBoxColumn70
        '
        Me.DataGridViewTextBoxColumn70.DataPropertyName = "Vehicle Number"
        Me.DataGridViewTextBoxColumn70.HeaderText = "Vehicle Number"
        Me.DataGridViewTextBoxColumn70.MaxInputLength = 15
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        '
        'DataGridViewTextBoxColumn71
        '
        Me.DataGridViewTextBoxColumn71.DataPropertyName = "Registered"
        Me.DataGridViewTextBoxColumn71.HeaderText = "Registered"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        Me.DataGridViewTextBoxColumn71.Visible = False
        '
        'DataGridViewTextBoxColumn72
        '
        Me.DataGridViewTextBoxColumn72.DataPropertyName = "Expr3"
        Me.DataGridViewTextBoxColumn72.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        '
        'DataGridViewTextBoxColumn73
        '
        Me.DataGridViewTextBoxColumn73.DataPropertyName = "Comment"
        Me.DataGridViewTextBoxColumn73.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn73.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        Me.DataGridViewTextBoxColumn73.Width = 250
        '
        'MovementsBindingSource
        '
        Me.MovementsBindingSource.DataMember = "Movements"
        Me.MovementsBindingSource.DataSource = Me.DataSetAnimals
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(24, 24)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(66, 13)
        Me.Label49.TabIndex = 113
        Me.Label49.Text = "Ear Number:"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(24, 102)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(65, 13)
        Me.Label52.TabIndex = 119
        Me.Label52.Text = "Movements:"
        '
        'TextBoxMovementsEarNumber
        '
        Me.TextBoxMovementsEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxMovementsEarNumber.Enabled = False
        Me.TextBoxMovementsEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxMovementsEarNumber.Name = "TextBoxMovementsEarNumber"
        Me.TextBoxMovementsEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxMovementsEarNumber.TabIndex = 114
        '
        'CheckBoxShowMovements
        '
        Me.CheckBoxShowMovements.AutoSize = True
        Me.CheckBoxShowMovements.Location = New System.Drawing.Point(127, 102)
        Me.CheckBoxShowMovements.Name = "CheckBoxShowMovements"
        Me.CheckBoxShowMovements.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxShowMovements.TabIndex = 120
        Me.CheckBoxShowMovements.Text = "Show:"
        Me.CheckBoxShowMovements.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label50.Location = New System.Drawing.Point(24, 50)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(82, 13)
        Me.Label50.TabIndex = 115
        Me.Label50.Text = "Purchase Price:"
        '
        'TextBoxPurchaseInvoiceNumber
        '
        Me.TextBoxPurchaseInvoiceNumber.Location = New System.Drawing.Point(127, 73)
        Me.TextBoxPurchaseInvoiceNumber.Name = "TextBoxPurchaseInvoiceNumber"
        Me.TextBoxPurchaseInvoiceNumber.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxPurchaseInvoiceNumber.TabIndex = 118
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(24, 76)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(85, 13)
        Me.Label51.TabIndex = 117
        Me.Label51.Text = "Invoice Number:"
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage8.Controls.Add(Me.ClassDataGridView6)
        Me.TabPage8.Controls.Add(Me.Label53)
        Me.TabPage8.Controls.Add(Me.TextBoxServicesEarNumber)
        Me.TabPage8.Controls.Add(Me.Panel4)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(599, 418)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Services"
        '
        'ClassDataGridView6
        '
        Me.ClassDataGridView6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView6.AutoGenerateColumns = False
        Me.ClassDataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn81, Me.DataGridViewTextBoxColumn82, Me.DataGridViewTextBoxColumn83, Me.DataGridViewTextBoxColumn84, Me.DataGridViewTextBoxColumn85, Me.DataGridViewTextBoxColumn86, Me.DataGridViewTextBoxColumn87, Me.DataGridViewTextBoxColumn88, Me.DataGridViewTextBoxColumn89, Me.DataGridViewTextBoxColumn90, Me.DataGridViewTextBoxColumn91, Me.DataGridViewTextBoxColumn92, Me.DataGridViewTextBoxColumn93, Me.DataGridViewTextBoxColumn94, Me.DataGridViewTextBoxColumn95, Me.DataGridViewTextBoxColumn96})
        Me.ClassDataGridView6.DataSource = Me.ServicesBindingSource
        Me.ClassDataGridView6.Location = New System.Drawing.Point(27, 125)
        Me.ClassDataGridView6.Name = "ClassDataGridView6"
        Me.ClassDataGridView6.RowHeadersWidth = 31
        Me.ClassDataGridView6.Size = New System.Drawing.Size(546, 274)
        Me.ClassDataGridView6.TabIndex = 154
        '
        'DataGridViewTextBoxColumn81
        '
        Me.DataGridViewTextBoxColumn81.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn81.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        Me.DataGridViewTextBoxColumn81.Visible = False
        '
        'DataGridViewTextBoxColumn82
        '
        Me.DataGridViewTextBoxColumn82.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn82.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        Me.DataGridViewTextBoxColumn82.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn82.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn82.Width = 90
        '
        'DataGridViewTextBoxColumn83
        '
        Me.DataGridViewTextBoxColumn83.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn83.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn83.Name = "DataGridViewTextBoxColumn83"
        Me.DataGridViewTextBoxColumn83.Visible = False
        '
        'DataGridViewTextBoxColumn84
        '
        Me.DataGridViewTextBoxColumn84.DataPropertyName = "Service Type"
        Me.DataGridViewTextBoxColumn84.HeaderText = "Service Type"
        Me.DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        Me.DataGridViewTextBoxColumn84.Visible = False
        '
        'DataGridViewTextBoxColumn85
        '
        Me.DataGridViewTextBoxColumn85.DataPropertyName = "Desc"
        Me.DataGridViewTextBoxColumn85.HeaderText = "Type"
        Me.DataGridViewTextBoxColumn85.Name = "DataGridViewTextBoxColumn85"
        '
        'DataGridViewTextBoxColumn86
        '
        Me.DataGridViewTextBoxColumn86.DataPropertyName = "Bull Used"
        Me.DataGridViewTextBoxColumn86.HeaderText = "Bull Used"
        Me.DataGridViewTextBoxColumn86.Name = "DataGridViewTextBoxColumn86"
        Me.DataGridViewTextBoxColumn86.Visible = False
        '
        'DataGridViewTextBoxColumn87
        '
        Me.DataGridViewTextBoxColumn87.DataPropertyName = "Ear Number"
        Me.DataGridViewTextBoxColumn87.HeaderText = "Bull"
        Me.DataGridViewTextBoxColumn87.Name = "DataGridViewTextBoxColumn87"
        '
        'DataGridViewTextBoxColumn88
        '
        Me.DataGridViewTextBoxColumn88.DataPropertyName = "Inseminator Used"
        Me.DataGridViewTextBoxColumn88.HeaderText = "Inseminator Used"
        Me.DataGridViewTextBoxColumn88.Name = "DataGridViewTextBoxColumn88"
        Me.DataGridViewTextBoxColumn88.Visible = False
        '
        'DataGridViewTextBoxColumn89
        '
        Me.DataGridViewTextBoxColumn89.DataPropertyName = "Expr1"
        Me.DataGridViewTextBoxColumn89.HeaderText = "Inseminator"
        Me.DataGridViewTextBoxColumn89.Name = "DataGridViewTextBoxColumn89"
        '
        'DataGridViewTextBoxColumn90
        '
        Me.DataGridViewTextBoxColumn90.DataPropertyName = "Embryo Ref No"
        Me.DataGridViewTextBoxColumn90.HeaderText = "Embryo Ref No"
        Me.DataGridViewTextBoxColumn90.Name = "DataGridViewTextBoxColumn90"
        '
        'DataGridViewTextBoxColumn91
        '
        Me.DataGridViewTextBoxColumn91.DataPropertyName = "Donor Cow"
        Me.DataGridViewTextBoxColumn91.HeaderText = "Donor Cow"
        Me.DataGridViewTextBoxColumn91.Name = "DataGridViewTextBoxColumn91"
        '
        'DataGridViewTextBoxColumn92
        '
        Me.DataGridViewTextBoxColumn92.DataPropertyName = "Date Out"
        Me.DataGridViewTextBoxColumn92.HeaderText = "Date Out"
        Me.DataGridViewTextBoxColumn92.Name = "DataGridViewTextBoxColumn92"
        Me.DataGridViewTextBoxColumn92.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn92.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn92.Width = 90
        '
        'DataGridViewTextBoxColumn93
        '
        Me.DataGridViewTextBoxColumn93.DataPropertyName = "PD Date"
        Me.DataGridViewTextBoxColumn93.HeaderText = "PD Date"
        Me.DataGridViewTextBoxColumn93.Name = "DataGridViewTextBoxColumn93"
        Me.DataGridViewTextBoxColumn93.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn93.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn93.Width = 90
        '
        'DataGridViewTextBoxColumn94
        '
        Me.DataGridViewTextBoxColumn94.DataPropertyName = "PD Result"
        Me.DataGridViewTextBoxColumn94.HeaderText = "PD Result Code"
        Me.DataGridViewTextBoxColumn94.Name = "DataGridViewTextBoxColumn94"
        Me.DataGridViewTextBoxColumn94.Visible = False
        '
        'DataGridViewTextBoxColumn95
        '
        Me.DataGridViewTextBoxColumn95.DataPropertyName = "Expr2"
        Me.DataGridViewTextBoxColumn95.HeaderText = "PD Result"
        Me.DataGridViewTextBoxColumn95.Name = "DataGridViewTextBoxColumn95"
        '
        'DataGridViewTextBoxColumn96
        '
        Me.DataGridViewTextBoxColumn96.DataPropertyName = "Comment"
        DataGridViewCellStyle11.NullValue = " "
        Me.DataGridViewTextBoxColumn96.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn96.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn96.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn96.Name = "DataGridViewTextBoxColumn96"
        Me.DataGridViewTextBoxColumn96.Width = 250
        '
        'ServicesBindingSource
        '
        Me.ServicesBindingSource.DataMember = "Services"
        Me.ServicesBindingSource.DataSource = Me.DataSetAnimals
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(24, 24)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(66, 13)
        Me.Label53.TabIndex = 123
        Me.Label53.Text = "Ear Number:"
        '
        'TextBoxServicesEarNumber
        '
        Me.TextBoxServicesEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxServicesEarNumber.Enabled = False
        Me.TextBoxServicesEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxServicesEarNumber.Name = "TextBoxServicesEarNumber"
        Me.TextBoxServicesEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxServicesEarNumber.TabIndex = 124
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.TextBoxStillborns)
        Me.Panel4.Controls.Add(Me.TextBoxFemaleTwins)
        Me.Panel4.Controls.Add(Me.TextBoxFemales)
        Me.Panel4.Controls.Add(Me.TextBoxWastes)
        Me.Panel4.Controls.Add(Me.TextBoxPositives)
        Me.Panel4.Controls.Add(Me.TextBoxStockPrice)
        Me.Panel4.Controls.Add(Me.TextBoxMixedTwins)
        Me.Panel4.Controls.Add(Me.TextBoxMaleTwins)
        Me.Panel4.Controls.Add(Me.TextBoxMales)
        Me.Panel4.Controls.Add(Me.TextBoxNegatives)
        Me.Panel4.Controls.Add(Me.TextBoxServices)
        Me.Panel4.Controls.Add(Me.TextBoxCurrentStock)
        Me.Panel4.Controls.Add(Me.TextBoxGestation)
        Me.Panel4.Controls.Add(Me.Label54)
        Me.Panel4.Controls.Add(Me.CheckBoxOmitBull)
        Me.Panel4.Controls.Add(Me.Label67)
        Me.Panel4.Controls.Add(Me.Label55)
        Me.Panel4.Controls.Add(Me.Label66)
        Me.Panel4.Controls.Add(Me.Label56)
        Me.Panel4.Controls.Add(Me.Label65)
        Me.Panel4.Controls.Add(Me.Label57)
        Me.Panel4.Controls.Add(Me.Label64)
        Me.Panel4.Controls.Add(Me.Label58)
        Me.Panel4.Controls.Add(Me.Label63)
        Me.Panel4.Controls.Add(Me.Label59)
        Me.Panel4.Controls.Add(Me.Label62)
        Me.Panel4.Controls.Add(Me.Label60)
        Me.Panel4.Controls.Add(Me.Label61)
        Me.Panel4.Location = New System.Drawing.Point(13, 42)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(521, 243)
        Me.Panel4.TabIndex = 125
        '
        'TextBoxStillborns
        '
        Me.TextBoxStillborns.Location = New System.Drawing.Point(373, 189)
        Me.TextBoxStillborns.Name = "TextBoxStillborns"
        Me.TextBoxStillborns.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxStillborns.TabIndex = 152
        Me.TextBoxStillborns.Tag = "###0"
        Me.TextBoxStillborns.Text = "0"
        '
        'TextBoxFemaleTwins
        '
        Me.TextBoxFemaleTwins.Location = New System.Drawing.Point(373, 163)
        Me.TextBoxFemaleTwins.Name = "TextBoxFemaleTwins"
        Me.TextBoxFemaleTwins.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxFemaleTwins.TabIndex = 148
        Me.TextBoxFemaleTwins.Tag = "###0"
        Me.TextBoxFemaleTwins.Text = "0"
        '
        'TextBoxFemales
        '
        Me.TextBoxFemales.Location = New System.Drawing.Point(373, 137)
        Me.TextBoxFemales.Name = "TextBoxFemales"
        Me.TextBoxFemales.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxFemales.TabIndex = 144
        Me.TextBoxFemales.Tag = "###0"
        Me.TextBoxFemales.Text = "0"
        '
        'TextBoxWastes
        '
        Me.TextBoxWastes.Location = New System.Drawing.Point(373, 83)
        Me.TextBoxWastes.Name = "TextBoxWastes"
        Me.TextBoxWastes.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxWastes.TabIndex = 139
        Me.TextBoxWastes.Tag = "###0"
        Me.TextBoxWastes.Text = "0"
        '
        'TextBoxPositives
        '
        Me.TextBoxPositives.Location = New System.Drawing.Point(373, 57)
        Me.TextBoxPositives.Name = "TextBoxPositives"
        Me.TextBoxPositives.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxPositives.TabIndex = 135
        Me.TextBoxPositives.Tag = "###0"
        Me.TextBoxPositives.Text = "0"
        '
        'TextBoxStockPrice
        '
        Me.TextBoxStockPrice.Location = New System.Drawing.Point(373, 31)
        Me.TextBoxStockPrice.Name = "TextBoxStockPrice"
        Me.TextBoxStockPrice.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxStockPrice.TabIndex = 131
        Me.TextBoxStockPrice.Tag = "###0.00"
        Me.TextBoxStockPrice.Text = "0.00"
        '
        'TextBoxMixedTwins
        '
        Me.TextBoxMixedTwins.Location = New System.Drawing.Point(114, 189)
        Me.TextBoxMixedTwins.Name = "TextBoxMixedTwins"
        Me.TextBoxMixedTwins.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxMixedTwins.TabIndex = 150
        Me.TextBoxMixedTwins.Tag = "###0"
        Me.TextBoxMixedTwins.Text = "0"
        '
        'TextBoxMaleTwins
        '
        Me.TextBoxMaleTwins.Location = New System.Drawing.Point(114, 163)
        Me.TextBoxMaleTwins.Name = "TextBoxMaleTwins"
        Me.TextBoxMaleTwins.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxMaleTwins.TabIndex = 146
        Me.TextBoxMaleTwins.Tag = "###0"
        Me.TextBoxMaleTwins.Text = "0"
        '
        'TextBoxMales
        '
        Me.TextBoxMales.Location = New System.Drawing.Point(114, 137)
        Me.TextBoxMales.Name = "TextBoxMales"
        Me.TextBoxMales.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxMales.TabIndex = 142
        Me.TextBoxMales.Tag = "###0"
        Me.TextBoxMales.Text = "0"
        '
        'TextBoxNegatives
        '
        Me.TextBoxNegatives.Location = New System.Drawing.Point(114, 83)
        Me.TextBoxNegatives.Name = "TextBoxNegatives"
        Me.TextBoxNegatives.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxNegatives.TabIndex = 137
        Me.TextBoxNegatives.Tag = "###0"
        Me.TextBoxNegatives.Text = "0"
        '
        'TextBoxServices
        '
        Me.TextBoxServices.Location = New System.Drawing.Point(114, 57)
        Me.TextBoxServices.Name = "TextBoxServices"
        Me.TextBoxServices.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxServices.TabIndex = 133
        Me.TextBoxServices.Tag = "###0"
        Me.TextBoxServices.Text = "0"
        '
        'TextBoxCurrentStock
        '
        Me.TextBoxCurrentStock.Location = New System.Drawing.Point(114, 31)
        Me.TextBoxCurrentStock.Name = "TextBoxCurrentStock"
        Me.TextBoxCurrentStock.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxCurrentStock.TabIndex = 129
        Me.TextBoxCurrentStock.Tag = "###0"
        Me.TextBoxCurrentStock.Text = "0"
        '
        'TextBoxGestation
        '
        Me.TextBoxGestation.Location = New System.Drawing.Point(114, 5)
        Me.TextBoxGestation.Name = "TextBoxGestation"
        Me.TextBoxGestation.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxGestation.TabIndex = 127
        Me.TextBoxGestation.Tag = "###0"
        Me.TextBoxGestation.Text = "0"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label54.Location = New System.Drawing.Point(11, 8)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(55, 13)
        Me.Label54.TabIndex = 126
        Me.Label54.Text = "Gestation:"
        '
        'CheckBoxOmitBull
        '
        Me.CheckBoxOmitBull.AutoSize = True
        Me.CheckBoxOmitBull.Location = New System.Drawing.Point(14, 218)
        Me.CheckBoxOmitBull.Name = "CheckBoxOmitBull"
        Me.CheckBoxOmitBull.Size = New System.Drawing.Size(176, 17)
        Me.CheckBoxOmitBull.TabIndex = 153
        Me.CheckBoxOmitBull.Text = "Omit this Bull from Occurrences:"
        Me.CheckBoxOmitBull.UseVisualStyleBackColor = True
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label67.Location = New System.Drawing.Point(270, 190)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(52, 13)
        Me.Label67.TabIndex = 151
        Me.Label67.Text = "Stillborns:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(11, 34)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(75, 13)
        Me.Label55.TabIndex = 128
        Me.Label55.Text = "Current Stock:"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label66.Location = New System.Drawing.Point(11, 190)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(75, 13)
        Me.Label66.TabIndex = 149
        Me.Label66.Text = "Twins (Mixed):"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(271, 32)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(65, 13)
        Me.Label56.TabIndex = 130
        Me.Label56.Text = "Stock Price:"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label65.Location = New System.Drawing.Point(270, 164)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(81, 13)
        Me.Label65.TabIndex = 147
        Me.Label65.Text = "Twins (Female):"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(11, 60)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(51, 13)
        Me.Label57.TabIndex = 132
        Me.Label57.Text = "Services:"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label64.Location = New System.Drawing.Point(11, 164)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(70, 13)
        Me.Label64.TabIndex = 145
        Me.Label64.Text = "Twins (Male):"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(271, 60)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(52, 13)
        Me.Label58.TabIndex = 134
        Me.Label58.Text = "Positives:"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(271, 138)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(49, 13)
        Me.Label63.TabIndex = 143
        Me.Label63.Text = "Females:"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(11, 86)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(58, 13)
        Me.Label59.TabIndex = 136
        Me.Label59.Text = "Negatives:"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(11, 138)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(38, 13)
        Me.Label62.TabIndex = 141
        Me.Label62.Text = "Males:"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(271, 86)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(46, 13)
        Me.Label60.TabIndex = 138
        Me.Label60.Text = "Wastes:"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.Blue
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(11, 112)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(50, 13)
        Me.Label61.TabIndex = 140
        Me.Label61.Text = "Calvings:"
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.Controls.Add(Me.ClassDataGridView7)
        Me.TabPage9.Controls.Add(Me.Label68)
        Me.TabPage9.Controls.Add(Me.TextBoxPDsEarNumber)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(599, 418)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "PD Results"
        '
        'ClassDataGridView7
        '
        Me.ClassDataGridView7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView7.AutoGenerateColumns = False
        Me.ClassDataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView7.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn101, Me.DataGridViewTextBoxColumn102, Me.DataGridViewTextBoxColumn103, Me.DataGridViewTextBoxColumn104, Me.DataGridViewTextBoxColumn105, Me.DataGridViewTextBoxColumn106, Me.DataGridViewTextBoxColumn107, Me.DataGridViewTextBoxColumn108, Me.DataGridViewTextBoxColumn109, Me.DataGridViewTextBoxColumn110})
        Me.ClassDataGridView7.DataSource = Me.PDsBindingSource
        Me.ClassDataGridView7.Location = New System.Drawing.Point(27, 125)
        Me.ClassDataGridView7.Name = "ClassDataGridView7"
        Me.ClassDataGridView7.RowHeadersWidth = 31
        Me.ClassDataGridView7.Size = New System.Drawing.Size(546, 274)
        Me.ClassDataGridView7.TabIndex = 157
        '
        'DataGridViewTextBoxColumn101
        '
        Me.DataGridViewTextBoxColumn101.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn101.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        Me.DataGridViewTextBoxColumn101.Visible = False
        '
        'DataGridViewTextBoxColumn102
        '
        Me.DataGridViewTextBoxColumn102.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn102.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn102.Name = "DataGridViewTextBoxColumn102"
        Me.DataGridViewTextBoxColumn102.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn102.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn102.Width = 90
        '
        'DataGridViewTextBoxColumn103
        '
        Me.DataGridViewTextBoxColumn103.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn103.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn103.Name = "DataGridViewTextBoxColumn103"
        Me.DataGridViewTextBoxColumn103.Visible = False
        '
        'DataGridViewTextBoxColumn104
        '
        Me.DataGridViewTextBoxColumn104.DataPropertyName = "PD Result"
        Me.DataGridViewTextBoxColumn104.HeaderText = "PD Result Code"
        Me.DataGridViewTextBoxColumn104.Name = "DataGridViewTextBoxColumn104"
        Me.DataGridViewTextBoxColumn104.Visible = False
        '
        'DataGridViewTextBoxColumn105
        '
        Me.DataGridViewTextBoxColumn105.DataPropertyName = "Desc"
        Me.DataGridViewTextBoxColumn105.HeaderText = "PD Result"
        Me.DataGridViewTextBoxColumn105.Name = "DataGridViewTextBoxColumn105"
        '
        'DataGridViewTextBoxColumn106
        '
        Me.DataGridViewTextBoxColumn106.DataPropertyName = "Foetal Count"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn106.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn106.HeaderText = "Foetal Count"
        Me.DataGridViewTextBoxColumn106.Name = "DataGridViewTextBoxColumn106"
        Me.DataGridViewTextBoxColumn106.Width = 70
        '
        'DataGridViewTextBoxColumn107
        '
        Me.DataGridViewTextBoxColumn107.DataPropertyName = "Age of Foetus"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn107.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn107.HeaderText = "Age of Foetus"
        Me.DataGridViewTextBoxColumn107.Name = "DataGridViewTextBoxColumn107"
        Me.DataGridViewTextBoxColumn107.Width = 70
        '
        'DataGridViewTextBoxColumn108
        '
        Me.DataGridViewTextBoxColumn108.DataPropertyName = "Gestation"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn108.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn108.HeaderText = "Gestation"
        Me.DataGridViewTextBoxColumn108.Name = "DataGridViewTextBoxColumn108"
        Me.DataGridViewTextBoxColumn108.Width = 70
        '
        'DataGridViewTextBoxColumn109
        '
        Me.DataGridViewTextBoxColumn109.DataPropertyName = "Calving Due"
        Me.DataGridViewTextBoxColumn109.HeaderText = "Calving Due"
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        Me.DataGridViewTextBoxColumn109.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn109.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn109.Width = 90
        '
        'DataGridViewTextBoxColumn110
        '
        Me.DataGridViewTextBoxColumn110.DataPropertyName = "Comment"
        Me.DataGridViewTextBoxColumn110.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        Me.DataGridViewTextBoxColumn110.Width = 250
        '
        'PDsBindingSource
        '
        Me.PDsBindingSource.DataMember = "PDs"
        Me.PDsBindingSource.DataSource = Me.DataSetAnimals
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(24, 24)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(66, 13)
        Me.Label68.TabIndex = 155
        Me.Label68.Text = "Ear Number:"
        '
        'TextBoxPDsEarNumber
        '
        Me.TextBoxPDsEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxPDsEarNumber.Enabled = False
        Me.TextBoxPDsEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxPDsEarNumber.Name = "TextBoxPDsEarNumber"
        Me.TextBoxPDsEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxPDsEarNumber.TabIndex = 156
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage10.Controls.Add(Me.TextBoxConditionScore)
        Me.TabPage10.Controls.Add(Me.Label71)
        Me.TabPage10.Controls.Add(Me.Label69)
        Me.TabPage10.Controls.Add(Me.Label70)
        Me.TabPage10.Controls.Add(Me.TextBoxCalvingsEarNumber)
        Me.TabPage10.Controls.Add(Me.CheckBoxShowCalves)
        Me.TabPage10.Controls.Add(Me.ClassDataGridView8)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(599, 418)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "Calvings"
        '
        'TextBoxConditionScore
        '
        Me.TextBoxConditionScore.Location = New System.Drawing.Point(127, 47)
        Me.TextBoxConditionScore.Name = "TextBoxConditionScore"
        Me.TextBoxConditionScore.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxConditionScore.TabIndex = 161
        Me.TextBoxConditionScore.Tag = "###0.00"
        Me.TextBoxConditionScore.Text = "0.00"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label71.Location = New System.Drawing.Point(24, 76)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(50, 13)
        Me.Label71.TabIndex = 162
        Me.Label71.Text = "Calvings:"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(24, 24)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(66, 13)
        Me.Label69.TabIndex = 158
        Me.Label69.Text = "Ear Number:"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label70.Location = New System.Drawing.Point(24, 50)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(85, 13)
        Me.Label70.TabIndex = 160
        Me.Label70.Text = "Condition Score:"
        '
        'TextBoxCalvingsEarNumber
        '
        Me.TextBoxCalvingsEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxCalvingsEarNumber.Enabled = False
        Me.TextBoxCalvingsEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxCalvingsEarNumber.Name = "TextBoxCalvingsEarNumber"
        Me.TextBoxCalvingsEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxCalvingsEarNumber.TabIndex = 159
        '
        'CheckBoxShowCalves
        '
        Me.CheckBoxShowCalves.AutoSize = True
        Me.CheckBoxShowCalves.Location = New System.Drawing.Point(127, 76)
        Me.CheckBoxShowCalves.Name = "CheckBoxShowCalves"
        Me.CheckBoxShowCalves.Size = New System.Drawing.Size(91, 17)
        Me.CheckBoxShowCalves.TabIndex = 163
        Me.CheckBoxShowCalves.Text = "Show Calves:"
        Me.CheckBoxShowCalves.UseVisualStyleBackColor = True
        '
        'ClassDataGridView8
        '
        Me.ClassDataGridView8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView8.AutoGenerateColumns = False
        Me.ClassDataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView8.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn111, Me.DataGridViewTextBoxColumn112, Me.DataGridViewTextBoxColumn113, Me.DataGridViewTextBoxColumn114, Me.DataGridViewTextBoxColumn115, Me.DataGridViewTextBoxColumn116, Me.DataGridViewTextBoxColumn117, Me.DataGridViewTextBoxColumn118, Me.DataGridViewTextBoxColumn119, Me.DataGridViewTextBoxColumn120, Me.DataGridViewTextBoxColumn121, Me.DataGridViewTextBoxColumn122, Me.DataGridViewTextBoxColumn123, Me.DataGridViewTextBoxColumn124, Me.DataGridViewTextBoxColumn125, Me.DataGridViewTextBoxColumn126, Me.DataGridViewTextBoxColumn127, Me.DataGridViewTextBoxColumn128, Me.DataGridViewTextBoxColumn129, Me.DataGridViewTextBoxColumn130, Me.DataGridViewTextBoxColumn131, Me.DataGridViewTextBoxColumn132, Me.DataGridViewTextBoxColumn133, Me.DataGridViewTextBoxColumn134, Me.DataGridViewTextBoxColumn135, Me.DataGridViewTextBoxColumn136, Me.DataGridViewTextBoxColumn137, Me.DataGridViewTextBoxColumn138, Me.DataGridViewTextBoxColumn139, Me.DataGridViewTextBoxColumn140, Me.DataGridViewTextBoxColumn141, Me.DataGridViewTextBoxColumn142, Me.DataGridViewTextBoxColumn143, Me.DataGridViewTextBoxColumn144, Me.DataGridViewTextBoxColumn145, Me.DataGridViewTextBoxColumn146, Me.DataGridViewTextBoxColumn147, Me.DataGridViewTextBoxColumn148, Me.DataGridViewTextBoxColumn149, Me.DataGridViewTextBoxColumn150, Me.DataGridViewTextBoxColumn151, Me.DataGridViewTextBoxColumn152, Me.DataGridViewTextBoxColumn153, Me.DataGridViewTextBoxColumn154, Me.DataGridViewTextBoxColumn155, Me.DataGridViewTextBoxColumn156, Me.DataGridViewTextBoxColumn157, Me.DataGridViewTextBoxColumn158, Me.DataGridViewTextBoxColumn159, Me.DataGridViewTextBoxColumn160, Me.DataGridViewTextBoxColumn161, Me.DataGridViewTextBoxColumn162, Me.DataGridViewTextBoxColumn163, Me.DataGridViewTextBoxColumn164, Me.DataGridViewTextBoxColumn165, Me.DataGridViewTextBoxColumn166, Me.DataGridViewTextBoxColumn167, Me.DataGridViewTextBoxColumn168, Me.DataGridViewTextBoxColumn169})
        Me.ClassDataGridView8.DataSource = Me.CalvingsBindingSource
        Me.ClassDataGridView8.Location = New System.Drawing.Point(27, 125)
        Me.ClassDataGridView8.Name = "ClassDataGridView8"
        Me.ClassDataGridView8.RowHeadersWidth = 31
        Me.ClassDataGridView8.Size = New System.Drawing.Size(546, 274)
        Me.ClassDataGridView8.TabIndex = 164
        '
        'DataGridViewTextBoxColumn111
        '
        Me.DataGridViewTextBoxColumn111.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn111.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        Me.DataGridViewTextBoxColumn111.Visible = False
        '
        'DataGridViewTextBoxColumn112
        '
        Me.DataGridViewTextBoxColumn112.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn112.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        Me.DataGridViewTextBoxColumn112.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn112.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn112.Width = 90
        '
        'DataGridViewTextBoxColumn113
        '
        Me.DataGridViewTextBoxColumn113.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn113.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        Me.DataGridViewTextBoxColumn113.Visible = False
        '
        'DataGridViewTextBoxColumn114
        '
        Me.DataGridViewTextBoxColumn114.DataPropertyName = "No of Calves"
        Me.DataGridViewTextBoxColumn114.HeaderText = "No of Calves"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        Me.DataGridViewTextBoxColumn114.Visible = False
        Me.DataGridViewTextBoxColumn114.Width = 50
        '
        'DataGridViewTextBoxColumn115
        '
        Me.DataGridViewTextBoxColumn115.DataPropertyName = "Score Code"
        Me.DataGridViewTextBoxColumn115.HeaderText = "Score Code"
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        Me.DataGridViewTextBoxColumn115.Visible = False
        '
        'DataGridViewTextBoxColumn116
        '
        Me.DataGridViewTextBoxColumn116.DataPropertyName = "Desc"
        Me.DataGridViewTextBoxColumn116.HeaderText = "Calving Score"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        Me.DataGridViewTextBoxColumn116.Visible = False
        '
        'DataGridViewTextBoxColumn117
        '
        Me.DataGridViewTextBoxColumn117.DataPropertyName = "Bull Used"
        Me.DataGridViewTextBoxColumn117.HeaderText = "Bull Used"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        Me.DataGridViewTextBoxColumn117.Visible = False
        '
        'DataGridViewTextBoxColumn118
        '
        Me.DataGridViewTextBoxColumn118.DataPropertyName = "Ear Number"
        Me.DataGridViewTextBoxColumn118.HeaderText = "Sire"
        Me.DataGridViewTextBoxColumn118.Name = "DataGridViewTextBoxColumn118"
        Me.DataGridViewTextBoxColumn118.Visible = False
        '
        'DataGridViewTextBoxColumn119
        '
        Me.DataGridViewTextBoxColumn119.DataPropertyName = "Cow Docility"
        Me.DataGridViewTextBoxColumn119.HeaderText = "Cow Docility Code"
        Me.DataGridViewTextBoxColumn119.Name = "DataGridViewTextBoxColumn119"
        Me.DataGridViewTextBoxColumn119.Visible = False
        '
        'DataGridViewTextBoxColumn120
        '
        Me.DataGridViewTextBoxColumn120.DataPropertyName = "Expr1"
        Me.DataGridViewTextBoxColumn120.HeaderText = "Cow Docility"
        Me.DataGridViewTextBoxColumn120.Name = "DataGridViewTextBoxColumn120"
        Me.DataGridViewTextBoxColumn120.Visible = False
        '
        'DataGridViewTextBoxColumn121
        '
        Me.DataGridViewTextBoxColumn121.DataPropertyName = "Caesarean"
        Me.DataGridViewTextBoxColumn121.FalseValue = "0"
        Me.DataGridViewTextBoxColumn121.HeaderText = "Caesarean"
        Me.DataGridViewTextBoxColumn121.Name = "DataGridViewTextBoxColumn121"
        Me.DataGridViewTextBoxColumn121.TrueValue = "1"
        Me.DataGridViewTextBoxColumn121.Visible = False
        Me.DataGridViewTextBoxColumn121.Width = 70
        '
        'DataGridViewTextBoxColumn122
        '
        Me.DataGridViewTextBoxColumn122.DataPropertyName = "Malpresentation"
        Me.DataGridViewTextBoxColumn122.FalseValue = "0"
        Me.DataGridViewTextBoxColumn122.HeaderText = "Malpresentation"
        Me.DataGridViewTextBoxColumn122.Name = "DataGridViewTextBoxColumn122"
        Me.DataGridViewTextBoxColumn122.TrueValue = "1"
        Me.DataGridViewTextBoxColumn122.Visible = False
        Me.DataGridViewTextBoxColumn122.Width = 90
        '
        'DataGridViewTextBoxColumn123
        '
        Me.DataGridViewTextBoxColumn123.DataPropertyName = "Calf 1 ID"
        DataGridViewCellStyle15.NullValue = " "
        Me.DataGridViewTextBoxColumn123.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn123.HeaderText = "Calf 1 ID"
        Me.DataGridViewTextBoxColumn123.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn123.Name = "DataGridViewTextBoxColumn123"
        Me.DataGridViewTextBoxColumn123.Visible = False
        '
        'DataGridViewTextBoxColumn124
        '
        Me.DataGridViewTextBoxColumn124.DataPropertyName = "Calf 1 Tag"
        DataGridViewCellStyle16.NullValue = " "
        Me.DataGridViewTextBoxColumn124.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn124.HeaderText = "Calf 1 Tag"
        Me.DataGridViewTextBoxColumn124.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn124.Name = "DataGridViewTextBoxColumn124"
        Me.DataGridViewTextBoxColumn124.Visible = False
        Me.DataGridViewTextBoxColumn124.Width = 150
        '
        'DataGridViewTextBoxColumn125
        '
        Me.DataGridViewTextBoxColumn125.DataPropertyName = "Calf 1 Sex"
        Me.DataGridViewTextBoxColumn125.HeaderText = "Calf 1 Sex Code"
        Me.DataGridViewTextBoxColumn125.Name = "DataGridViewTextBoxColumn125"
        Me.DataGridViewTextBoxColumn125.Visible = False
        '
        'DataGridViewTextBoxColumn126
        '
        Me.DataGridViewTextBoxColumn126.DataPropertyName = "Expr2"
        Me.DataGridViewTextBoxColumn126.HeaderText = "Calf 1 Sex"
        Me.DataGridViewTextBoxColumn126.Name = "DataGridViewTextBoxColumn126"
        Me.DataGridViewTextBoxColumn126.Visible = False
        '
        'DataGridViewTextBoxColumn127
        '
        Me.DataGridViewTextBoxColumn127.DataPropertyName = "Calf 1 Colour"
        Me.DataGridViewTextBoxColumn127.HeaderText = "Calf 1 Colour Code"
        Me.DataGridViewTextBoxColumn127.Name = "DataGridViewTextBoxColumn127"
        Me.DataGridViewTextBoxColumn127.Visible = False
        '
        'DataGridViewTextBoxColumn128
        '
        Me.DataGridViewTextBoxColumn128.DataPropertyName = "Expr3"
        Me.DataGridViewTextBoxColumn128.HeaderText = "Calf 1 Colour"
        Me.DataGridViewTextBoxColumn128.Name = "DataGridViewTextBoxColumn128"
        Me.DataGridViewTextBoxColumn128.Visible = False
        '
        'DataGridViewTextBoxColumn129
        '
        Me.DataGridViewTextBoxColumn129.DataPropertyName = "Calf 1 Vigour"
        Me.DataGridViewTextBoxColumn129.HeaderText = "Calf 1 Vigour Code"
        Me.DataGridViewTextBoxColumn129.Name = "DataGridViewTextBoxColumn129"
        Me.DataGridViewTextBoxColumn129.Visible = False
        '
        'DataGridViewTextBoxColumn130
        '
        Me.DataGridViewTextBoxColumn130.DataPropertyName = "Expr4"
        Me.DataGridViewTextBoxColumn130.HeaderText = "Calf 1 Vigour"
        Me.DataGridViewTextBoxColumn130.Name = "DataGridViewTextBoxColumn130"
        Me.DataGridViewTextBoxColumn130.Visible = False
        '
        'DataGridViewTextBoxColumn131
        '
        Me.DataGridViewTextBoxColumn131.DataPropertyName = "Calf 1 Size"
        Me.DataGridViewTextBoxColumn131.HeaderText = "Calf 1 Size Code"
        Me.DataGridViewTextBoxColumn131.Name = "DataGridViewTextBoxColumn131"
        Me.DataGridViewTextBoxColumn131.Visible = False
        '
        'DataGridViewTextBoxColumn132
        '
        Me.DataGridViewTextBoxColumn132.DataPropertyName = "Expr5"
        Me.DataGridViewTextBoxColumn132.HeaderText = "Calf 1 Size"
        Me.DataGridViewTextBoxColumn132.Name = "DataGridViewTextBoxColumn132"
        Me.DataGridViewTextBoxColumn132.Visible = False
        '
        'DataGridViewTextBoxColumn133
        '
        Me.DataGridViewTextBoxColumn133.DataPropertyName = "Calf 1 Status"
        Me.DataGridViewTextBoxColumn133.HeaderText = "Calf 1 Status Code"
        Me.DataGridViewTextBoxColumn133.Name = "DataGridViewTextBoxColumn133"
        Me.DataGridViewTextBoxColumn133.Visible = False
        '
        'DataGridViewTextBoxColumn134
        '
        Me.DataGridViewTextBoxColumn134.DataPropertyName = "Expr6"
        Me.DataGridViewTextBoxColumn134.HeaderText = "Calf 1 Status"
        Me.DataGridViewTextBoxColumn134.Name = "DataGridViewTextBoxColumn134"
        Me.DataGridViewTextBoxColumn134.Visible = False
        '
        'DataGridViewTextBoxColumn135
        '
        Me.DataGridViewTextBoxColumn135.DataPropertyName = "Calf 2 ID"
        DataGridViewCellStyle17.NullValue = " "
        Me.DataGridViewTextBoxColumn135.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn135.HeaderText = "Calf 2 ID"
        Me.DataGridViewTextBoxColumn135.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn135.Name = "DataGridViewTextBoxColumn135"
        Me.DataGridViewTextBoxColumn135.Visible = False
        '
        'DataGridViewTextBoxColumn136
        '
        Me.DataGridViewTextBoxColumn136.DataPropertyName = "Calf 2 Tag"
        DataGridViewCellStyle18.NullValue = " "
        Me.DataGridViewTextBoxColumn136.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn136.HeaderText = "Calf 2 Tag"
        Me.DataGridViewTextBoxColumn136.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn136.Name = "DataGridViewTextBoxColumn136"
        Me.DataGridViewTextBoxColumn136.Visible = False
        Me.DataGridViewTextBoxColumn136.Width = 150
        '
        'DataGridViewTextBoxColumn137
        '
        Me.DataGridViewTextBoxColumn137.DataPropertyName = "Calf 2 Sex"
        Me.DataGridViewTextBoxColumn137.HeaderText = "Calf 2 Sex Code"
        Me.DataGridViewTextBoxColumn137.Name = "DataGridViewTextBoxColumn137"
        Me.DataGridViewTextBoxColumn137.Visible = False
        '
        'DataGridViewTextBoxColumn138
        '
        Me.DataGridViewTextBoxColumn138.DataPropertyName = "Expr7"
        Me.DataGridViewTextBoxColumn138.HeaderText = "Calf 2 Sex"
        Me.DataGridViewTextBoxColumn138.Name = "DataGridViewTextBoxColumn138"
        Me.DataGridViewTextBoxColumn138.Visible = False
        '
        'DataGridViewTextBoxColumn139
        '
        Me.DataGridViewTextBoxColumn139.DataPropertyName = "Calf 2 Colour"
        Me.DataGridViewTextBoxColumn139.HeaderText = "Calf 2 Colour Code"
        Me.DataGridViewTextBoxColumn139.Name = "DataGridViewTextBoxColumn139"
        Me.DataGridViewTextBoxColumn139.Visible = False
        '
        'DataGridViewTextBoxColumn140
        '
        Me.DataGridViewTextBoxColumn140.DataPropertyName = "Expr8"
        Me.DataGridViewTextBoxColumn140.HeaderText = "Calf 2 Colour"
        Me.DataGridViewTextBoxColumn140.Name = "DataGridViewTextBoxColumn140"
        Me.DataGridViewTextBoxColumn140.Visible = False
        '
        'DataGridViewTextBoxColumn141
        '
        Me.DataGridViewTextBoxColumn141.DataPropertyName = "Calf 2 Vigour"
        Me.DataGridViewTextBoxColumn141.HeaderText = "Calf 2 Vigour Code"
        Me.DataGridViewTextBoxColumn141.Name = "DataGridViewTextBoxColumn141"
        Me.DataGridViewTextBoxColumn141.Visible = False
        '
        'DataGridViewTextBoxColumn142
        '
        Me.DataGridViewTextBoxColumn142.DataPropertyName = "Expr9"
        Me.DataGridViewTextBoxColumn142.HeaderText = "Calf 2 Vigour"
        Me.DataGridViewTextBoxColumn142.Name = "DataGridViewTextBoxColumn142"
        Me.DataGridViewTextBoxColumn142.Visible = False
        '
        'DataGridViewTextBoxColumn143
        '
        Me.DataGridViewTextBoxColumn143.DataPropertyName = "Calf 2 Size"
        Me.DataGridViewTextBoxColumn143.HeaderText = "Calf 2 Size Code"
        Me.DataGridViewTextBoxColumn143.Name = "DataGridViewTextBoxColumn143"
        Me.DataGridViewTextBoxColumn143.Visible = False
        '
        'DataGridViewTextBoxColumn144
        '
        Me.DataGridViewTextBoxColumn144.DataPropertyName = "Expr10"
        Me.DataGridViewTextBoxColumn144.HeaderText = "Calf 2 Size"
        Me.DataGridViewTextBoxColumn144.Name = "DataGridViewTextBoxColumn144"
        Me.DataGridViewTextBoxColumn144.Visible = False
        '
        'DataGridViewTextBoxColumn145
        '
        Me.DataGridViewTextBoxColumn145.DataPropertyName = "Calf 2 Status"
        Me.DataGridViewTextBoxColumn145.HeaderText = "Calf 2 Status Code"
        Me.DataGridViewTextBoxColumn145.Name = "DataGridViewTextBoxColumn145"
        Me.DataGridViewTextBoxColumn145.Visible = False
        '
        'DataGridViewTextBoxColumn146
        '
        Me.DataGridViewTextBoxColumn146.DataPropertyName = "Expr11"
        Me.DataGridViewTextBoxColumn146.HeaderText = "Calf 2 Status"
        Me.DataGridViewTextBoxColumn146.Name = "DataGridViewTextBoxColumn146"
        Me.DataGridViewTextBoxColumn146.Visible = False
        '
        'DataGridViewTextBoxColumn147
        '
        Me.DataGridViewTextBoxColumn147.DataPropertyName = "Calf 3 ID"
        DataGridViewCellStyle19.NullValue = " "
        Me.DataGridViewTextBoxColumn147.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn147.HeaderText = "Calf 3 ID"
        Me.DataGridViewTextBoxColumn147.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn147.Name = "DataGridViewTextBoxColumn147"
        Me.DataGridViewTextBoxColumn147.Visible = False
        '
        'DataGridViewTextBoxColumn148
        '
        Me.DataGridViewTextBoxColumn148.DataPropertyName = "Calf 3 Tag"
        DataGridViewCellStyle20.NullValue = " "
        Me.DataGridViewTextBoxColumn148.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn148.HeaderText = "Calf 3 Tag"
        Me.DataGridViewTextBoxColumn148.MaxInputLength = 20
        Me.DataGridViewTextBoxColumn148.Name = "DataGridViewTextBoxColumn148"
        Me.DataGridViewTextBoxColumn148.Visible = False
        Me.DataGridViewTextBoxColumn148.Width = 150
        '
        'DataGridViewTextBoxColumn149
        '
        Me.DataGridViewTextBoxColumn149.DataPropertyName = "Calf 3 Sex"
        Me.DataGridViewTextBoxColumn149.HeaderText = "Calf 3 Sex Code"
        Me.DataGridViewTextBoxColumn149.Name = "DataGridViewTextBoxColumn149"
        Me.DataGridViewTextBoxColumn149.Visible = False
        '
        'DataGridViewTextBoxColumn150
        '
        Me.DataGridViewTextBoxColumn150.DataPropertyName = "Expr12"
        Me.DataGridViewTextBoxColumn150.HeaderText = "Calf 3 Sex"
        Me.DataGridViewTextBoxColumn150.Name = "DataGridViewTextBoxColumn150"
        Me.DataGridViewTextBoxColumn150.Visible = False
        '
        'DataGridViewTextBoxColumn151
        '
        Me.DataGridViewTextBoxColumn151.DataPropertyName = "Calf 3 Colour"
        Me.DataGridViewTextBoxColumn151.HeaderText = "Calf 3 Colour Code"
        Me.DataGridViewTextBoxColumn151.Name = "DataGridViewTextBoxColumn151"
        Me.DataGridViewTextBoxColumn151.Visible = False
        '
        'DataGridViewTextBoxColumn152
        '
        Me.DataGridViewTextBoxColumn152.DataPropertyName = "Expr13"
        Me.DataGridViewTextBoxColumn152.HeaderText = "Calf 3 Colour"
        Me.DataGridViewTextBoxColumn152.Name = "DataGridViewTextBoxColumn152"
        Me.DataGridViewTextBoxColumn152.Visible = False
        '
        'DataGridViewTextBoxColumn153
        '
        Me.DataGridViewTextBoxColumn153.DataPropertyName = "Calf 3 Vigour"
        Me.DataGridViewTextBoxColumn153.HeaderText = "Calf 3 Vigour Code"
        Me.DataGridViewTextBoxColumn153.Name = "DataGridViewTextBoxColumn153"
        Me.DataGridViewTextBoxColumn153.Visible = False
        '
        'DataGridViewTextBoxColumn154
        '
        Me.DataGridViewTextBoxColumn154.DataPropertyName = "Expr14"
        Me.DataGridViewTextBoxColumn154.HeaderText = "Calf 3 Vigour"
        Me.DataGridViewTextBoxColumn154.Name = "DataGridViewTextBoxColumn154"
        Me.DataGridViewTextBoxColumn154.Visible = False
        '
        'DataGridViewTextBoxColumn155
        '
        Me.DataGridViewTextBoxColumn155.DataPropertyName = "Calf 3 Size"
        Me.DataGridViewTextBoxColumn155.HeaderText = "Calf 3 Size Code"
        Me.DataGridViewTextBoxColumn155.Name = "DataGridViewTextBoxColumn155"
        Me.DataGridViewTextBoxColumn155.Visible = False
        '
        'DataGridViewTextBoxColumn156
        '
        Me.DataGridViewTextBoxColumn156.DataPropertyName = "Expr15"
        Me.DataGridViewTextBoxColumn156.HeaderText = "Calf 3 Size"
        Me.DataGridViewTextBoxColumn156.Name = "DataGridViewTextBoxColumn156"
        Me.DataGridViewTextBoxColumn156.Visible = False
        '
        'DataGridViewTextBoxColumn157
        '
        Me.DataGridViewTextBoxColumn157.DataPropertyName = "Calf 3 Status"
        Me.DataGridViewTextBoxColumn157.HeaderText = "Calf 3 Status Code"
        Me.DataGridViewTextBoxColumn157.Name = "DataGridViewTextBoxColumn157"
        Me.DataGridViewTextBoxColumn157.Visible = False
        '
        'DataGridViewTextBoxColumn158
        '
        Me.DataGridViewTextBoxColumn158.DataPropertyName = "Expr16"
        Me.DataGridViewTextBoxColumn158.HeaderText = "Calf 3 Status"
        Me.DataGridViewTextBoxColumn158.Name = "DataGridViewTextBoxColumn158"
        Me.DataGridViewTextBoxColumn158.Visible = False
        '
        'DataGridViewTextBoxColumn159
        '
        Me.DataGridViewTextBoxColumn159.DataPropertyName = "Peak Yield"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "####.00"
        Me.DataGridViewTextBoxColumn159.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn159.HeaderText = "Peak Yield"
        Me.DataGridViewTextBoxColumn159.Name = "DataGridViewTextBoxColumn159"
        Me.DataGridViewTextBoxColumn159.Width = 70
        '
        'DataGridViewTextBoxColumn160
        '
        Me.DataGridViewTextBoxColumn160.DataPropertyName = "Total Yield"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "####.00"
        Me.DataGridViewTextBoxColumn160.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn160.HeaderText = "Total Yield"
        Me.DataGridViewTextBoxColumn160.Name = "DataGridViewTextBoxColumn160"
        Me.DataGridViewTextBoxColumn160.Width = 70
        '
        'DataGridViewTextBoxColumn161
        '
        Me.DataGridViewTextBoxColumn161.DataPropertyName = "305 Day Yield"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "####.00"
        Me.DataGridViewTextBoxColumn161.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn161.HeaderText = "305 Day Yield"
        Me.DataGridViewTextBoxColumn161.Name = "DataGridViewTextBoxColumn161"
        Me.DataGridViewTextBoxColumn161.Width = 70
        '
        'DataGridViewTextBoxColumn162
        '
        Me.DataGridViewTextBoxColumn162.DataPropertyName = "Butterfat"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "####.00"
        Me.DataGridViewTextBoxColumn162.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn162.HeaderText = "Butterfat"
        Me.DataGridViewTextBoxColumn162.Name = "DataGridViewTextBoxColumn162"
        Me.DataGridViewTextBoxColumn162.Width = 70
        '
        'DataGridViewTextBoxColumn163
        '
        Me.DataGridViewTextBoxColumn163.DataPropertyName = "Protein"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "####.00"
        Me.DataGridViewTextBoxColumn163.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn163.HeaderText = "Protein"
        Me.DataGridViewTextBoxColumn163.Name = "DataGridViewTextBoxColumn163"
        Me.DataGridViewTextBoxColumn163.Width = 70
        '
        'DataGridViewTextBoxColumn164
        '
        Me.DataGridViewTextBoxColumn164.DataPropertyName = "Lactose"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "####.00"
        Me.DataGridViewTextBoxColumn164.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn164.HeaderText = "Lactose"
        Me.DataGridViewTextBoxColumn164.Name = "DataGridViewTextBoxColumn164"
        Me.DataGridViewTextBoxColumn164.Width = 70
        '
        'DataGridViewTextBoxColumn165
        '
        Me.DataGridViewTextBoxColumn165.DataPropertyName = "Cell Count"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "####.00"
        Me.DataGridViewTextBoxColumn165.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn165.HeaderText = "Cell Count"
        Me.DataGridViewTextBoxColumn165.Name = "DataGridViewTextBoxColumn165"
        Me.DataGridViewTextBoxColumn165.Width = 70
        '
        'DataGridViewTextBoxColumn166
        '
        Me.DataGridViewTextBoxColumn166.DataPropertyName = "Times Milked"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn166.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn166.HeaderText = "Times Milked"
        Me.DataGridViewTextBoxColumn166.Name = "DataGridViewTextBoxColumn166"
        Me.DataGridViewTextBoxColumn166.Width = 70
        '
        'DataGridViewTextBoxColumn167
        '
        Me.DataGridViewTextBoxColumn167.DataPropertyName = "Production Index"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "####.00"
        Me.DataGridViewTextBoxColumn167.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn167.HeaderText = "Production Index"
        Me.DataGridViewTextBoxColumn167.Name = "DataGridViewTextBoxColumn167"
        Me.DataGridViewTextBoxColumn167.Width = 70
        '
        'DataGridViewTextBoxColumn168
        '
        Me.DataGridViewTextBoxColumn168.DataPropertyName = "Dried Off"
        Me.DataGridViewTextBoxColumn168.HeaderText = "Dried Off"
        Me.DataGridViewTextBoxColumn168.Name = "DataGridViewTextBoxColumn168"
        Me.DataGridViewTextBoxColumn168.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn168.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn168.Width = 90
        '
        'DataGridViewTextBoxColumn169
        '
        Me.DataGridViewTextBoxColumn169.DataPropertyName = "Comment"
        Me.DataGridViewTextBoxColumn169.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn169.Name = "DataGridViewTextBoxColumn169"
        Me.DataGridViewTextBoxColumn169.Width = 250
        '
        'CalvingsBindingSource
        '
        Me.CalvingsBindingSource.DataMember = "Calvings"
        Me.CalvingsBindingSource.DataSource = Me.DataSetAnimals
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage11.Controls.Add(Me.ClassDataGridView9)
        Me.TabPage11.Controls.Add(Me.Label72)
        Me.TabPage11.Controls.Add(Me.TextBoxWeighingsEarNumber)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(599, 418)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "Weighings"
        '
        'ClassDataGridView9
        '
        Me.ClassDataGridView9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassDataGridView9.AutoGenerateColumns = False
        Me.ClassDataGridView9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ClassDataGridView9.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn171, Me.DataGridViewTextBoxColumn172, Me.DataGridViewTextBoxColumn173, Me.DataGridViewTextboxColumn174, Me.DataGridViewTextboxColumn175, Me.DataGridViewTextBoxColumn176, Me.DataGridViewTextboxColumn177, Me.DataGridViewTextBoxColumn178})
        Me.ClassDataGridView9.DataSource = Me.WeighingsBindingSource
        Me.ClassDataGridView9.Location = New System.Drawing.Point(27, 125)
        Me.ClassDataGridView9.Name = "ClassDataGridView9"
        Me.ClassDataGridView9.RowHeadersWidth = 31
        Me.ClassDataGridView9.Size = New System.Drawing.Size(546, 274)
        Me.ClassDataGridView9.TabIndex = 167
        '
        'DataGridViewTextBoxColumn171
        '
        Me.DataGridViewTextBoxColumn171.DataPropertyName = "Animal Number"
        Me.DataGridViewTextBoxColumn171.HeaderText = "Animal Number"
        Me.DataGridViewTextBoxColumn171.Name = "DataGridViewTextBoxColumn171"
        Me.DataGridViewTextBoxColumn171.Visible = False
        '
        'DataGridViewTextBoxColumn172
        '
        Me.DataGridViewTextBoxColumn172.DataPropertyName = "Date"
        Me.DataGridViewTextBoxColumn172.HeaderText = "Date"
        Me.DataGridViewTextBoxColumn172.Name = "DataGridViewTextBoxColumn172"
        Me.DataGridViewTextBoxColumn172.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn172.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn172.Width = 90
        '
        'DataGridViewTextBoxColumn173
        '
        Me.DataGridViewTextBoxColumn173.DataPropertyName = "Sequence"
        Me.DataGridViewTextBoxColumn173.HeaderText = "Sequence"
        Me.DataGridViewTextBoxColumn173.Name = "DataGridViewTextBoxColumn173"
        Me.DataGridViewTextBoxColumn173.Visible = False
        '
        'DataGridViewTextboxColumn174
        '
        Me.DataGridViewTextboxColumn174.DataPropertyName = "Weight Type"
        Me.DataGridViewTextboxColumn174.HeaderText = "Weight Type Code"
        Me.DataGridViewTextboxColumn174.Name = "DataGridViewTextboxColumn174"
        Me.DataGridViewTextboxColumn174.Visible = False
        '
        'DataGridViewTextboxColumn175
        '
        Me.DataGridViewTextboxColumn175.DataPropertyName = "Desc"
        Me.DataGridViewTextboxColumn175.HeaderText = "Weight Type"
        Me.DataGridViewTextboxColumn175.Name = "DataGridViewTextboxColumn175"
        Me.DataGridViewTextboxColumn175.Width = 120
        '
        'DataGridViewTextBoxColumn176
        '
        Me.DataGridViewTextBoxColumn176.DataPropertyName = "Weight"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "####.00"
        Me.DataGridViewTextBoxColumn176.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn176.HeaderText = "Weight"
        Me.DataGridViewTextBoxColumn176.Name = "DataGridViewTextBoxColumn176"
        Me.DataGridViewTextBoxColumn176.Width = 70
        '
        'DataGridViewTextboxColumn177
        '
        Me.DataGridViewTextboxColumn177.DataPropertyName = "Creep Fed"
        Me.DataGridViewTextboxColumn177.FalseValue = "0"
        Me.DataGridViewTextboxColumn177.HeaderText = "Creep Fed"
        Me.DataGridViewTextboxColumn177.Name = "DataGridViewTextboxColumn177"
        Me.DataGridViewTextboxColumn177.TrueValue = "1"
        Me.DataGridViewTextboxColumn177.Width = 70
        '
        'DataGridViewTextBoxColumn178
        '
        Me.DataGridViewTextBoxColumn178.DataPropertyName = "Comment"
        DataGridViewCellStyle31.NullValue = " "
        Me.DataGridViewTextBoxColumn178.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn178.HeaderText = "Comment"
        Me.DataGridViewTextBoxColumn178.MaxInputLength = 30
        Me.DataGridViewTextBoxColumn178.Name = "DataGridViewTextBoxColumn178"
        Me.DataGridViewTextBoxColumn178.Width = 250
        '
        'WeighingsBindingSource
        '
        Me.WeighingsBindingSource.DataMember = "Weighings"
        Me.WeighingsBindingSource.DataSource = Me.DataSetAnimals
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(24, 24)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(66, 13)
        Me.Label72.TabIndex = 165
        Me.Label72.Text = "Ear Number:"
        '
        'TextBoxWeighingsEarNumber
        '
        Me.TextBoxWeighingsEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxWeighingsEarNumber.Enabled = False
        Me.TextBoxWeighingsEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxWeighingsEarNumber.Name = "TextBoxWeighingsEarNumber"
        Me.TextBoxWeighingsEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxWeighingsEarNumber.TabIndex = 166
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage12.Controls.Add(Me.TextBoxKillNumber)
        Me.TabPage12.Controls.Add(Me.Label80)
        Me.TabPage12.Controls.Add(Me.TextBoxCondemnedWeight)
        Me.TabPage12.Controls.Add(Me.Label76)
        Me.TabPage12.Controls.Add(Me.TextBoxSalePrice)
        Me.TabPage12.Controls.Add(Me.TextBoxDeadWeight)
        Me.TabPage12.Controls.Add(Me.Panel7)
        Me.TabPage12.Controls.Add(Me.CheckBoxUndoSale)
        Me.TabPage12.Controls.Add(Me.Label73)
        Me.TabPage12.Controls.Add(Me.TextBoxSalesEarNumber)
        Me.TabPage12.Controls.Add(Me.ButtonAddCullCode)
        Me.TabPage12.Controls.Add(Me.TextBoxSalesInvoiceNumber)
        Me.TabPage12.Controls.Add(Me.Label79)
        Me.TabPage12.Controls.Add(Me.TextBoxGrade)
        Me.TabPage12.Controls.Add(Me.Label77)
        Me.TabPage12.Controls.Add(Me.Panel5)
        Me.TabPage12.Controls.Add(Me.ComboBoxCullCode)
        Me.TabPage12.Controls.Add(Me.Label81)
        Me.TabPage12.Controls.Add(Me.Label74)
        Me.TabPage12.Controls.Add(Me.Label78)
        Me.TabPage12.Controls.Add(Me.Label75)
        Me.TabPage12.Controls.Add(Me.Panel6)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(599, 418)
        Me.TabPage12.TabIndex = 11
        Me.TabPage12.Text = "Sale"
        '
        'TextBoxKillNumber
        '
        Me.TextBoxKillNumber.Location = New System.Drawing.Point(127, 203)
        Me.TextBoxKillNumber.Name = "TextBoxKillNumber"
        Me.TextBoxKillNumber.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxKillNumber.TabIndex = 187
        Me.TextBoxKillNumber.Tag = "###0"
        Me.TextBoxKillNumber.Text = "0"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label80.Location = New System.Drawing.Point(24, 206)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(63, 13)
        Me.Label80.TabIndex = 186
        Me.Label80.Text = "Kill Number:"
        '
        'TextBoxCondemnedWeight
        '
        Me.TextBoxCondemnedWeight.Location = New System.Drawing.Point(127, 99)
        Me.TextBoxCondemnedWeight.Name = "TextBoxCondemnedWeight"
        Me.TextBoxCondemnedWeight.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxCondemnedWeight.TabIndex = 179
        Me.TextBoxCondemnedWeight.Tag = "###0.00"
        Me.TextBoxCondemnedWeight.Text = "0.00"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label76.Location = New System.Drawing.Point(24, 102)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(98, 13)
        Me.Label76.TabIndex = 178
        Me.Label76.Text = "Condemed Weight:"
        '
        'TextBoxSalePrice
        '
        Me.TextBoxSalePrice.Location = New System.Drawing.Point(127, 151)
        Me.TextBoxSalePrice.Name = "TextBoxSalePrice"
        Me.TextBoxSalePrice.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxSalePrice.TabIndex = 183
        Me.TextBoxSalePrice.Tag = "###0.00"
        Me.TextBoxSalePrice.Text = "0.00"
        '
        'TextBoxDeadWeight
        '
        Me.TextBoxDeadWeight.Location = New System.Drawing.Point(127, 125)
        Me.TextBoxDeadWeight.Name = "TextBoxDeadWeight"
        Me.TextBoxDeadWeight.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxDeadWeight.TabIndex = 181
        Me.TextBoxDeadWeight.Tag = "###0.00"
        Me.TextBoxDeadWeight.Text = "0.00"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.TextBoxBESDisposalRefNo)
        Me.Panel7.Controls.Add(Me.Label87)
        Me.Panel7.Controls.Add(Me.Label86)
        Me.Panel7.Controls.Add(Me.DateTimePickerBESDisposalDate)
        Me.Panel7.Controls.Add(Me.ComboBoxBESDisposalStatus)
        Me.Panel7.Controls.Add(Me.Label85)
        Me.Panel7.Location = New System.Drawing.Point(12, 251)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(521, 123)
        Me.Panel7.TabIndex = 199
        Me.Panel7.Visible = False
        '
        'TextBoxBESDisposalRefNo
        '
        Me.TextBoxBESDisposalRefNo.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxBESDisposalRefNo.Enabled = False
        Me.TextBoxBESDisposalRefNo.Location = New System.Drawing.Point(115, 56)
        Me.TextBoxBESDisposalRefNo.Name = "TextBoxBESDisposalRefNo"
        Me.TextBoxBESDisposalRefNo.Size = New System.Drawing.Size(85, 20)
        Me.TextBoxBESDisposalRefNo.TabIndex = 205
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label87.Location = New System.Drawing.Point(12, 59)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(87, 13)
        Me.Label87.TabIndex = 204
        Me.Label87.Text = "Disposal Ref No:"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label86.Location = New System.Drawing.Point(12, 33)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(83, 13)
        Me.Label86.TabIndex = 202
        Me.Label86.Text = "Date Submitted:"
        '
        'DateTimePickerBESDisposalDate
        '
        Me.DateTimePickerBESDisposalDate.CustomFormat = ""
        Me.DateTimePickerBESDisposalDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerBESDisposalDate.Location = New System.Drawing.Point(115, 30)
        Me.DateTimePickerBESDisposalDate.Name = "DateTimePickerBESDisposalDate"
        Me.DateTimePickerBESDisposalDate.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerBESDisposalDate.TabIndex = 203
        Me.DateTimePickerBESDisposalDate.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'ComboBoxBESDisposalStatus
        '
        Me.ComboBoxBESDisposalStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBESDisposalStatus.FormattingEnabled = True
        Me.ComboBoxBESDisposalStatus.Items.AddRange(New Object() {"To be Submitted", "Submitted"})
        Me.ComboBoxBESDisposalStatus.Location = New System.Drawing.Point(115, 4)
        Me.ComboBoxBESDisposalStatus.Name = "ComboBoxBESDisposalStatus"
        Me.ComboBoxBESDisposalStatus.Size = New System.Drawing.Size(169, 21)
        Me.ComboBoxBESDisposalStatus.TabIndex = 201
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(12, 7)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(83, 13)
        Me.Label85.TabIndex = 200
        Me.Label85.Text = "Disposal Status:"
        '
        'CheckBoxUndoSale
        '
        Me.CheckBoxUndoSale.AutoSize = True
        Me.CheckBoxUndoSale.Location = New System.Drawing.Point(307, 50)
        Me.CheckBoxUndoSale.Name = "CheckBoxUndoSale"
        Me.CheckBoxUndoSale.Size = New System.Drawing.Size(162, 17)
        Me.CheckBoxUndoSale.TabIndex = 174
        Me.CheckBoxUndoSale.Text = "Undo the Sale of this Animal:"
        Me.CheckBoxUndoSale.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(24, 24)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(66, 13)
        Me.Label73.TabIndex = 168
        Me.Label73.Text = "Ear Number:"
        '
        'TextBoxSalesEarNumber
        '
        Me.TextBoxSalesEarNumber.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSalesEarNumber.Enabled = False
        Me.TextBoxSalesEarNumber.Location = New System.Drawing.Point(127, 21)
        Me.TextBoxSalesEarNumber.Name = "TextBoxSalesEarNumber"
        Me.TextBoxSalesEarNumber.Size = New System.Drawing.Size(136, 20)
        Me.TextBoxSalesEarNumber.TabIndex = 169
        '
        'ButtonAddCullCode
        '
        Me.ButtonAddCullCode.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddCullCode.Location = New System.Drawing.Point(282, 73)
        Me.ButtonAddCullCode.Name = "ButtonAddCullCode"
        Me.ButtonAddCullCode.Size = New System.Drawing.Size(39, 21)
        Me.ButtonAddCullCode.TabIndex = 177
        Me.ButtonAddCullCode.Text = "Add:"
        Me.ButtonAddCullCode.UseVisualStyleBackColor = False
        '
        'TextBoxSalesInvoiceNumber
        '
        Me.TextBoxSalesInvoiceNumber.Location = New System.Drawing.Point(127, 177)
        Me.TextBoxSalesInvoiceNumber.Name = "TextBoxSalesInvoiceNumber"
        Me.TextBoxSalesInvoiceNumber.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxSalesInvoiceNumber.TabIndex = 185
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label79.Location = New System.Drawing.Point(24, 180)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(85, 13)
        Me.Label79.TabIndex = 184
        Me.Label79.Text = "Invoice Number:"
        '
        'TextBoxGrade
        '
        Me.TextBoxGrade.Location = New System.Drawing.Point(127, 229)
        Me.TextBoxGrade.Name = "TextBoxGrade"
        Me.TextBoxGrade.Size = New System.Drawing.Size(74, 20)
        Me.TextBoxGrade.TabIndex = 189
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(24, 128)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(73, 13)
        Me.Label77.TabIndex = 180
        Me.Label77.Text = "Dead Weight:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.RadioButtonSold)
        Me.Panel5.Controls.Add(Me.RadioButtonCulled)
        Me.Panel5.Location = New System.Drawing.Point(113, 44)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(173, 23)
        Me.Panel5.TabIndex = 171
        '
        'RadioButtonSold
        '
        Me.RadioButtonSold.AutoSize = True
        Me.RadioButtonSold.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButtonSold.Location = New System.Drawing.Point(93, 4)
        Me.RadioButtonSold.Name = "RadioButtonSold"
        Me.RadioButtonSold.Size = New System.Drawing.Size(49, 17)
        Me.RadioButtonSold.TabIndex = 173
        Me.RadioButtonSold.TabStop = True
        Me.RadioButtonSold.Text = "Sold:"
        Me.RadioButtonSold.UseVisualStyleBackColor = True
        '
        'RadioButtonCulled
        '
        Me.RadioButtonCulled.AutoSize = True
        Me.RadioButtonCulled.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RadioButtonCulled.Location = New System.Drawing.Point(15, 4)
        Me.RadioButtonCulled.Name = "RadioButtonCulled"
        Me.RadioButtonCulled.Size = New System.Drawing.Size(57, 17)
        Me.RadioButtonCulled.TabIndex = 172
        Me.RadioButtonCulled.TabStop = True
        Me.RadioButtonCulled.Text = "Culled:"
        Me.RadioButtonCulled.UseVisualStyleBackColor = True
        '
        'ComboBoxCullCode
        '
        Me.ComboBoxCullCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCullCode.FormattingEnabled = True
        Me.ComboBoxCullCode.Items.AddRange(New Object() {"(Please Select)"})
        Me.ComboBoxCullCode.Location = New System.Drawing.Point(127, 73)
        Me.ComboBoxCullCode.Name = "ComboBoxCullCode"
        Me.ComboBoxCullCode.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxCullCode.Sorted = True
        Me.ComboBoxCullCode.TabIndex = 176
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label81.Location = New System.Drawing.Point(24, 232)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(39, 13)
        Me.Label81.TabIndex = 188
        Me.Label81.Text = "Grade:"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(24, 50)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(34, 13)
        Me.Label74.TabIndex = 170
        Me.Label74.Text = "Type:"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label78.Location = New System.Drawing.Point(24, 154)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(58, 13)
        Me.Label78.TabIndex = 182
        Me.Label78.Text = "Sale Price:"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label75.Location = New System.Drawing.Point(24, 76)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(47, 13)
        Me.Label75.TabIndex = 175
        Me.Label75.Text = "Reason:"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.TextBoxSlaughterPremiumValue)
        Me.Panel6.Controls.Add(Me.Label82)
        Me.Panel6.Controls.Add(Me.DateTimePickerSlaughterPremiumDate)
        Me.Panel6.Controls.Add(Me.TextBoxReplacedBy)
        Me.Panel6.Controls.Add(Me.CheckBoxSlaughterPremium)
        Me.Panel6.Controls.Add(Me.Label83)
        Me.Panel6.Controls.Add(Me.Label84)
        Me.Panel6.Controls.Add(Me.DateTimePickerDateReplaced)
        Me.Panel6.Location = New System.Drawing.Point(12, 251)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(521, 123)
        Me.Panel6.TabIndex = 190
        '
        'TextBoxSlaughterPremiumValue
        '
        Me.TextBoxSlaughterPremiumValue.Location = New System.Drawing.Point(115, 82)
        Me.TextBoxSlaughterPremiumValue.Name = "TextBoxSlaughterPremiumValue"
        Me.TextBoxSlaughterPremiumValue.Size = New System.Drawing.Size(63, 20)
        Me.TextBoxSlaughterPremiumValue.TabIndex = 198
        Me.TextBoxSlaughterPremiumValue.Tag = "###0.00"
        Me.TextBoxSlaughterPremiumValue.Text = "0.00"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label82.Location = New System.Drawing.Point(12, 7)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(71, 13)
        Me.Label82.TabIndex = 191
        Me.Label82.Text = "Replaced By:"
        '
        'DateTimePickerSlaughterPremiumDate
        '
        Me.DateTimePickerSlaughterPremiumDate.CustomFormat = ""
        Me.DateTimePickerSlaughterPremiumDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerSlaughterPremiumDate.Location = New System.Drawing.Point(115, 56)
        Me.DateTimePickerSlaughterPremiumDate.Name = "DateTimePickerSlaughterPremiumDate"
        Me.DateTimePickerSlaughterPremiumDate.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerSlaughterPremiumDate.TabIndex = 196
        Me.DateTimePickerSlaughterPremiumDate.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'TextBoxReplacedBy
        '
        Me.TextBoxReplacedBy.Location = New System.Drawing.Point(115, 4)
        Me.TextBoxReplacedBy.Name = "TextBoxReplacedBy"
        Me.TextBoxReplacedBy.Size = New System.Drawing.Size(224, 20)
        Me.TextBoxReplacedBy.TabIndex = 192
        '
        'CheckBoxSlaughterPremium
        '
        Me.CheckBoxSlaughterPremium.AutoSize = True
        Me.CheckBoxSlaughterPremium.Location = New System.Drawing.Point(15, 59)
        Me.CheckBoxSlaughterPremium.Name = "CheckBoxSlaughterPremium"
        Me.CheckBoxSlaughterPremium.Size = New System.Drawing.Size(69, 17)
        Me.CheckBoxSlaughterPremium.TabIndex = 195
        Me.CheckBoxSlaughterPremium.Text = "Premium:"
        Me.CheckBoxSlaughterPremium.UseVisualStyleBackColor = True
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label83.Location = New System.Drawing.Point(12, 33)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(82, 13)
        Me.Label83.TabIndex = 193
        Me.Label83.Text = "Date Replaced:"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label84.Location = New System.Drawing.Point(12, 85)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(80, 13)
        Me.Label84.TabIndex = 197
        Me.Label84.Text = "Premium Value:"
        '
        'DateTimePickerDateReplaced
        '
        Me.DateTimePickerDateReplaced.CustomFormat = ""
        Me.DateTimePickerDateReplaced.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerDateReplaced.Location = New System.Drawing.Point(115, 30)
        Me.DateTimePickerDateReplaced.Name = "DateTimePickerDateReplaced"
        Me.DateTimePickerDateReplaced.Size = New System.Drawing.Size(85, 20)
        Me.DateTimePickerDateReplaced.TabIndex = 194
        Me.DateTimePickerDateReplaced.Value = New Date(2007, 6, 16, 0, 0, 0, 0)
        '
        'ReTaggingsTableAdapter
        '
        Me.ReTaggingsTableAdapter.ClearBeforeFill = True
        '
        'PremiumsTableAdapter
        '
        Me.PremiumsTableAdapter.ClearBeforeFill = True
        '
        'HealthTableAdapter
        '
        Me.HealthTableAdapter.ClearBeforeFill = True
        '
        'GroupsTableAdapter
        '
        Me.GroupsTableAdapter.ClearBeforeFill = True
        '
        'MovementsTableAdapter
        '
        Me.MovementsTableAdapter.ClearBeforeFill = True
        '
        'ServicesTableAdapter
        '
        Me.ServicesTableAdapter.ClearBeforeFill = True
        '
        'CalvingsTableAdapter
        '
        Me.CalvingsTableAdapter.ClearBeforeFill = True
        '
        'WeighingsTableAdapter
        '
        Me.WeighingsTableAdapter.ClearBeforeFill = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButtonPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonPrint.Location = New System.Drawing.Point(287, 463)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(56, 28)
        Me.ButtonPrint.TabIndex = 210
        Me.ButtonPrint.Text = "&Print"
        Me.ButtonPrint.UseVisualStyleBackColor = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PDsTableAdapter
        '
        Me.PDsTableAdapter.ClearBeforeFill = True
        '
        'frmAnimals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 497)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonNext)
        Me.Controls.Add(Me.ButtonFind)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonNew)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonPrevious)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAnimals"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Animal Records"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.ClassDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReTaggingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSetAnimals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.ClassDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PremiumsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.ClassDataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HealthBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.ClassDataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClassDataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MovementsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        CType(Me.ClassDataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServicesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        CType(Me.ClassDataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PDsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        CType(Me.ClassDataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalvingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        CType(Me.ClassDataGridView9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WeighingsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ButtonAddAlert As System.Windows.Forms.Button
    Friend WithEvents ComboBoxAlert As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxElectronicTag As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePickerDriedOff As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxComment As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOfficialTag As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAddColour As System.Windows.Forms.Button
    Friend WithEvents ComboBoxColour As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonAddBreed As System.Windows.Forms.Button
    Friend WithEvents ComboBoxBreed As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSex As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxAnimalNumber As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePickerDateOfBirth As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBoxEarNumber As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxSurrogateDamTag As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSurrogateDam As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGeneticDamTag As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGeneticDam As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGeneticSireTag As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGeneticSire As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTagsEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxShowSCPS As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonElectronically As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonManually As System.Windows.Forms.RadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxPremiumStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonCTSStylePassport As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonNewStylePassport As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOldStylePassport As System.Windows.Forms.RadioButton
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDateRegistered As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxSecondPremiumValue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFirstPremiumValue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBESBirthRefNo As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerBESBirthDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBoxBESBirthStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDateCastrated As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerFirstPremium As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerSecondPremium As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPremiumEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBoxTestType As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHorn As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHerdBookNo As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxSocietyStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDateNotified As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSocietyEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxLactose As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxButterfat As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTotalYield As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPreviousRecording As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCellCount As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxProtein As System.Windows.Forms.TextBox
    Friend WithEvents TextBox305DayYield As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPeakYield As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCurrentRecording As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRecordingEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBoxStock As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHealthEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxPurchasePrice As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMovementsEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxShowMovements As System.Windows.Forms.CheckBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPurchaseInvoiceNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents TextBoxServicesEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxStillborns As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFemaleTwins As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFemales As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWastes As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPositives As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxStockPrice As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMixedTwins As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMaleTwins As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMales As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxNegatives As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxServices As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCurrentStock As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGestation As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxOmitBull As System.Windows.Forms.CheckBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPDsEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxConditionScore As System.Windows.Forms.TextBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCalvingsEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxShowCalves As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents TextBoxWeighingsEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxKillNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCondemnedWeight As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSalePrice As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDeadWeight As System.Windows.Forms.TextBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxBESDisposalRefNo As System.Windows.Forms.TextBox
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerBESDisposalDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBoxBESDisposalStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxUndoSale As System.Windows.Forms.CheckBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSalesEarNumber As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAddCullCode As System.Windows.Forms.Button
    Friend WithEvents TextBoxSalesInvoiceNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGrade As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonSold As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCulled As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxCullCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxSlaughterPremiumValue As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerSlaughterPremiumDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBoxReplacedBy As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSlaughterPremium As System.Windows.Forms.CheckBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDateReplaced As System.Windows.Forms.DateTimePicker
    Friend WithEvents ReTaggingsTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.ReTaggingsTableAdapter
    Friend WithEvents PremiumsTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.PremiumsTableAdapter
    Friend WithEvents HealthTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.HealthTableAdapter
    Friend WithEvents GroupsTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.GroupsTableAdapter
    Friend WithEvents MovementsTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.MovementsTableAdapter
    Friend WithEvents ServicesTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.ServicesTableAdapter
    Friend WithEvents CalvingsTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.CalvingsTableAdapter
    Friend WithEvents WeighingsTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.WeighingsTableAdapter
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents PDsTableAdapter As BrisaTra.DataSetAnimalsTableAdapters.PDsTableAdapter
End Class
