Partial Class frmMenu2020
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu2020))
        Me.Ribbon1 = New System.Windows.Forms.Ribbon()
        Me.RibbonSeparator1 = New System.Windows.Forms.RibbonSeparator()
        Me.RiOrbNewBus = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RiOrbChBus = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RiOrbDelBus = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RibbonSeparator2 = New System.Windows.Forms.RibbonSeparator()
        Me.RiOrbSetup = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RiButDataFolder = New System.Windows.Forms.RibbonButton()
        Me.RiButSamples = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator3 = New System.Windows.Forms.RibbonSeparator()
        Me.RiOrbCopyData = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RibbonSeparator4 = New System.Windows.Forms.RibbonSeparator()
        Me.RiOrbBackup = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RiOrbRestore = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RibbonSeparator5 = New System.Windows.Forms.RibbonSeparator()
        Me.RiOrbMexit = New System.Windows.Forms.RibbonOrbMenuItem()
        Me.RiQButExit = New System.Windows.Forms.RibbonButton()
        Me.RiQButChBus = New System.Windows.Forms.RibbonButton()
        Me.RiTabHome = New System.Windows.Forms.RibbonTab()
        Me.RiPanAnimalRecs = New System.Windows.Forms.RibbonPanel()
        Me.RiButAnimals = New System.Windows.Forms.RibbonButton()
        Me.RiButLive = New System.Windows.Forms.RibbonButton()
        Me.RiButCows = New System.Windows.Forms.RibbonButton()
        Me.RiButCalves = New System.Windows.Forms.RibbonButton()
        Me.RiButBulls = New System.Windows.Forms.RibbonButton()
        Me.RiButDAnimals = New System.Windows.Forms.RibbonButton()
        Me.RiButDCows = New System.Windows.Forms.RibbonButton()
        Me.RiButDCalves = New System.Windows.Forms.RibbonButton()
        Me.RiButDBulls = New System.Windows.Forms.RibbonButton()
        Me.RiPanOccsRepro = New System.Windows.Forms.RibbonPanel()
        Me.RiButCalving = New System.Windows.Forms.RibbonButton()
        Me.RiButO03Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO03Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButFoster = New System.Windows.Forms.RibbonButton()
        Me.RiButServices = New System.Windows.Forms.RibbonButton()
        Me.RiButO19Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO19Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButPD = New System.Windows.Forms.RibbonButton()
        Me.RiButO13Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO13Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButCast = New System.Windows.Forms.RibbonButton()
        Me.RiButDryOff = New System.Windows.Forms.RibbonButton()
        Me.RiButWeaning = New System.Windows.Forms.RibbonButton()
        Me.RiButO20Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO20Calves = New System.Windows.Forms.RibbonButton()
        Me.RiPanOccsMov = New System.Windows.Forms.RibbonPanel()
        Me.RiButCull = New System.Windows.Forms.RibbonButton()
        Me.RiButO05Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO05Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO05Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButDeaths = New System.Windows.Forms.RibbonButton()
        Me.RiButO22Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButExtTfr = New System.Windows.Forms.RibbonButton()
        Me.RiButO07Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO07Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO07Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButGrpCh = New System.Windows.Forms.RibbonButton()
        Me.RiButO09Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO09Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO09Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButIntTfr = New System.Windows.Forms.RibbonButton()
        Me.RiButO11Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO11Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO11Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButMovement = New System.Windows.Forms.RibbonButton()
        Me.RiButO12Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO12Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO12Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButPurchases = New System.Windows.Forms.RibbonButton()
        Me.RiButO14Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO14Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO14Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButSales = New System.Windows.Forms.RibbonButton()
        Me.RiButO16Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO16Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO16Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButSalesRet = New System.Windows.Forms.RibbonButton()
        Me.RiButO17Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO17Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO17Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButSalesRetOth = New System.Windows.Forms.RibbonButton()
        Me.RiButO18Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO18Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO18Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiPanOccs = New System.Windows.Forms.RibbonPanel()
        Me.RiButAlerts = New System.Windows.Forms.RibbonButton()
        Me.RiButO01Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO01Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO01Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButArchive = New System.Windows.Forms.RibbonButton()
        Me.RiButO02Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO02Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO02Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButHealth = New System.Windows.Forms.RibbonButton()
        Me.RiButO10Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO10Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO10Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButReTag = New System.Windows.Forms.RibbonButton()
        Me.RiButO15Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO15Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO15Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButWeighings = New System.Windows.Forms.RibbonButton()
        Me.RiButO21Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButO21Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButO21Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiTabMaint = New System.Windows.Forms.RibbonTab()
        Me.RiPanBusPar = New System.Windows.Forms.RibbonPanel()
        Me.RiButBusPar = New System.Windows.Forms.RibbonButton()
        Me.RiButStartup = New System.Windows.Forms.RibbonButton()
        Me.RiPanCodeLists = New System.Windows.Forms.RibbonPanel()
        Me.RiButCoAddDed = New System.Windows.Forms.RibbonButton()
        Me.RiButCoAlert = New System.Windows.Forms.RibbonButton()
        Me.RiButCoBreeds = New System.Windows.Forms.RibbonButton()
        Me.RiButCoCalving = New System.Windows.Forms.RibbonButton()
        Me.RiButCoColours = New System.Windows.Forms.RibbonButton()
        Me.RiButCoCull = New System.Windows.Forms.RibbonButton()
        Me.RiButCoHauliers = New System.Windows.Forms.RibbonButton()
        Me.RiButCoLocn = New System.Windows.Forms.RibbonButton()
        Me.RiButCoUnits = New System.Windows.Forms.RibbonButton()
        Me.RiButCoEEs = New System.Windows.Forms.RibbonButton()
        Me.RiPanHealthPar = New System.Windows.Forms.RibbonPanel()
        Me.RiButHPCodes = New System.Windows.Forms.RibbonButton()
        Me.RiButHPPlans = New System.Windows.Forms.RibbonButton()
        Me.RiButHPDrugs = New System.Windows.Forms.RibbonButton()
        Me.RiButHPPharmacy = New System.Windows.Forms.RibbonButton()
        Me.RiPanFeedPar = New System.Windows.Forms.RibbonPanel()
        Me.RiButFPGroups = New System.Windows.Forms.RibbonButton()
        Me.RiButFPFeeds = New System.Windows.Forms.RibbonButton()
        Me.RiButFPFeedplan = New System.Windows.Forms.RibbonButton()
        Me.RiTabStatRec = New System.Windows.Forms.RibbonTab()
        Me.RiPanBCMS = New System.Windows.Forms.RibbonPanel()
        Me.RiButBCMSPar = New System.Windows.Forms.RibbonButton()
        Me.RiButBCMSMov = New System.Windows.Forms.RibbonButton()
        Me.RiButBCMSDeaths = New System.Windows.Forms.RibbonButton()
        Me.RiButBCMSReg = New System.Windows.Forms.RibbonButton()
        Me.RiButBCMSAudit = New System.Windows.Forms.RibbonButton()
        Me.RiButBCMSSubs = New System.Windows.Forms.RibbonButton()
        Me.RiPanOther = New System.Windows.Forms.RibbonPanel()
        Me.RiButOthPrem = New System.Windows.Forms.RibbonButton()
        Me.RiButOthBSReg = New System.Windows.Forms.RibbonButton()
        Me.RiPanScotEID = New System.Windows.Forms.RibbonPanel()
        Me.RiButScoPar = New System.Windows.Forms.RibbonButton()
        Me.RiButScoSub = New System.Windows.Forms.RibbonButton()
        Me.RiButScoAudit = New System.Windows.Forms.RibbonButton()
        Me.RiPanBES = New System.Windows.Forms.RibbonPanel()
        Me.RiButScoBirths = New System.Windows.Forms.RibbonButton()
        Me.RiButScoWgh = New System.Windows.Forms.RibbonButton()
        Me.RiButScoDisp = New System.Windows.Forms.RibbonButton()
        Me.RiPanSM = New System.Windows.Forms.RibbonPanel()
        Me.RiButScoMov = New System.Windows.Forms.RibbonButton()
        Me.RiButScoAlloc = New System.Windows.Forms.RibbonButton()
        Me.RiPanSMPlus = New System.Windows.Forms.RibbonPanel()
        Me.RiButSEIDReg = New System.Windows.Forms.RibbonButton()
        Me.RiButSEIDMov = New System.Windows.Forms.RibbonButton()
        Me.RiButSEIDDeath = New System.Windows.Forms.RibbonButton()
        Me.RiTabEID = New System.Windows.Forms.RibbonTab()
        Me.RiPanEID = New System.Windows.Forms.RibbonPanel()
        Me.RiButEIDPar = New System.Windows.Forms.RibbonButton()
        Me.RiButEIDtoReader = New System.Windows.Forms.RibbonButton()
        Me.RiButEIDdbUpload = New System.Windows.Forms.RibbonButton()
        Me.RiButEIDfromReader = New System.Windows.Forms.RibbonButton()
        Me.RiButEIDclear = New System.Windows.Forms.RibbonButton()
        Me.RiButEIDamend = New System.Windows.Forms.RibbonButton()
        Me.RiButEIDTagBuc = New System.Windows.Forms.RibbonButton()
        Me.RiButEIDTag2An = New System.Windows.Forms.RibbonButton()
        Me.RiButEIDAn2Tag = New System.Windows.Forms.RibbonButton()
        Me.RiTabReports = New System.Windows.Forms.RibbonTab()
        Me.RiPanReports = New System.Windows.Forms.RibbonPanel()
        Me.RiButRepAnimals = New System.Windows.Forms.RibbonButton()
        Me.RiButRep0Cows = New System.Windows.Forms.RibbonButton()
        Me.RiButRep0Calves = New System.Windows.Forms.RibbonButton()
        Me.RiButRep0Bulls = New System.Windows.Forms.RibbonButton()
        Me.RiButRepCodes = New System.Windows.Forms.RibbonButton()
        Me.RiButRepManReps = New System.Windows.Forms.RibbonButton()
        Me.RiButRepStat = New System.Windows.Forms.RibbonButton()
        Me.RiButRepFeed = New System.Windows.Forms.RibbonButton()
        Me.RiButRepSel = New System.Windows.Forms.RibbonButton()
        Me.RiButRepWeighing = New System.Windows.Forms.RibbonButton()
        Me.RiTabUtilities = New System.Windows.Forms.RibbonTab()
        Me.RiPanUtil1 = New System.Windows.Forms.RibbonPanel()
        Me.RiButUtilImp = New System.Windows.Forms.RibbonButton()
        Me.RiButUtilRun = New System.Windows.Forms.RibbonButton()
        Me.RiButUtilFreset = New System.Windows.Forms.RibbonButton()
        Me.RiTabHelp = New System.Windows.Forms.RibbonTab()
        Me.RiPanHelp = New System.Windows.Forms.RibbonPanel()
        Me.RiButHContents = New System.Windows.Forms.RibbonButton()
        Me.RiButHSearch = New System.Windows.Forms.RibbonButton()
        Me.RibbonSeparator6 = New System.Windows.Forms.RibbonSeparator()
        Me.RiButHContact = New System.Windows.Forms.RibbonButton()
        Me.RiButHUpdate = New System.Windows.Forms.RibbonButton()
        Me.RiButHKey = New System.Windows.Forms.RibbonButton()
        Me.RiButHabout = New System.Windows.Forms.RibbonButton()
        Me.RiPanAlt = New System.Windows.Forms.RibbonPanel()
        Me.RiChkBoxLegacy = New System.Windows.Forms.RibbonCheckBox()
        Me.Panel_AnList = New System.Windows.Forms.Panel()
        Me.ButRefresh = New System.Windows.Forms.Button()
        Me.RBBoth = New System.Windows.Forms.RadioButton()
        Me.RBExHerd = New System.Windows.Forms.RadioButton()
        Me.RBLive = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkBBulls = New System.Windows.Forms.CheckBox()
        Me.ChkBCalves = New System.Windows.Forms.CheckBox()
        Me.ChkBCows = New System.Windows.Forms.CheckBox()
        Me.BN_Animals = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BS_Animals = New System.Windows.Forms.BindingSource(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TS_SearchTxt = New System.Windows.Forms.ToolStripTextBox()
        Me.TS_ButSearch = New System.Windows.Forms.ToolStripButton()
        Me.TS_ButClearSearch = New System.Windows.Forms.ToolStripButton()
        Me.DGV_Animals = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvCat = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dgvSex = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvGroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvAnNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.RibbonDescriptionMenuItem1 = New System.Windows.Forms.RibbonDescriptionMenuItem()
        Me.RibbonDescriptionMenuItem2 = New System.Windows.Forms.RibbonDescriptionMenuItem()
        Me.RibbonDescriptionMenuItem3 = New System.Windows.Forms.RibbonDescriptionMenuItem()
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
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel_AnList.SuspendLayout()
        CType(Me.BN_Animals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BN_Animals.SuspendLayout()
        CType(Me.BS_Animals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV_Animals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'Ribbon1
        Me.Ribbon1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.Minimized = False
        Me.Ribbon1.Name = "Ribbon1"
        Me.Ribbon1.OrbDropDown.BorderRoundness = 8
        Me.Ribbon1.OrbDropDown.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonSeparator1)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RiOrbNewBus)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RiOrbChBus)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RiOrbDelBus)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonSeparator2)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RiOrbSetup)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonSeparator3)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RiOrbCopyData)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonSeparator4)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RiOrbBackup)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RiOrbRestore)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RibbonSeparator5)
        Me.Ribbon1.OrbDropDown.MenuItems.Add(Me.RiOrbMexit)
        Me.Ribbon1.OrbDropDown.Name = ""
        Me.Ribbon1.OrbDropDown.Size = New System.Drawing.Size(300, 439)
        Me.Ribbon1.OrbDropDown.TabIndex = 0
        Me.Ribbon1.OrbStyle = System.Windows.Forms.RibbonOrbStyle.Office_2010
        Me.Ribbon1.OrbText = "File"
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.RiQButExit)
        Me.Ribbon1.QuickAccessToolbar.Items.Add(Me.RiQButChBus)
        Me.Ribbon1.RibbonTabFont = New System.Drawing.Font("Trebuchet MS", 9.0!)
        Me.Ribbon1.Size = New System.Drawing.Size(1008, 164)
        Me.Ribbon1.TabIndex = 0
        Me.Ribbon1.Tabs.Add(Me.RiTabHome)
        Me.Ribbon1.Tabs.Add(Me.RiTabMaint)
        Me.Ribbon1.Tabs.Add(Me.RiTabStatRec)
        Me.Ribbon1.Tabs.Add(Me.RiTabEID)
        Me.Ribbon1.Tabs.Add(Me.RiTabReports)
        Me.Ribbon1.Tabs.Add(Me.RiTabUtilities)
        Me.Ribbon1.Tabs.Add(Me.RiTabHelp)
        Me.Ribbon1.TabSpacing = 3
        Me.Ribbon1.Text = "Ribbon1"
        'RibbonSeparator1
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        'RiOrbNewBus
        Me.RiOrbNewBus.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiOrbNewBus.Image = CType(resources.GetObject("RiOrbNewBus.Image"), System.Drawing.Image)
        Me.RiOrbNewBus.LargeImage = CType(resources.GetObject("RiOrbNewBus.LargeImage"), System.Drawing.Image)
        Me.RiOrbNewBus.Name = "RiOrbNewBus"
        Me.RiOrbNewBus.SmallImage = CType(resources.GetObject("RiOrbNewBus.SmallImage"), System.Drawing.Image)
        Me.RiOrbNewBus.Text = "New Business"
        'RiOrbChBus
        Me.RiOrbChBus.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiOrbChBus.Image = CType(resources.GetObject("RiOrbChBus.Image"), System.Drawing.Image)
        Me.RiOrbChBus.LargeImage = CType(resources.GetObject("RiOrbChBus.LargeImage"), System.Drawing.Image)
        Me.RiOrbChBus.Name = "RiOrbChBus"
        Me.RiOrbChBus.SmallImage = CType(resources.GetObject("RiOrbChBus.SmallImage"), System.Drawing.Image)
        Me.RiOrbChBus.Text = "Change Business"
        'RiOrbDelBus
        Me.RiOrbDelBus.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiOrbDelBus.Image = CType(resources.GetObject("RiOrbDelBus.Image"), System.Drawing.Image)
        Me.RiOrbDelBus.LargeImage = CType(resources.GetObject("RiOrbDelBus.LargeImage"), System.Drawing.Image)
        Me.RiOrbDelBus.Name = "RiOrbDelBus"
        Me.RiOrbDelBus.SmallImage = CType(resources.GetObject("RiOrbDelBus.SmallImage"), System.Drawing.Image)
        Me.RiOrbDelBus.Text = "Delete Business"
        'RibbonSeparator2
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        'RiOrbSetup
        Me.RiOrbSetup.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Right
        Me.RiOrbSetup.DropDownItems.Add(Me.RiButDataFolder)
        Me.RiOrbSetup.DropDownItems.Add(Me.RiButSamples)
        Me.RiOrbSetup.Image = CType(resources.GetObject("RiOrbSetup.Image"), System.Drawing.Image)
        Me.RiOrbSetup.LargeImage = CType(resources.GetObject("RiOrbSetup.LargeImage"), System.Drawing.Image)
        Me.RiOrbSetup.Name = "RiOrbSetup"
        Me.RiOrbSetup.SmallImage = CType(resources.GetObject("RiOrbSetup.SmallImage"), System.Drawing.Image)
        Me.RiOrbSetup.Text = "Setup"
        'RiButDataFolder
        Me.RiButDataFolder.Image = CType(resources.GetObject("RiButDataFolder.Image"), System.Drawing.Image)
        Me.RiButDataFolder.LargeImage = CType(resources.GetObject("RiButDataFolder.LargeImage"), System.Drawing.Image)
        Me.RiButDataFolder.Name = "RiButDataFolder"
        Me.RiButDataFolder.SmallImage = CType(resources.GetObject("RiButDataFolder.SmallImage"), System.Drawing.Image)
        'RiButSamples
        Me.RiButSamples.Image = CType(resources.GetObject("RiButSamples.Image"), System.Drawing.Image)
        Me.RiButSamples.LargeImage = CType(resources.GetObject("RiButSamples.LargeImage"), System.Drawing.Image)
        Me.RiButSamples.Name = "RiButSamples"
        Me.RiButSamples.SmallImage = CType(resources.GetObject("RiButSamples.SmallImage"), System.Drawing.Image)
        'RibbonSeparator3
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        'RiOrbCopyData
        Me.RiOrbCopyData.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiOrbCopyData.Image = CType(resources.GetObject("RiOrbCopyData.Image"), System.Drawing.Image)
        Me.RiOrbCopyData.LargeImage = CType(resources.GetObject("RiOrbCopyData.LargeImage"), System.Drawing.Image)
        Me.RiOrbCopyData.Name = "RiOrbCopyData"
        Me.RiOrbCopyData.SmallImage = CType(resources.GetObject("RiOrbCopyData.SmallImage"), System.Drawing.Image)
        Me.RiOrbCopyData.Text = "Copy Data"
        Me.RiOrbCopyData.Value = "frmCopyData"
        'RibbonSeparator4
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        'RiOrbBackup
        Me.RiOrbBackup.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiOrbBackup.Image = CType(resources.GetObject("RiOrbBackup.Image"), System.Drawing.Image)
        Me.RiOrbBackup.LargeImage = CType(resources.GetObject("RiOrbBackup.LargeImage"), System.Drawing.Image)
        Me.RiOrbBackup.Name = "RiOrbBackup"
        Me.RiOrbBackup.SmallImage = CType(resources.GetObject("RiOrbBackup.SmallImage"), System.Drawing.Image)
        Me.RiOrbBackup.Text = "Backup Data"
        Me.RiOrbBackup.Value = "frmBackup"
        'RiOrbRestore
        Me.RiOrbRestore.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiOrbRestore.Image = CType(resources.GetObject("RiOrbRestore.Image"), System.Drawing.Image)
        Me.RiOrbRestore.LargeImage = CType(resources.GetObject("RiOrbRestore.LargeImage"), System.Drawing.Image)
        Me.RiOrbRestore.Name = "RiOrbRestore"
        Me.RiOrbRestore.SmallImage = CType(resources.GetObject("RiOrbRestore.SmallImage"), System.Drawing.Image)
        Me.RiOrbRestore.Text = "Restore Data"
        Me.RiOrbRestore.Value = "frmRestore"
        'RibbonSeparator5
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        'RiOrbMexit
        Me.RiOrbMexit.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiOrbMexit.Image = CType(resources.GetObject("RiOrbMexit.Image"), System.Drawing.Image)
        Me.RiOrbMexit.LargeImage = CType(resources.GetObject("RiOrbMexit.LargeImage"), System.Drawing.Image)
        Me.RiOrbMexit.Name = "RiOrbMexit"
        Me.RiOrbMexit.SmallImage = CType(resources.GetObject("RiOrbMexit.SmallImage"), System.Drawing.Image)
        Me.RiOrbMexit.Text = "Exit"
        'RiQButExit
        Me.RiQButExit.Image = CType(resources.GetObject("RiQButExit.Image"), System.Drawing.Image)
        Me.RiQButExit.LargeImage = CType(resources.GetObject("RiQButExit.LargeImage"), System.Drawing.Image)
        Me.RiQButExit.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.RiQButExit.Name = "RiQButExit"
        Me.RiQButExit.SmallImage = My.Resources.Resources.application_exit16x16
        Me.RiQButExit.Text = "Exit"
        Me.RiQButExit.ToolTip = "Exit"
        'RiQButChBus
        Me.RiQButChBus.Image = CType(resources.GetObject("RiQButChBus.Image"), System.Drawing.Image)
        Me.RiQButChBus.LargeImage = CType(resources.GetObject("RiQButChBus.LargeImage"), System.Drawing.Image)
        Me.RiQButChBus.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Compact
        Me.RiQButChBus.Name = "RiQButChBus"
        Me.RiQButChBus.SmallImage = My.Resources.Resources.folder16x16
        Me.RiQButChBus.ToolTip = "Change Business"
        'RiTabHome
        Me.RiTabHome.Name = "RiTabHome"
        Me.RiTabHome.Panels.Add(Me.RiPanAnimalRecs)
        Me.RiTabHome.Panels.Add(Me.RiPanOccsRepro)
        Me.RiTabHome.Panels.Add(Me.RiPanOccsMov)
        Me.RiTabHome.Panels.Add(Me.RiPanOccs)
        Me.RiTabHome.Text = "Home"
        'RiPanAnimalRecs
        Me.RiPanAnimalRecs.ButtonMoreVisible = False
        Me.RiPanAnimalRecs.Items.Add(Me.RiButAnimals)
        Me.RiPanAnimalRecs.Items.Add(Me.RiButLive)
        Me.RiPanAnimalRecs.Items.Add(Me.RiButDAnimals)
        Me.RiPanAnimalRecs.Name = "RiPanAnimalRecs"
        Me.RiPanAnimalRecs.Text = "Animal Records"
        'RiButAnimals
        Me.RiButAnimals.Image = My.Resources.Resources.Head32x32
        Me.RiButAnimals.LargeImage = My.Resources.Resources.Head32x32
        Me.RiButAnimals.MinSizeMode = System.Windows.Forms.RibbonElementSizeMode.Large
        Me.RiButAnimals.Name = "RiButAnimals"
        Me.RiButAnimals.SmallImage = My.Resources.Resources.Head16x16
        Me.RiButAnimals.Text = "Animals (New Version)"
        'RiButLive
        Me.RiButLive.DropDownItems.Add(Me.RiButCows)
        Me.RiButLive.DropDownItems.Add(Me.RiButCalves)
        Me.RiButLive.DropDownItems.Add(Me.RiButBulls)
        Me.RiButLive.Image = My.Resources.Resources.Head32x32
        Me.RiButLive.LargeImage = My.Resources.Resources.Head32x32
        Me.RiButLive.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Medium
        Me.RiButLive.Name = "RiButLive"
        Me.RiButLive.SmallImage = My.Resources.Resources.Head16x16
        Me.RiButLive.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButLive.Tag = "3"
        Me.RiButLive.Text = "Live Animals"
        Me.RiButLive.ToolTip = "Live Animals"
        Me.RiButLive.Value = "frmAnimals"
        'RiButCows
        Me.RiButCows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButCows.Image = CType(resources.GetObject("RiButCows.Image"), System.Drawing.Image)
        Me.RiButCows.LargeImage = CType(resources.GetObject("RiButCows.LargeImage"), System.Drawing.Image)
        Me.RiButCows.Name = "RiButCows"
        Me.RiButCows.SmallImage = CType(resources.GetObject("RiButCows.SmallImage"), System.Drawing.Image)
        Me.RiButCows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButCows.Tag = "2"
        Me.RiButCows.Text = "Cows"
        Me.RiButCows.Value = "frmAnimals"
        'RiButCalves
        Me.RiButCalves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButCalves.Image = CType(resources.GetObject("RiButCalves.Image"), System.Drawing.Image)
        Me.RiButCalves.LargeImage = CType(resources.GetObject("RiButCalves.LargeImage"), System.Drawing.Image)
        Me.RiButCalves.Name = "RiButCalves"
        Me.RiButCalves.SmallImage = CType(resources.GetObject("RiButCalves.SmallImage"), System.Drawing.Image)
        Me.RiButCalves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButCalves.Tag = "3"
        Me.RiButCalves.Text = "Calves"
        Me.RiButCalves.Value = "frmAnimals"
        'RiButBulls
        Me.RiButBulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButBulls.Image = CType(resources.GetObject("RiButBulls.Image"), System.Drawing.Image)
        Me.RiButBulls.LargeImage = CType(resources.GetObject("RiButBulls.LargeImage"), System.Drawing.Image)
        Me.RiButBulls.Name = "RiButBulls"
        Me.RiButBulls.SmallImage = CType(resources.GetObject("RiButBulls.SmallImage"), System.Drawing.Image)
        Me.RiButBulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButBulls.Tag = "1"
        Me.RiButBulls.Text = "Bulls"
        Me.RiButBulls.Value = "frmAnimals"
        'RiButDAnimals
        Me.RiButDAnimals.DropDownItems.Add(Me.RiButDCows)
        Me.RiButDAnimals.DropDownItems.Add(Me.RiButDCalves)
        Me.RiButDAnimals.DropDownItems.Add(Me.RiButDBulls)
        Me.RiButDAnimals.Image = My.Resources.Resources.HeadInvert32x32
        Me.RiButDAnimals.LargeImage = My.Resources.Resources.HeadInvert32x32
        Me.RiButDAnimals.MaxSizeMode = System.Windows.Forms.RibbonElementSizeMode.Medium
        Me.RiButDAnimals.Name = "RiButDAnimals"
        Me.RiButDAnimals.SmallImage = My.Resources.Resources.HeadInvert16x16
        Me.RiButDAnimals.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButDAnimals.Tag = "D3"
        Me.RiButDAnimals.Text = "Ex Herd Animals"
        Me.RiButDAnimals.ToolTip = "Ex Herd Animals"
        Me.RiButDAnimals.Value = "frmAnimals"
        'RiButDCows
        Me.RiButDCows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButDCows.Image = CType(resources.GetObject("RiButDCows.Image"), System.Drawing.Image)
        Me.RiButDCows.LargeImage = CType(resources.GetObject("RiButDCows.LargeImage"), System.Drawing.Image)
        Me.RiButDCows.Name = "RiButDCows"
        Me.RiButDCows.SmallImage = CType(resources.GetObject("RiButDCows.SmallImage"), System.Drawing.Image)
        Me.RiButDCows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButDCows.Tag = "D2"
        Me.RiButDCows.Text = "Cows"
        Me.RiButDCows.Value = "frmAnimals"
        'RiButDCalves
        Me.RiButDCalves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButDCalves.Image = CType(resources.GetObject("RiButDCalves.Image"), System.Drawing.Image)
        Me.RiButDCalves.LargeImage = CType(resources.GetObject("RiButDCalves.LargeImage"), System.Drawing.Image)
        Me.RiButDCalves.Name = "RiButDCalves"
        Me.RiButDCalves.SmallImage = CType(resources.GetObject("RiButDCalves.SmallImage"), System.Drawing.Image)
        Me.RiButDCalves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButDCalves.Tag = "D3"
        Me.RiButDCalves.Text = "Calves"
        Me.RiButDCalves.Value = "frmAnimals"
        'RiButDBulls
        Me.RiButDBulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButDBulls.Image = CType(resources.GetObject("RiButDBulls.Image"), System.Drawing.Image)
        Me.RiButDBulls.LargeImage = CType(resources.GetObject("RiButDBulls.LargeImage"), System.Drawing.Image)
        Me.RiButDBulls.Name = "RiButDBulls"
        Me.RiButDBulls.SmallImage = CType(resources.GetObject("RiButDBulls.SmallImage"), System.Drawing.Image)
        Me.RiButDBulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButDBulls.Tag = "D1"
        Me.RiButDBulls.Text = "Bulls"
        Me.RiButDBulls.Value = "frmAnimals"
        'RiPanOccsRepro
        Me.RiPanOccsRepro.ButtonMoreVisible = False
        Me.RiPanOccsRepro.Items.Add(Me.RiButCalving)
        Me.RiPanOccsRepro.Items.Add(Me.RiButFoster)
        Me.RiPanOccsRepro.Items.Add(Me.RiButServices)
        Me.RiPanOccsRepro.Items.Add(Me.RiButPD)
        Me.RiPanOccsRepro.Items.Add(Me.RiButCast)
        Me.RiPanOccsRepro.Items.Add(Me.RiButDryOff)
        Me.RiPanOccsRepro.Items.Add(Me.RiButWeaning)
        Me.RiPanOccsRepro.Name = "RiPanOccsRepro"
        Me.RiPanOccsRepro.Text = "Reproduction Occurrences"
        'RiButCalving
        Me.RiButCalving.DropDownItems.Add(Me.RiButO03Cows)
        Me.RiButCalving.DropDownItems.Add(Me.RiButO03Calves)
        Me.RiButCalving.Image = My.Resources.Resources.calving32x32
        Me.RiButCalving.LargeImage = My.Resources.Resources.calving32x32
        Me.RiButCalving.Name = "RiButCalving"
        Me.RiButCalving.SmallImage = My.Resources.Resources.calving16x16
        Me.RiButCalving.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButCalving.Text = "Calving"
        Me.RiButCalving.ToolTip = "Calving"
        'RiButO03Cows
        Me.RiButO03Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO03Cows.Image = CType(resources.GetObject("RiButO03Cows.Image"), System.Drawing.Image)
        Me.RiButO03Cows.LargeImage = CType(resources.GetObject("RiButO03Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO03Cows.Name = "RiButO03Cows"
        Me.RiButO03Cows.SmallImage = CType(resources.GetObject("RiButO03Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO03Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO03Cows.Tag = "2"
        Me.RiButO03Cows.Text = "Cows"
        Me.RiButO03Cows.Value = "frmCalving"
        'RiButO03Calves
        Me.RiButO03Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO03Calves.Image = CType(resources.GetObject("RiButO03Calves.Image"), System.Drawing.Image)
        Me.RiButO03Calves.LargeImage = CType(resources.GetObject("RiButO03Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO03Calves.Name = "RiButO03Calves"
        Me.RiButO03Calves.SmallImage = CType(resources.GetObject("RiButO03Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO03Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO03Calves.Tag = "3"
        Me.RiButO03Calves.Text = "Heifers"
        Me.RiButO03Calves.Value = "frmCalving"
        'RiButFoster
        Me.RiButFoster.Image = My.Resources.Resources.foster32x32
        Me.RiButFoster.LargeImage = My.Resources.Resources.foster32x32
        Me.RiButFoster.Name = "RiButFoster"
        Me.RiButFoster.SmallImage = My.Resources.Resources.foster16x16
        Me.RiButFoster.Tag = "2"
        Me.RiButFoster.Text = "Fostering"
        Me.RiButFoster.ToolTip = "Fostering"
        Me.RiButFoster.Value = "frmFostering"
        'RiButServices
        Me.RiButServices.DropDownItems.Add(Me.RiButO19Cows)
        Me.RiButServices.DropDownItems.Add(Me.RiButO19Calves)
        Me.RiButServices.Image = My.Resources.Resources.service32x32
        Me.RiButServices.LargeImage = My.Resources.Resources.service32x32
        Me.RiButServices.Name = "RiButServices"
        Me.RiButServices.SmallImage = My.Resources.Resources.service16x16
        Me.RiButServices.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButServices.Text = "Services"
        Me.RiButServices.ToolTip = "Services"
        'RiButO19Cows
        Me.RiButO19Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO19Cows.Image = CType(resources.GetObject("RiButO19Cows.Image"), System.Drawing.Image)
        Me.RiButO19Cows.LargeImage = CType(resources.GetObject("RiButO19Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO19Cows.Name = "RiButO19Cows"
        Me.RiButO19Cows.SmallImage = CType(resources.GetObject("RiButO19Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO19Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO19Cows.Tag = "2"
        Me.RiButO19Cows.Text = "Cows"
        Me.RiButO19Cows.Value = "frmServices"
        'RiButO19Calves
        Me.RiButO19Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO19Calves.Image = CType(resources.GetObject("RiButO19Calves.Image"), System.Drawing.Image)
        Me.RiButO19Calves.LargeImage = CType(resources.GetObject("RiButO19Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO19Calves.Name = "RiButO19Calves"
        Me.RiButO19Calves.SmallImage = CType(resources.GetObject("RiButO19Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO19Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO19Calves.Tag = "3"
        Me.RiButO19Calves.Text = "Heifers"
        Me.RiButO19Calves.Value = "frmServices"
        'RiButPD
        Me.RiButPD.DropDownItems.Add(Me.RiButO13Cows)
        Me.RiButPD.DropDownItems.Add(Me.RiButO13Calves)
        Me.RiButPD.Image = My.Resources.Resources.pd32x32
        Me.RiButPD.LargeImage = My.Resources.Resources.pd32x32
        Me.RiButPD.Name = "RiButPD"
        Me.RiButPD.SmallImage = My.Resources.Resources.pd16x16
        Me.RiButPD.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButPD.Text = "PD Results"
        Me.RiButPD.ToolTip = "PD Results"
        'RiButO13Cows
        Me.RiButO13Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO13Cows.Image = CType(resources.GetObject("RiButO13Cows.Image"), System.Drawing.Image)
        Me.RiButO13Cows.LargeImage = CType(resources.GetObject("RiButO13Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO13Cows.Name = "RiButO13Cows"
        Me.RiButO13Cows.SmallImage = CType(resources.GetObject("RiButO13Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO13Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO13Cows.Tag = "2"
        Me.RiButO13Cows.Text = "Cows"
        Me.RiButO13Cows.Value = "frmPDResults"
        'RiButO13Calves
        Me.RiButO13Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO13Calves.Image = CType(resources.GetObject("RiButO13Calves.Image"), System.Drawing.Image)
        Me.RiButO13Calves.LargeImage = CType(resources.GetObject("RiButO13Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO13Calves.Name = "RiButO13Calves"
        Me.RiButO13Calves.SmallImage = CType(resources.GetObject("RiButO13Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO13Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO13Calves.Tag = "3"
        Me.RiButO13Calves.Text = "Heifers"
        Me.RiButO13Calves.Value = "frmPDResults"
        'RiButCast
        Me.RiButCast.Image = My.Resources.Resources.castration32x32
        Me.RiButCast.LargeImage = My.Resources.Resources.castration32x32
        Me.RiButCast.Name = "RiButCast"
        Me.RiButCast.SmallImage = My.Resources.Resources.castration16x16
        Me.RiButCast.Tag = "3"
        Me.RiButCast.Text = "Castration"
        Me.RiButCast.ToolTip = "Castration"
        Me.RiButCast.Value = "frmCastration"
        'RiButDryOff
        Me.RiButDryOff.Image = My.Resources.Resources.dryoff32x32
        Me.RiButDryOff.LargeImage = My.Resources.Resources.dryoff32x32
        Me.RiButDryOff.Name = "RiButDryOff"
        Me.RiButDryOff.SmallImage = My.Resources.Resources.dryoff16x16
        Me.RiButDryOff.Tag = "2"
        Me.RiButDryOff.Text = "Drying Off"
        Me.RiButDryOff.ToolTip = "Drying Off"
        Me.RiButDryOff.Value = "frmWeaning"
        'RiButWeaning
        Me.RiButWeaning.DropDownItems.Add(Me.RiButO20Cows)
        Me.RiButWeaning.DropDownItems.Add(Me.RiButO20Calves)
        Me.RiButWeaning.Image = My.Resources.Resources.weaning32x32
        Me.RiButWeaning.LargeImage = My.Resources.Resources.weaning32x32
        Me.RiButWeaning.Name = "RiButWeaning"
        Me.RiButWeaning.SmallImage = My.Resources.Resources.weaning16x16
        Me.RiButWeaning.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButWeaning.Text = "Weaning"
        Me.RiButWeaning.ToolTip = "Weaning"
        'RiButO20Cows
        Me.RiButO20Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO20Cows.Image = CType(resources.GetObject("RiButO20Cows.Image"), System.Drawing.Image)
        Me.RiButO20Cows.LargeImage = CType(resources.GetObject("RiButO20Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO20Cows.Name = "RiButO20Cows"
        Me.RiButO20Cows.SmallImage = CType(resources.GetObject("RiButO20Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO20Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO20Cows.Tag = "G2"
        Me.RiButO20Cows.Text = "Cows"
        Me.RiButO20Cows.Value = "frmWeaning"
        'RiButO20Calves
        Me.RiButO20Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO20Calves.Image = CType(resources.GetObject("RiButO20Calves.Image"), System.Drawing.Image)
        Me.RiButO20Calves.LargeImage = CType(resources.GetObject("RiButO20Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO20Calves.Name = "RiButO20Calves"
        Me.RiButO20Calves.SmallImage = CType(resources.GetObject("RiButO20Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO20Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO20Calves.Tag = "L3"
        Me.RiButO20Calves.Text = "Calves"
        Me.RiButO20Calves.Value = "frmWeaning"
        'RiPanOccsMov
        Me.RiPanOccsMov.ButtonMoreVisible = False
        Me.RiPanOccsMov.Items.Add(Me.RiButCull)
        Me.RiPanOccsMov.Items.Add(Me.RiButDeaths)
        Me.RiPanOccsMov.Items.Add(Me.RiButExtTfr)
        Me.RiPanOccsMov.Items.Add(Me.RiButGrpCh)
        Me.RiPanOccsMov.Items.Add(Me.RiButIntTfr)
        Me.RiPanOccsMov.Items.Add(Me.RiButMovement)
        Me.RiPanOccsMov.Items.Add(Me.RiButPurchases)
        Me.RiPanOccsMov.Items.Add(Me.RiButSales)
        Me.RiPanOccsMov.Items.Add(Me.RiButSalesRet)
        Me.RiPanOccsMov.Items.Add(Me.RiButSalesRetOth)
        Me.RiPanOccsMov.Name = "RiPanOccsMov"
        Me.RiPanOccsMov.Text = "Movement Occurrences"
        'RiButCull
        Me.RiButCull.DropDownItems.Add(Me.RiButO05Cows)
        Me.RiButCull.DropDownItems.Add(Me.RiButO05Calves)
        Me.RiButCull.DropDownItems.Add(Me.RiButO05Bulls)
        Me.RiButCull.Image = My.Resources.Resources.loss32x32
        Me.RiButCull.LargeImage = My.Resources.Resources.loss32x32
        Me.RiButCull.Name = "RiButCull"
        Me.RiButCull.SmallImage = My.Resources.Resources.loss16x16
        Me.RiButCull.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButCull.Text = "Cull/Casualty"
        Me.RiButCull.ToolTip = "Cull/Casualty"
        'RiButO05Cows
        Me.RiButO05Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO05Cows.Image = CType(resources.GetObject("RiButO05Cows.Image"), System.Drawing.Image)
        Me.RiButO05Cows.LargeImage = CType(resources.GetObject("RiButO05Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO05Cows.Name = "RiButO05Cows"
        Me.RiButO05Cows.SmallImage = CType(resources.GetObject("RiButO05Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO05Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO05Cows.Tag = "2"
        Me.RiButO05Cows.Text = "Cows"
        Me.RiButO05Cows.Value = "frmCulling"
        'RiButO05Calves
        Me.RiButO05Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO05Calves.Image = CType(resources.GetObject("RiButO05Calves.Image"), System.Drawing.Image)
        Me.RiButO05Calves.LargeImage = CType(resources.GetObject("RiButO05Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO05Calves.Name = "RiButO05Calves"
        Me.RiButO05Calves.SmallImage = CType(resources.GetObject("RiButO05Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO05Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO05Calves.Tag = "3"
        Me.RiButO05Calves.Text = "Calves"
        Me.RiButO05Calves.Value = "frmCulling"
        'RiButO05Bulls
        Me.RiButO05Bulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO05Bulls.Image = CType(resources.GetObject("RiButO05Bulls.Image"), System.Drawing.Image)
        Me.RiButO05Bulls.LargeImage = CType(resources.GetObject("RiButO05Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO05Bulls.Name = "RiButO05Bulls"
        Me.RiButO05Bulls.SmallImage = CType(resources.GetObject("RiButO05Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO05Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO05Bulls.Tag = "1"
        Me.RiButO05Bulls.Text = "Bulls"
        Me.RiButO05Bulls.Value = "frmCulling"
        'RiButDeaths
        Me.RiButDeaths.DropDownItems.Add(Me.RiButO22Calves)
        Me.RiButDeaths.Image = My.Resources.Resources.loss32x32
        Me.RiButDeaths.LargeImage = My.Resources.Resources.loss32x32
        Me.RiButDeaths.Name = "RiButDeaths"
        Me.RiButDeaths.SmallImage = My.Resources.Resources.loss16x16
        Me.RiButDeaths.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButDeaths.Tag = "3"
        Me.RiButDeaths.Text = "Deaths"
        Me.RiButDeaths.ToolTip = "Deaths"
        Me.RiButDeaths.Value = "frmDeaths"
        'RiButO22Calves
        Me.RiButO22Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO22Calves.Image = CType(resources.GetObject("RiButO22Calves.Image"), System.Drawing.Image)
        Me.RiButO22Calves.LargeImage = CType(resources.GetObject("RiButO22Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO22Calves.Name = "RiButO22Calves"
        Me.RiButO22Calves.SmallImage = CType(resources.GetObject("RiButO22Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO22Calves.Tag = "3"
        Me.RiButO22Calves.Text = "Calves"
        Me.RiButO22Calves.Value = "frmDeaths"
        'RiButExtTfr
        Me.RiButExtTfr.DropDownItems.Add(Me.RiButO07Cows)
        Me.RiButExtTfr.DropDownItems.Add(Me.RiButO07Calves)
        Me.RiButExtTfr.DropDownItems.Add(Me.RiButO07Bulls)
        Me.RiButExtTfr.Image = My.Resources.Resources.transferExt32x32
        Me.RiButExtTfr.LargeImage = My.Resources.Resources.transferExt32x32
        Me.RiButExtTfr.Name = "RiButExtTfr"
        Me.RiButExtTfr.SmallImage = My.Resources.Resources.transferExt16x16
        Me.RiButExtTfr.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButExtTfr.Text = "External Transfer"
        Me.RiButExtTfr.ToolTip = "External Transfer"
        'RiButO07Cows
        Me.RiButO07Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO07Cows.Image = CType(resources.GetObject("RiButO07Cows.Image"), System.Drawing.Image)
        Me.RiButO07Cows.LargeImage = CType(resources.GetObject("RiButO07Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO07Cows.Name = "RiButO07Cows"
        Me.RiButO07Cows.SmallImage = CType(resources.GetObject("RiButO07Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO07Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO07Cows.Tag = "2"
        Me.RiButO07Cows.Text = "Cows"
        Me.RiButO07Cows.Value = "frmExternalTransfer"
        'RiButO07Calves
        Me.RiButO07Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO07Calves.Image = CType(resources.GetObject("RiButO07Calves.Image"), System.Drawing.Image)
        Me.RiButO07Calves.LargeImage = CType(resources.GetObject("RiButO07Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO07Calves.Name = "RiButO07Calves"
        Me.RiButO07Calves.SmallImage = CType(resources.GetObject("RiButO07Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO07Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO07Calves.Tag = "3"
        Me.RiButO07Calves.Text = "Calves"
        Me.RiButO07Calves.Value = "frmExternalTransfer"
        'RiButO07Bulls
        Me.RiButO07Bulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO07Bulls.Image = CType(resources.GetObject("RiButO07Bulls.Image"), System.Drawing.Image)
        Me.RiButO07Bulls.LargeImage = CType(resources.GetObject("RiButO07Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO07Bulls.Name = "RiButO07Bulls"
        Me.RiButO07Bulls.SmallImage = CType(resources.GetObject("RiButO07Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO07Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO07Bulls.Tag = "1"
        Me.RiButO07Bulls.Text = "Bulls"
        Me.RiButO07Bulls.Value = "frmExternalTransfer"
        'RiButGrpCh
        Me.RiButGrpCh.DropDownItems.Add(Me.RiButO09Cows)
        Me.RiButGrpCh.DropDownItems.Add(Me.RiButO09Calves)
        Me.RiButGrpCh.DropDownItems.Add(Me.RiButO09Bulls)
        Me.RiButGrpCh.Image = My.Resources.Resources.groupchange32x32
        Me.RiButGrpCh.LargeImage = My.Resources.Resources.groupchange32x32
        Me.RiButGrpCh.Name = "RiButGrpCh"
        Me.RiButGrpCh.SmallImage = My.Resources.Resources.groupchange16x16
        Me.RiButGrpCh.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButGrpCh.Text = "Group Change"
        Me.RiButGrpCh.ToolTip = "Group Change"
        'RiButO09Cows
        Me.RiButO09Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO09Cows.Image = CType(resources.GetObject("RiButO09Cows.Image"), System.Drawing.Image)
        Me.RiButO09Cows.LargeImage = CType(resources.GetObject("RiButO09Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO09Cows.Name = "RiButO09Cows"
        Me.RiButO09Cows.SmallImage = CType(resources.GetObject("RiButO09Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO09Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO09Cows.Tag = "G2"
        Me.RiButO09Cows.Text = "Cows"
        Me.RiButO09Cows.Value = "frmMovements"
        'RiButO09Calves
        Me.RiButO09Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO09Calves.Image = CType(resources.GetObject("RiButO09Calves.Image"), System.Drawing.Image)
        Me.RiButO09Calves.LargeImage = CType(resources.GetObject("RiButO09Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO09Calves.Name = "RiButO09Calves"
        Me.RiButO09Calves.SmallImage = CType(resources.GetObject("RiButO09Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO09Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO09Calves.Tag = "G3"
        Me.RiButO09Calves.Text = "Calves"
        Me.RiButO09Calves.Value = "frmMovements"
        'RiButO09Bulls
        Me.RiButO09Bulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO09Bulls.Image = CType(resources.GetObject("RiButO09Bulls.Image"), System.Drawing.Image)
        Me.RiButO09Bulls.LargeImage = CType(resources.GetObject("RiButO09Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO09Bulls.Name = "RiButO09Bulls"
        Me.RiButO09Bulls.SmallImage = CType(resources.GetObject("RiButO09Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO09Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO09Bulls.Tag = "G1"
        Me.RiButO09Bulls.Text = "Bulls"
        Me.RiButO09Bulls.Value = "frmMovements"
        'RiButIntTfr
        Me.RiButIntTfr.DropDownItems.Add(Me.RiButO11Cows)
        Me.RiButIntTfr.DropDownItems.Add(Me.RiButO11Calves)
        Me.RiButIntTfr.DropDownItems.Add(Me.RiButO11Bulls)
        Me.RiButIntTfr.Image = My.Resources.Resources.transferCat32x32
        Me.RiButIntTfr.LargeImage = My.Resources.Resources.transferCat32x32
        Me.RiButIntTfr.Name = "RiButIntTfr"
        Me.RiButIntTfr.SmallImage = My.Resources.Resources.transferCat16x16
        Me.RiButIntTfr.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButIntTfr.Text = "Internal Transfer"
        Me.RiButIntTfr.ToolTip = "Internal Transfer"
        'RiButO11Cows
        Me.RiButO11Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO11Cows.Image = CType(resources.GetObject("RiButO11Cows.Image"), System.Drawing.Image)
        Me.RiButO11Cows.LargeImage = CType(resources.GetObject("RiButO11Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO11Cows.Name = "RiButO11Cows"
        Me.RiButO11Cows.SmallImage = CType(resources.GetObject("RiButO11Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO11Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO11Cows.Tag = "2"
        Me.RiButO11Cows.Text = "Cows"
        Me.RiButO11Cows.Value = "frmInternalTransfer"
        'RiButO11Calves
        Me.RiButO11Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO11Calves.Image = CType(resources.GetObject("RiButO11Calves.Image"), System.Drawing.Image)
        Me.RiButO11Calves.LargeImage = CType(resources.GetObject("RiButO11Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO11Calves.Name = "RiButO11Calves"
        Me.RiButO11Calves.SmallImage = CType(resources.GetObject("RiButO11Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO11Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO11Calves.Tag = "3"
        Me.RiButO11Calves.Text = "Calves"
        Me.RiButO11Calves.Value = "frmInternalTransfer"
        'RiButO11Bulls
        Me.RiButO11Bulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO11Bulls.Image = CType(resources.GetObject("RiButO11Bulls.Image"), System.Drawing.Image)
        Me.RiButO11Bulls.LargeImage = CType(resources.GetObject("RiButO11Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO11Bulls.Name = "RiButO11Bulls"
        Me.RiButO11Bulls.SmallImage = CType(resources.GetObject("RiButO11Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO11Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO11Bulls.Tag = "1"
        Me.RiButO11Bulls.Text = "Bulls"
        Me.RiButO11Bulls.Value = "frmInternalTransfer"
        'RiButMovement
        Me.RiButMovement.DropDownItems.Add(Me.RiButO12Cows)
        Me.RiButMovement.DropDownItems.Add(Me.RiButO12Calves)
        Me.RiButMovement.DropDownItems.Add(Me.RiButO12Bulls)
        Me.RiButMovement.Image = My.Resources.Resources.movement32x32
        Me.RiButMovement.LargeImage = My.Resources.Resources.movement32x32
        Me.RiButMovement.Name = "RiButMovement"
        Me.RiButMovement.SmallImage = My.Resources.Resources.movement16x16
        Me.RiButMovement.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButMovement.Text = "Movements"
        Me.RiButMovement.ToolTip = "Movements"
        'RiButO12Cows
        Me.RiButO12Cows.Image = CType(resources.GetObject("RiButO12Cows.Image"), System.Drawing.Image)
        Me.RiButO12Cows.LargeImage = CType(resources.GetObject("RiButO12Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO12Cows.Name = "RiButO12Cows"
        Me.RiButO12Cows.SmallImage = CType(resources.GetObject("RiButO12Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO12Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO12Cows.Tag = "L2"
        Me.RiButO12Cows.Text = "Cows"
        Me.RiButO12Cows.Value = "frmMovements"
        'RiButO12Calves
        Me.RiButO12Calves.Image = CType(resources.GetObject("RiButO12Calves.Image"), System.Drawing.Image)
        Me.RiButO12Calves.LargeImage = CType(resources.GetObject("RiButO12Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO12Calves.Name = "RiButO12Calves"
        Me.RiButO12Calves.SmallImage = CType(resources.GetObject("RiButO12Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO12Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO12Calves.Tag = "L3"
        Me.RiButO12Calves.Text = "Calves"
        Me.RiButO12Calves.Value = "frmMovements"
        'RiButO12Bulls
        Me.RiButO12Bulls.Image = CType(resources.GetObject("RiButO12Bulls.Image"), System.Drawing.Image)
        Me.RiButO12Bulls.LargeImage = CType(resources.GetObject("RiButO12Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO12Bulls.Name = "RiButO12Bulls"
        Me.RiButO12Bulls.SmallImage = CType(resources.GetObject("RiButO12Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO12Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO12Bulls.Tag = "L1"
        Me.RiButO12Bulls.Text = "Bulls"
        Me.RiButO12Bulls.Value = "frmMovements"
        'RiButPurchases
        Me.RiButPurchases.DropDownItems.Add(Me.RiButO14Cows)
        Me.RiButPurchases.DropDownItems.Add(Me.RiButO14Calves)
        Me.RiButPurchases.DropDownItems.Add(Me.RiButO14Bulls)
        Me.RiButPurchases.Image = My.Resources.Resources.purchase32x32
        Me.RiButPurchases.LargeImage = My.Resources.Resources.purchase32x32
        Me.RiButPurchases.Name = "RiButPurchases"
        Me.RiButPurchases.SmallImage = My.Resources.Resources.purchase16x16
        Me.RiButPurchases.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButPurchases.Tag = "3"
        Me.RiButPurchases.Text = "Purchases"
        Me.RiButPurchases.ToolTip = "Purchases"
        Me.RiButPurchases.Value = "frmPurchases"
        'RiButO14Cows
        Me.RiButO14Cows.Image = CType(resources.GetObject("RiButO14Cows.Image"), System.Drawing.Image)
        Me.RiButO14Cows.LargeImage = CType(resources.GetObject("RiButO14Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO14Cows.Name = "RiButO14Cows"
        Me.RiButO14Cows.SmallImage = CType(resources.GetObject("RiButO14Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO14Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO14Cows.Tag = "2"
        Me.RiButO14Cows.Text = "Cows"
        Me.RiButO14Cows.Value = "frmPurchases"
        'RiButO14Calves
        Me.RiButO14Calves.Image = CType(resources.GetObject("RiButO14Calves.Image"), System.Drawing.Image)
        Me.RiButO14Calves.LargeImage = CType(resources.GetObject("RiButO14Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO14Calves.Name = "RiButO14Calves"
        Me.RiButO14Calves.SmallImage = CType(resources.GetObject("RiButO14Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO14Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO14Calves.Tag = "3"
        Me.RiButO14Calves.Text = "Calves"
        Me.RiButO14Calves.Value = "frmPurchases"
        'RiButO14Bulls
        Me.RiButO14Bulls.Image = CType(resources.GetObject("RiButO14Bulls.Image"), System.Drawing.Image)
        Me.RiButO14Bulls.LargeImage = CType(resources.GetObject("RiButO14Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO14Bulls.Name = "RiButO14Bulls"
        Me.RiButO14Bulls.SmallImage = CType(resources.GetObject("RiButO14Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO14Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO14Bulls.Tag = "1"
        Me.RiButO14Bulls.Text = "Bulls"
        Me.RiButO14Bulls.Value = "frmPurchases"
        'RiButSales
        Me.RiButSales.DropDownItems.Add(Me.RiButO16Cows)
        Me.RiButSales.DropDownItems.Add(Me.RiButO16Calves)
        Me.RiButSales.DropDownItems.Add(Me.RiButO16Bulls)
        Me.RiButSales.Image = My.Resources.Resources.sale32x32
        Me.RiButSales.LargeImage = My.Resources.Resources.sale32x32
        Me.RiButSales.Name = "RiButSales"
        Me.RiButSales.SmallImage = My.Resources.Resources.sale16x16
        Me.RiButSales.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButSales.Text = "Sales"
        Me.RiButSales.ToolTip = "Sales"
        'RiButO16Cows
        Me.RiButO16Cows.Image = CType(resources.GetObject("RiButO16Cows.Image"), System.Drawing.Image)
        Me.RiButO16Cows.LargeImage = CType(resources.GetObject("RiButO16Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO16Cows.Name = "RiButO16Cows"
        Me.RiButO16Cows.SmallImage = CType(resources.GetObject("RiButO16Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO16Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO16Cows.Tag = "2"
        Me.RiButO16Cows.Text = "Cows"
        Me.RiButO16Cows.Value = "frmSales"
        'RiButO16Calves
        Me.RiButO16Calves.Image = CType(resources.GetObject("RiButO16Calves.Image"), System.Drawing.Image)
        Me.RiButO16Calves.LargeImage = CType(resources.GetObject("RiButO16Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO16Calves.Name = "RiButO16Calves"
        Me.RiButO16Calves.SmallImage = CType(resources.GetObject("RiButO16Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO16Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO16Calves.Tag = "3"
        Me.RiButO16Calves.Text = "Calves"
        Me.RiButO16Calves.Value = "frmSales"
        'RiButO16Bulls
        Me.RiButO16Bulls.Image = CType(resources.GetObject("RiButO16Bulls.Image"), System.Drawing.Image)
        Me.RiButO16Bulls.LargeImage = CType(resources.GetObject("RiButO16Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO16Bulls.Name = "RiButO16Bulls"
        Me.RiButO16Bulls.SmallImage = CType(resources.GetObject("RiButO16Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO16Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO16Bulls.Tag = "1"
        Me.RiButO16Bulls.Text = "Bulls"
        Me.RiButO16Bulls.Value = "frmSales"
        'RiButSalesRet
        Me.RiButSalesRet.DropDownItems.Add(Me.RiButO17Cows)
        Me.RiButSalesRet.DropDownItems.Add(Me.RiButO17Calves)
        Me.RiButSalesRet.DropDownItems.Add(Me.RiButO17Bulls)
        Me.RiButSalesRet.Image = My.Resources.Resources.salesreturn32x32
        Me.RiButSalesRet.LargeImage = My.Resources.Resources.salesreturn32x32
        Me.RiButSalesRet.Name = "RiButSalesRet"
        Me.RiButSalesRet.SmallImage = My.Resources.Resources.salesreturn16x16
        Me.RiButSalesRet.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButSalesRet.Text = "Sales Returns"
        Me.RiButSalesRet.ToolTip = "Sales Returns"
        'RiButO17Cows
        Me.RiButO17Cows.Image = CType(resources.GetObject("RiButO17Cows.Image"), System.Drawing.Image)
        Me.RiButO17Cows.LargeImage = CType(resources.GetObject("RiButO17Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO17Cows.Name = "RiButO17Cows"
        Me.RiButO17Cows.SmallImage = CType(resources.GetObject("RiButO17Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO17Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO17Cows.Tag = "2"
        Me.RiButO17Cows.Text = "Cows"
        Me.RiButO17Cows.Value = "frmSalesReturns"
        'RiButO17Calves
        Me.RiButO17Calves.Image = CType(resources.GetObject("RiButO17Calves.Image"), System.Drawing.Image)
        Me.RiButO17Calves.LargeImage = CType(resources.GetObject("RiButO17Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO17Calves.Name = "RiButO17Calves"
        Me.RiButO17Calves.SmallImage = CType(resources.GetObject("RiButO17Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO17Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO17Calves.Tag = "3"
        Me.RiButO17Calves.Text = "Calves"
        Me.RiButO17Calves.Value = "frmSalesReturns"
        'RiButO17Bulls
        Me.RiButO17Bulls.Image = CType(resources.GetObject("RiButO17Bulls.Image"), System.Drawing.Image)
        Me.RiButO17Bulls.LargeImage = CType(resources.GetObject("RiButO17Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO17Bulls.Name = "RiButO17Bulls"
        Me.RiButO17Bulls.SmallImage = CType(resources.GetObject("RiButO17Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO17Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO17Bulls.Tag = "1"
        Me.RiButO17Bulls.Text = "Bulls"
        Me.RiButO17Bulls.Value = "frmSalesReturns"
        'RiButSalesRetOth
        Me.RiButSalesRetOth.DropDownItems.Add(Me.RiButO18Cows)
        Me.RiButSalesRetOth.DropDownItems.Add(Me.RiButO18Calves)
        Me.RiButSalesRetOth.DropDownItems.Add(Me.RiButO18Bulls)
        Me.RiButSalesRetOth.Image = My.Resources.Resources.salesreturn32x32
        Me.RiButSalesRetOth.LargeImage = My.Resources.Resources.salesreturn32x32
        Me.RiButSalesRetOth.Name = "RiButSalesRetOth"
        Me.RiButSalesRetOth.SmallImage = My.Resources.Resources.salesreturn16x16
        Me.RiButSalesRetOth.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButSalesRetOth.Text = "Sales Returns"
        Me.RiButSalesRetOth.ToolTip = "Sales Returns"
        'RiButO18Cows
        Me.RiButO18Cows.Image = CType(resources.GetObject("RiButO18Cows.Image"), System.Drawing.Image)
        Me.RiButO18Cows.LargeImage = CType(resources.GetObject("RiButO18Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO18Cows.Name = "RiButO18Cows"
        Me.RiButO18Cows.SmallImage = CType(resources.GetObject("RiButO18Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO18Cows.Tag = "2"
        Me.RiButO18Cows.Text = "Cows"
        Me.RiButO18Cows.Value = "frmOtherSalesReturns"
        'RiButO18Calves
        Me.RiButO18Calves.Image = CType(resources.GetObject("RiButO18Calves.Image"), System.Drawing.Image)
        Me.RiButO18Calves.LargeImage = CType(resources.GetObject("RiButO18Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO18Calves.Name = "RiButO18Calves"
        Me.RiButO18Calves.SmallImage = CType(resources.GetObject("RiButO18Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO18Calves.Tag = "3"
        Me.RiButO18Calves.Text = "Calves"
        Me.RiButO18Calves.Value = "frmOtherSalesReturns"
        'RiButO18Bulls
        Me.RiButO18Bulls.Image = CType(resources.GetObject("RiButO18Bulls.Image"), System.Drawing.Image)
        Me.RiButO18Bulls.LargeImage = CType(resources.GetObject("RiButO18Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO18Bulls.Name = "RiButO18Bulls"
        Me.RiButO18Bulls.SmallImage = CType(resources.GetObject("RiButO18Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO18Bulls.Tag = "1"
        Me.RiButO18Bulls.Text = "Bulls"
        Me.RiButO18Bulls.Value = "frmOtherSalesReturns"
        'RiPanOccs
        Me.RiPanOccs.ButtonMoreVisible = False
        Me.RiPanOccs.Items.Add(Me.RiButAlerts)
        Me.RiPanOccs.Items.Add(Me.RiButArchive)
        Me.RiPanOccs.Items.Add(Me.RiButHealth)
        Me.RiPanOccs.Items.Add(Me.RiButReTag)
        Me.RiPanOccs.Items.Add(Me.RiButWeighings)
        Me.RiPanOccs.Name = "RiPanOccs"
        Me.RiPanOccs.Text = "Other Occurrences"
        'RiButAlerts
        Me.RiButAlerts.DropDownItems.Add(Me.RiButO01Cows)
        Me.RiButAlerts.DropDownItems.Add(Me.RiButO01Calves)
        Me.RiButAlerts.DropDownItems.Add(Me.RiButO01Bulls)
        Me.RiButAlerts.Image = My.Resources.Resources.alert32x32
        Me.RiButAlerts.LargeImage = My.Resources.Resources.alert32x32
        Me.RiButAlerts.Name = "RiButAlerts"
        Me.RiButAlerts.SmallImage = My.Resources.Resources.alert16x16
        Me.RiButAlerts.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButAlerts.Text = "Alerts"
        Me.RiButAlerts.ToolTip = "Alerts"
        'RiButO01Cows
        Me.RiButO01Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO01Cows.Image = CType(resources.GetObject("RiButO01Cows.Image"), System.Drawing.Image)
        Me.RiButO01Cows.LargeImage = CType(resources.GetObject("RiButO01Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO01Cows.Name = "RiButO01Cows"
        Me.RiButO01Cows.SmallImage = CType(resources.GetObject("RiButO01Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO01Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO01Cows.Tag = "2"
        Me.RiButO01Cows.Text = "Cows"
        Me.RiButO01Cows.Value = "frmAlerts"
        'RiButO01Calves
        Me.RiButO01Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO01Calves.Image = CType(resources.GetObject("RiButO01Calves.Image"), System.Drawing.Image)
        Me.RiButO01Calves.LargeImage = CType(resources.GetObject("RiButO01Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO01Calves.Name = "RiButO01Calves"
        Me.RiButO01Calves.SmallImage = CType(resources.GetObject("RiButO01Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO01Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO01Calves.Tag = "3"
        Me.RiButO01Calves.Text = "Calves"
        Me.RiButO01Calves.Value = "frmAlerts"
        'RiButO01Bulls
        Me.RiButO01Bulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO01Bulls.Image = CType(resources.GetObject("RiButO01Bulls.Image"), System.Drawing.Image)
        Me.RiButO01Bulls.LargeImage = CType(resources.GetObject("RiButO01Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO01Bulls.Name = "RiButO01Bulls"
        Me.RiButO01Bulls.SmallImage = CType(resources.GetObject("RiButO01Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO01Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO01Bulls.Tag = "1"
        Me.RiButO01Bulls.Text = "Bulls"
        Me.RiButO01Bulls.Value = "frmAlerts"
        'RiButArchive
        Me.RiButArchive.DropDownItems.Add(Me.RiButO02Cows)
        Me.RiButArchive.DropDownItems.Add(Me.RiButO02Calves)
        Me.RiButArchive.DropDownItems.Add(Me.RiButO02Bulls)
        Me.RiButArchive.Image = My.Resources.Resources.archive32x32
        Me.RiButArchive.LargeImage = My.Resources.Resources.archive32x32
        Me.RiButArchive.Name = "RiButArchive"
        Me.RiButArchive.SmallImage = My.Resources.Resources.archive16x16
        Me.RiButArchive.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButArchive.Tag = "3"
        Me.RiButArchive.Text = "Archive"
        Me.RiButArchive.ToolTip = "Archive"
        Me.RiButArchive.Value = "frmArchive"
        'RiButO02Cows
        Me.RiButO02Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO02Cows.Image = CType(resources.GetObject("RiButO02Cows.Image"), System.Drawing.Image)
        Me.RiButO02Cows.LargeImage = CType(resources.GetObject("RiButO02Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO02Cows.Name = "RiButO02Cows"
        Me.RiButO02Cows.SmallImage = CType(resources.GetObject("RiButO02Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO02Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO02Cows.Tag = "2"
        Me.RiButO02Cows.Text = "Cows"
        Me.RiButO02Cows.Value = "frmArchive"
        'RiButO02Calves
        Me.RiButO02Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO02Calves.Image = CType(resources.GetObject("RiButO02Calves.Image"), System.Drawing.Image)
        Me.RiButO02Calves.LargeImage = CType(resources.GetObject("RiButO02Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO02Calves.Name = "RiButO02Calves"
        Me.RiButO02Calves.SmallImage = CType(resources.GetObject("RiButO02Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO02Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO02Calves.Tag = "3"
        Me.RiButO02Calves.Text = "Calves"
        Me.RiButO02Calves.Value = "frmArchive"
        'RiButO02Bulls
        Me.RiButO02Bulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButO02Bulls.Image = CType(resources.GetObject("RiButO02Bulls.Image"), System.Drawing.Image)
        Me.RiButO02Bulls.LargeImage = CType(resources.GetObject("RiButO02Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO02Bulls.Name = "RiButO02Bulls"
        Me.RiButO02Bulls.SmallImage = CType(resources.GetObject("RiButO02Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO02Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO02Bulls.Tag = "1"
        Me.RiButO02Bulls.Text = "Bulls"
        Me.RiButO02Bulls.Value = "frmArchive"
        'RiButHealth
        Me.RiButHealth.DropDownItems.Add(Me.RiButO10Cows)
        Me.RiButHealth.DropDownItems.Add(Me.RiButO10Calves)
        Me.RiButHealth.DropDownItems.Add(Me.RiButO10Bulls)
        Me.RiButHealth.Image = My.Resources.Resources.health32x32
        Me.RiButHealth.LargeImage = My.Resources.Resources.health32x32
        Me.RiButHealth.Name = "RiButHealth"
        Me.RiButHealth.SmallImage = My.Resources.Resources.health16x16
        Me.RiButHealth.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButHealth.Text = "Health Treatment"
        Me.RiButHealth.ToolTip = "Health Treatment"
        'RiButO10Cows
        Me.RiButO10Cows.Image = CType(resources.GetObject("RiButO10Cows.Image"), System.Drawing.Image)
        Me.RiButO10Cows.LargeImage = CType(resources.GetObject("RiButO10Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO10Cows.Name = "RiButO10Cows"
        Me.RiButO10Cows.SmallImage = CType(resources.GetObject("RiButO10Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO10Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO10Cows.Tag = "2"
        Me.RiButO10Cows.Text = "Cows"
        Me.RiButO10Cows.Value = "frmHealth"
        'RiButO10Calves
        Me.RiButO10Calves.Image = CType(resources.GetObject("RiButO10Calves.Image"), System.Drawing.Image)
        Me.RiButO10Calves.LargeImage = CType(resources.GetObject("RiButO10Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO10Calves.Name = "RiButO10Calves"
        Me.RiButO10Calves.SmallImage = CType(resources.GetObject("RiButO10Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO10Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO10Calves.Tag = "3"
        Me.RiButO10Calves.Text = "Calves"
        Me.RiButO10Calves.Value = "frmHealth"
        'RiButO10Bulls
        Me.RiButO10Bulls.Image = CType(resources.GetObject("RiButO10Bulls.Image"), System.Drawing.Image)
        Me.RiButO10Bulls.LargeImage = CType(resources.GetObject("RiButO10Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO10Bulls.Name = "RiButO10Bulls"
        Me.RiButO10Bulls.SmallImage = CType(resources.GetObject("RiButO10Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO10Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO10Bulls.Tag = "1"
        Me.RiButO10Bulls.Text = "Bulls"
        Me.RiButO10Bulls.Value = "frmHealth"
        'RiButReTag
        Me.RiButReTag.DropDownItems.Add(Me.RiButO15Cows)
        Me.RiButReTag.DropDownItems.Add(Me.RiButO15Calves)
        Me.RiButReTag.DropDownItems.Add(Me.RiButO15Bulls)
        Me.RiButReTag.Image = My.Resources.Resources.retag32x32
        Me.RiButReTag.LargeImage = My.Resources.Resources.retag32x32
        Me.RiButReTag.Name = "RiButReTag"
        Me.RiButReTag.SmallImage = My.Resources.Resources.retag16x16
        Me.RiButReTag.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButReTag.Tag = "3"
        Me.RiButReTag.Text = "Re-Tagging"
        Me.RiButReTag.ToolTip = "Re-Tagging"
        Me.RiButReTag.Value = "frmRetagging"
        'RiButO15Cows
        Me.RiButO15Cows.Image = CType(resources.GetObject("RiButO15Cows.Image"), System.Drawing.Image)
        Me.RiButO15Cows.LargeImage = CType(resources.GetObject("RiButO15Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO15Cows.Name = "RiButO15Cows"
        Me.RiButO15Cows.SmallImage = CType(resources.GetObject("RiButO15Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO15Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO15Cows.Tag = "2"
        Me.RiButO15Cows.Text = "Cows"
        Me.RiButO15Cows.Value = "frmReTagging"
        'RiButO15Calves
        Me.RiButO15Calves.Image = CType(resources.GetObject("RiButO15Calves.Image"), System.Drawing.Image)
        Me.RiButO15Calves.LargeImage = CType(resources.GetObject("RiButO15Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO15Calves.Name = "RiButO15Calves"
        Me.RiButO15Calves.SmallImage = CType(resources.GetObject("RiButO15Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO15Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO15Calves.Tag = "3"
        Me.RiButO15Calves.Text = "Calves"
        Me.RiButO15Calves.Value = "frmReTagging"
        'RiButO15Bulls
        Me.RiButO15Bulls.Image = CType(resources.GetObject("RiButO15Bulls.Image"), System.Drawing.Image)
        Me.RiButO15Bulls.LargeImage = CType(resources.GetObject("RiButO15Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO15Bulls.Name = "RiButO15Bulls"
        Me.RiButO15Bulls.SmallImage = CType(resources.GetObject("RiButO15Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO15Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO15Bulls.Tag = "1"
        Me.RiButO15Bulls.Text = "Bulls"
        Me.RiButO15Bulls.Value = "frmRetagging"
        'RiButWeighings
        Me.RiButWeighings.DropDownItems.Add(Me.RiButO21Cows)
        Me.RiButWeighings.DropDownItems.Add(Me.RiButO21Calves)
        Me.RiButWeighings.DropDownItems.Add(Me.RiButO21Bulls)
        Me.RiButWeighings.Image = My.Resources.Resources.weighing32x32
        Me.RiButWeighings.LargeImage = My.Resources.Resources.weighing32x32
        Me.RiButWeighings.Name = "RiButWeighings"
        Me.RiButWeighings.SmallImage = My.Resources.Resources.weighing16x16
        Me.RiButWeighings.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButWeighings.Tag = "3"
        Me.RiButWeighings.Text = "Weighings"
        Me.RiButWeighings.ToolTip = "Weighings"
        Me.RiButWeighings.Value = "frmWeighings"
        'RiButO21Cows
        Me.RiButO21Cows.Image = CType(resources.GetObject("RiButO21Cows.Image"), System.Drawing.Image)
        Me.RiButO21Cows.LargeImage = CType(resources.GetObject("RiButO21Cows.LargeImage"), System.Drawing.Image)
        Me.RiButO21Cows.Name = "RiButO21Cows"
        Me.RiButO21Cows.SmallImage = CType(resources.GetObject("RiButO21Cows.SmallImage"), System.Drawing.Image)
        Me.RiButO21Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO21Cows.Tag = "2"
        Me.RiButO21Cows.Text = "Cows"
        Me.RiButO21Cows.Value = "frmWeighings"
        'RiButO21Calves
        Me.RiButO21Calves.Image = CType(resources.GetObject("RiButO21Calves.Image"), System.Drawing.Image)
        Me.RiButO21Calves.LargeImage = CType(resources.GetObject("RiButO21Calves.LargeImage"), System.Drawing.Image)
        Me.RiButO21Calves.Name = "RiButO21Calves"
        Me.RiButO21Calves.SmallImage = CType(resources.GetObject("RiButO21Calves.SmallImage"), System.Drawing.Image)
        Me.RiButO21Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO21Calves.Tag = "3"
        Me.RiButO21Calves.Text = "Calves"
        Me.RiButO21Calves.Value = "frmWeighings"
        'RiButO21Bulls
        Me.RiButO21Bulls.Image = CType(resources.GetObject("RiButO21Bulls.Image"), System.Drawing.Image)
        Me.RiButO21Bulls.LargeImage = CType(resources.GetObject("RiButO21Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButO21Bulls.Name = "RiButO21Bulls"
        Me.RiButO21Bulls.SmallImage = CType(resources.GetObject("RiButO21Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButO21Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButO21Bulls.Tag = "1"
        Me.RiButO21Bulls.Text = "Bulls"
        Me.RiButO21Bulls.Value = "frmWeighings"
        'RiTabMaint
        Me.RiTabMaint.Name = "RiTabMaint"
        Me.RiTabMaint.Panels.Add(Me.RiPanBusPar)
        Me.RiTabMaint.Panels.Add(Me.RiPanCodeLists)
        Me.RiTabMaint.Panels.Add(Me.RiPanHealthPar)
        Me.RiTabMaint.Panels.Add(Me.RiPanFeedPar)
        Me.RiTabMaint.Text = "Maintenance"
        'RiPanBusPar
        Me.RiPanBusPar.ButtonMoreVisible = False
        Me.RiPanBusPar.Items.Add(Me.RiButBusPar)
        Me.RiPanBusPar.Items.Add(Me.RiButStartup)
        Me.RiPanBusPar.Name = "RiPanBusPar"
        Me.RiPanBusPar.Text = "Parameters"
        'RiButBusPar
        Me.RiButBusPar.Image = My.Resources.Resources.settings32x32
        Me.RiButBusPar.LargeImage = My.Resources.Resources.settings32x32
        Me.RiButBusPar.Name = "RiButBusPar"
        Me.RiButBusPar.SmallImage = My.Resources.Resources.settings16x16
        Me.RiButBusPar.Text = "Business Parameters"
        Me.RiButBusPar.ToolTip = "Business Parameters"
        Me.RiButBusPar.Value = "frmParameters"
        'RiButStartup
        Me.RiButStartup.Image = My.Resources.Resources.tick32x32
        Me.RiButStartup.LargeImage = My.Resources.Resources.tick32x32
        Me.RiButStartup.Name = "RiButStartup"
        Me.RiButStartup.SmallImage = My.Resources.Resources.tick16x16
        Me.RiButStartup.Text = "Startup Checks"
        Me.RiButStartup.ToolTip = "Startup Checks"
        Me.RiButStartup.Value = "frmStartupChecks"
        'RiPanCodeLists
        Me.RiPanCodeLists.ButtonMoreVisible = False
        Me.RiPanCodeLists.Items.Add(Me.RiButCoAddDed)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoAlert)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoBreeds)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoCalving)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoColours)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoCull)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoHauliers)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoLocn)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoUnits)
        Me.RiPanCodeLists.Items.Add(Me.RiButCoEEs)
        Me.RiPanCodeLists.Name = "RiPanCodeLists"
        Me.RiPanCodeLists.Text = "Code Lists"
        'RiButCoAddDed
        Me.RiButCoAddDed.Image = My.Resources.Resources.addded32x32
        Me.RiButCoAddDed.LargeImage = My.Resources.Resources.addded32x32
        Me.RiButCoAddDed.Name = "RiButCoAddDed"
        Me.RiButCoAddDed.SmallImage = My.Resources.Resources.addded16x16
        Me.RiButCoAddDed.Text = "Invoice Additions and Deductions"
        Me.RiButCoAddDed.ToolTip = "Invoice Additions and Deductions"
        Me.RiButCoAddDed.Value = "frmAdditionDeductionCodes"
        'RiButCoAlert
        Me.RiButCoAlert.Image = My.Resources.Resources.alert32x32
        Me.RiButCoAlert.LargeImage = My.Resources.Resources.alert32x32
        Me.RiButCoAlert.Name = "RiButCoAlert"
        Me.RiButCoAlert.SmallImage = My.Resources.Resources.alert16x16
        Me.RiButCoAlert.Text = "Alerts"
        Me.RiButCoAlert.ToolTip = "Alert Codes"
        Me.RiButCoAlert.Value = "frmAlertCodes"
        'RiButCoBreeds
        Me.RiButCoBreeds.Image = My.Resources.Resources.groupchange32x32
        Me.RiButCoBreeds.LargeImage = My.Resources.Resources.groupchange32x32
        Me.RiButCoBreeds.Name = "RiButCoBreeds"
        Me.RiButCoBreeds.SmallImage = My.Resources.Resources.groupchange16x16
        Me.RiButCoBreeds.Text = "Breeds"
        Me.RiButCoBreeds.ToolTip = "Breed Codes"
        Me.RiButCoBreeds.Value = "frmBreedCodes"
        'RiButCoCalving
        Me.RiButCoCalving.Image = My.Resources.Resources.calving32x32
        Me.RiButCoCalving.LargeImage = My.Resources.Resources.calving32x32
        Me.RiButCoCalving.Name = "RiButCoCalving"
        Me.RiButCoCalving.SmallImage = My.Resources.Resources.calving16x16
        Me.RiButCoCalving.Text = "Calving"
        Me.RiButCoCalving.ToolTip = "Calving Codes"
        Me.RiButCoCalving.Value = "frmCalvingCodes"
        'RiButCoColours
        Me.RiButCoColours.Image = My.Resources.Resources.colour32x32
        Me.RiButCoColours.LargeImage = My.Resources.Resources.colour32x32
        Me.RiButCoColours.Name = "RiButCoColours"
        Me.RiButCoColours.SmallImage = My.Resources.Resources.colour16x16
        Me.RiButCoColours.Text = "Colours"
        Me.RiButCoColours.ToolTip = "Colour Codes"
        Me.RiButCoColours.Value = "frmColourCodes"
        'RiButCoCull
        Me.RiButCoCull.Image = My.Resources.Resources.loss32x32
        Me.RiButCoCull.LargeImage = My.Resources.Resources.loss32x32
        Me.RiButCoCull.Name = "RiButCoCull"
        Me.RiButCoCull.SmallImage = My.Resources.Resources.loss16x16
        Me.RiButCoCull.Text = "Cull"
        Me.RiButCoCull.ToolTip = "Cull Codes"
        Me.RiButCoCull.Value = "frmCullCodes"
        'RiButCoHauliers
        Me.RiButCoHauliers.Image = My.Resources.Resources.truck32x32
        Me.RiButCoHauliers.LargeImage = My.Resources.Resources.truck32x32
        Me.RiButCoHauliers.Name = "RiButCoHauliers"
        Me.RiButCoHauliers.SmallImage = My.Resources.Resources.truck16x16
        Me.RiButCoHauliers.Text = "Hauliers"
        Me.RiButCoHauliers.ToolTip = "Haulier Codes"
        Me.RiButCoHauliers.Value = "frmHaulierCodes"
        'RiButCoLocn
        Me.RiButCoLocn.Image = My.Resources.Resources.transferExt32x32
        Me.RiButCoLocn.LargeImage = My.Resources.Resources.transferExt32x32
        Me.RiButCoLocn.Name = "RiButCoLocn"
        Me.RiButCoLocn.SmallImage = My.Resources.Resources.transferExt16x16
        Me.RiButCoLocn.Text = "Locations"
        Me.RiButCoLocn.ToolTip = "Location Codes"
        Me.RiButCoLocn.Value = "frmLocationCodes"
        'RiButCoUnits
        Me.RiButCoUnits.Image = My.Resources.Resources.weighing32x32
        Me.RiButCoUnits.LargeImage = My.Resources.Resources.weighing32x32
        Me.RiButCoUnits.Name = "RiButCoUnits"
        Me.RiButCoUnits.SmallImage = My.Resources.Resources.weighing16x16
        Me.RiButCoUnits.Text = "Units"
        Me.RiButCoUnits.ToolTip = "Unit Codes"
        Me.RiButCoUnits.Value = "frmUnitCodes"
        'RiButCoEEs
        Me.RiButCoEEs.Image = My.Resources.Resources.people32x32
        Me.RiButCoEEs.LargeImage = My.Resources.Resources.people32x32
        Me.RiButCoEEs.Name = "RiButCoEEs"
        Me.RiButCoEEs.SmallImage = My.Resources.Resources.people16x16
        Me.RiButCoEEs.Text = "Employees"
        Me.RiButCoEEs.ToolTip = "Employees/Inseminators"
        Me.RiButCoEEs.Value = "frmInseminators"
        'RiPanHealthPar
        Me.RiPanHealthPar.ButtonMoreVisible = False
        Me.RiPanHealthPar.Items.Add(Me.RiButHPCodes)
        Me.RiPanHealthPar.Items.Add(Me.RiButHPPlans)
        Me.RiPanHealthPar.Items.Add(Me.RiButHPDrugs)
        Me.RiPanHealthPar.Items.Add(Me.RiButHPPharmacy)
        Me.RiPanHealthPar.Name = "RiPanHealthPar"
        Me.RiPanHealthPar.Text = "Health Parameters"
        'RiButHPCodes
        Me.RiButHPCodes.Image = My.Resources.Resources.health32x32
        Me.RiButHPCodes.LargeImage = My.Resources.Resources.health32x32
        Me.RiButHPCodes.Name = "RiButHPCodes"
        Me.RiButHPCodes.SmallImage = My.Resources.Resources.health16x16
        Me.RiButHPCodes.Text = "Health Codes"
        Me.RiButHPCodes.ToolTip = "Health Codes"
        Me.RiButHPCodes.Value = "frmHealthCodes"
        'RiButHPPlans
        Me.RiButHPPlans.Image = My.Resources.Resources.healthplan32x32
        Me.RiButHPPlans.LargeImage = My.Resources.Resources.healthplan32x32
        Me.RiButHPPlans.Name = "RiButHPPlans"
        Me.RiButHPPlans.SmallImage = My.Resources.Resources.healthplan16x16
        Me.RiButHPPlans.Text = "Health Plans"
        Me.RiButHPPlans.ToolTip = "Health Plans"
        Me.RiButHPPlans.Value = "frmHealthPlan"
        'RiButHPDrugs
        Me.RiButHPDrugs.Image = My.Resources.Resources.drugs32x32
        Me.RiButHPDrugs.LargeImage = My.Resources.Resources.drugs32x32
        Me.RiButHPDrugs.Name = "RiButHPDrugs"
        Me.RiButHPDrugs.SmallImage = My.Resources.Resources.drugs16x16
        Me.RiButHPDrugs.Text = "Drugs"
        Me.RiButHPDrugs.ToolTip = "Drug Codes"
        Me.RiButHPDrugs.Value = "frmDrugCodes"
        'RiButHPPharmacy
        Me.RiButHPPharmacy.Image = My.Resources.Resources.pharmacy32x32
        Me.RiButHPPharmacy.LargeImage = My.Resources.Resources.pharmacy32x32
        Me.RiButHPPharmacy.Name = "RiButHPPharmacy"
        Me.RiButHPPharmacy.SmallImage = My.Resources.Resources.pharmacy16x16
        Me.RiButHPPharmacy.Text = "Pharmacy"
        Me.RiButHPPharmacy.ToolTip = "Pharmacy"
        Me.RiButHPPharmacy.Value = "frmPharmacy"
        'RiPanFeedPar
        Me.RiPanFeedPar.ButtonMoreVisible = False
        Me.RiPanFeedPar.Items.Add(Me.RiButFPGroups)
        Me.RiPanFeedPar.Items.Add(Me.RiButFPFeeds)
        Me.RiPanFeedPar.Items.Add(Me.RiButFPFeedplan)
        Me.RiPanFeedPar.Name = "RiPanFeedPar"
        Me.RiPanFeedPar.Text = "Feeding Parameters"
        'RiButFPGroups
        Me.RiButFPGroups.Image = My.Resources.Resources.transferInt32x32
        Me.RiButFPGroups.LargeImage = My.Resources.Resources.transferInt32x32
        Me.RiButFPGroups.Name = "RiButFPGroups"
        Me.RiButFPGroups.SmallImage = My.Resources.Resources.transferInt16x16
        Me.RiButFPGroups.Text = "Groups"
        Me.RiButFPGroups.ToolTip = "Management Groups"
        Me.RiButFPGroups.Value = "frmGroupCodes"
        'RiButFPFeeds
        Me.RiButFPFeeds.Image = My.Resources.Resources.feedbox24x24
        Me.RiButFPFeeds.LargeImage = My.Resources.Resources.feedbox24x24
        Me.RiButFPFeeds.Name = "RiButFPFeeds"
        Me.RiButFPFeeds.SmallImage = My.Resources.Resources.feedbox16x16
        Me.RiButFPFeeds.Text = "Feeds"
        Me.RiButFPFeeds.ToolTip = "Feeds"
        Me.RiButFPFeeds.Value = "frmFeeds"
        'RiButFPFeedplan
        Me.RiButFPFeedplan.Image = My.Resources.Resources.feedcart32x32
        Me.RiButFPFeedplan.LargeImage = My.Resources.Resources.feedcart32x32
        Me.RiButFPFeedplan.Name = "RiButFPFeedplan"
        Me.RiButFPFeedplan.SmallImage = My.Resources.Resources.feedcart16x16
        Me.RiButFPFeedplan.Text = "Feed Plan"
        Me.RiButFPFeedplan.ToolTip = "Feed Plan"
        Me.RiButFPFeedplan.Value = "frmFeedPlan"
        'RiTabStatRec
        Me.RiTabStatRec.Name = "RiTabStatRec"
        Me.RiTabStatRec.Panels.Add(Me.RiPanBCMS)
        Me.RiTabStatRec.Panels.Add(Me.RiPanOther)
        Me.RiTabStatRec.Panels.Add(Me.RiPanScotEID)
        Me.RiTabStatRec.Panels.Add(Me.RiPanBES)
        Me.RiTabStatRec.Panels.Add(Me.RiPanSM)
        Me.RiTabStatRec.Panels.Add(Me.RiPanSMPlus)
        Me.RiTabStatRec.Text = "Official Bodies"
        'RiPanBCMS
        Me.RiPanBCMS.ButtonMoreVisible = False
        Me.RiPanBCMS.Items.Add(Me.RiButBCMSPar)
        Me.RiPanBCMS.Items.Add(Me.RiButBCMSMov)
        Me.RiPanBCMS.Items.Add(Me.RiButBCMSDeaths)
        Me.RiPanBCMS.Items.Add(Me.RiButBCMSReg)
        Me.RiPanBCMS.Items.Add(Me.RiButBCMSAudit)
        Me.RiPanBCMS.Items.Add(Me.RiButBCMSSubs)
        Me.RiPanBCMS.Name = "RiPanBCMS"
        Me.RiPanBCMS.Text = "BCMS Notifications"
        'RiButBCMSPar
        Me.RiButBCMSPar.Image = My.Resources.Resources.settings32x32
        Me.RiButBCMSPar.LargeImage = My.Resources.Resources.settings32x32
        Me.RiButBCMSPar.Name = "RiButBCMSPar"
        Me.RiButBCMSPar.SmallImage = My.Resources.Resources.settings16x16
        Me.RiButBCMSPar.Text = "Parameters"
        Me.RiButBCMSPar.ToolTip = "BCMS Parameters"
        Me.RiButBCMSPar.Value = "frmBCMSParameters"
        'RiButBCMSMov
        Me.RiButBCMSMov.Image = My.Resources.Resources.movement32x32
        Me.RiButBCMSMov.LargeImage = My.Resources.Resources.movement32x32
        Me.RiButBCMSMov.Name = "RiButBCMSMov"
        Me.RiButBCMSMov.SmallImage = My.Resources.Resources.movement16x16
        Me.RiButBCMSMov.Text = "Movements"
        Me.RiButBCMSMov.ToolTip = "BCMS Movements"
        Me.RiButBCMSMov.Value = "frmBCMSMovements"
        'RiButBCMSDeaths
        Me.RiButBCMSDeaths.Image = My.Resources.Resources.loss32x32
        Me.RiButBCMSDeaths.LargeImage = My.Resources.Resources.loss32x32
        Me.RiButBCMSDeaths.Name = "RiButBCMSDeaths"
        Me.RiButBCMSDeaths.SmallImage = My.Resources.Resources.loss16x16
        Me.RiButBCMSDeaths.Text = "Deaths"
        Me.RiButBCMSDeaths.ToolTip = "BCMS Deaths"
        Me.RiButBCMSDeaths.Value = "frmBCMSDeaths"
        'RiButBCMSReg
        Me.RiButBCMSReg.Image = My.Resources.Resources.headplus32x32
        Me.RiButBCMSReg.LargeImage = My.Resources.Resources.headplus32x32
        Me.RiButBCMSReg.Name = "RiButBCMSReg"
        Me.RiButBCMSReg.SmallImage = My.Resources.Resources.headplus16x16
        Me.RiButBCMSReg.Text = "Registrations"
        Me.RiButBCMSReg.ToolTip = "BCMS Registrations"
        Me.RiButBCMSReg.Value = "frmBCMSRegistrations"
        'RiButBCMSAudit
        Me.RiButBCMSAudit.Image = My.Resources.Resources.pagepencil32x32
        Me.RiButBCMSAudit.LargeImage = My.Resources.Resources.pagepencil32x32
        Me.RiButBCMSAudit.Name = "RiButBCMSAudit"
        Me.RiButBCMSAudit.SmallImage = My.Resources.Resources.pagepencil16x16
        Me.RiButBCMSAudit.Text = "Audit"
        Me.RiButBCMSAudit.ToolTip = "BCMS Audit"
        Me.RiButBCMSAudit.Value = "frmBCMSAudit"
        'RiButBCMSSubs
        Me.RiButBCMSSubs.Image = My.Resources.Resources.upload32x32
        Me.RiButBCMSSubs.LargeImage = My.Resources.Resources.upload32x32
        Me.RiButBCMSSubs.Name = "RiButBCMSSubs"
        Me.RiButBCMSSubs.SmallImage = My.Resources.Resources.upload16x16
        Me.RiButBCMSSubs.Text = "Submissions"
        Me.RiButBCMSSubs.ToolTip = "BCMS Submissions"
        Me.RiButBCMSSubs.Value = "frmBCMSSubmissions"
        'RiPanOther
        Me.RiPanOther.ButtonMoreVisible = False
        Me.RiPanOther.Items.Add(Me.RiButOthPrem)
        Me.RiPanOther.Items.Add(Me.RiButOthBSReg)
        Me.RiPanOther.Name = "RiPanOther"
        Me.RiPanOther.Text = "Other Notifications"
        'RiButOthPrem
        Me.RiButOthPrem.Image = My.Resources.Resources.cash32x32
        Me.RiButOthPrem.LargeImage = My.Resources.Resources.cash32x32
        Me.RiButOthPrem.Name = "RiButOthPrem"
        Me.RiButOthPrem.SmallImage = My.Resources.Resources.cash16x16
        Me.RiButOthPrem.Text = "Beef Calf Premium"
        Me.RiButOthPrem.ToolTip = "Beef Calf Premium"
        Me.RiButOthPrem.Value = "frmBCMSPremiums"
        'RiButOthBSReg
        Me.RiButOthBSReg.Image = My.Resources.Resources.notebook32x32
        Me.RiButOthBSReg.LargeImage = My.Resources.Resources.notebook32x32
        Me.RiButOthBSReg.Name = "RiButOthBSReg"
        Me.RiButOthBSReg.SmallImage = My.Resources.Resources.notebook16x16
        Me.RiButOthBSReg.Text = "Breeding Society Registrations"
        Me.RiButOthBSReg.ToolTip = "Breeding Society Registrations"
        Me.RiButOthBSReg.Value = "frmSocietyRegistrations"
        'RiPanScotEID
        Me.RiPanScotEID.ButtonMoreVisible = False
        Me.RiPanScotEID.Items.Add(Me.RiButScoPar)
        Me.RiPanScotEID.Items.Add(Me.RiButScoSub)
        Me.RiPanScotEID.Items.Add(Me.RiButScoAudit)
        Me.RiPanScotEID.Name = "RiPanScotEID"
        Me.RiPanScotEID.Text = "ScotEID"
        'RiButScoPar
        Me.RiButScoPar.Image = My.Resources.Resources.settings32x32
        Me.RiButScoPar.LargeImage = My.Resources.Resources.settings32x32
        Me.RiButScoPar.Name = "RiButScoPar"
        Me.RiButScoPar.SmallImage = My.Resources.Resources.settings16x16
        Me.RiButScoPar.Text = "Parameters"
        Me.RiButScoPar.ToolTip = "ScotEID Parameters"
        Me.RiButScoPar.Value = "frmScotEIDParameters"
        'RiButScoSub
        Me.RiButScoSub.Image = My.Resources.Resources.upload32x32
        Me.RiButScoSub.LargeImage = My.Resources.Resources.upload32x32
        Me.RiButScoSub.Name = "RiButScoSub"
        Me.RiButScoSub.SmallImage = My.Resources.Resources.upload16x16
        Me.RiButScoSub.Text = "ScotEID Submissions"
        Me.RiButScoSub.ToolTip = "ScotEID Submissions"
        Me.RiButScoSub.Value = "frmScotEIDSubmissions"
        'RiButScoAudit
        Me.RiButScoAudit.Image = My.Resources.Resources.notebook32x32
        Me.RiButScoAudit.LargeImage = My.Resources.Resources.notebook32x32
        Me.RiButScoAudit.Name = "RiButScoAudit"
        Me.RiButScoAudit.SmallImage = My.Resources.Resources.notebook16x16
        Me.RiButScoAudit.Text = "ScotEID Audit"
        Me.RiButScoAudit.ToolTip = "ScotEID Audit"
        Me.RiButScoAudit.Value = "frmScotEIDAudit2021"
        'RiPanBES
        Me.RiPanBES.ButtonMoreVisible = False
        Me.RiPanBES.Items.Add(Me.RiButScoBirths)
        Me.RiPanBES.Items.Add(Me.RiButScoWgh)
        Me.RiPanBES.Items.Add(Me.RiButScoDisp)
        Me.RiPanBES.Name = "RiPanBES"
        Me.RiPanBES.Text = "BES"
        Me.RiPanBES.Visible = False
        'RiButScoBirths
        Me.RiButScoBirths.Image = My.Resources.Resources.calving32x32
        Me.RiButScoBirths.LargeImage = My.Resources.Resources.calving32x32
        Me.RiButScoBirths.Name = "RiButScoBirths"
        Me.RiButScoBirths.SmallImage = My.Resources.Resources.calving16x16
        Me.RiButScoBirths.Text = "BES Births"
        Me.RiButScoBirths.ToolTip = "BES Births"
        Me.RiButScoBirths.Value = "frmScotEIDBirths"
        'RiButScoWgh
        Me.RiButScoWgh.Image = My.Resources.Resources.weighing32x32
        Me.RiButScoWgh.LargeImage = My.Resources.Resources.weighing32x32
        Me.RiButScoWgh.Name = "RiButScoWgh"
        Me.RiButScoWgh.SmallImage = My.Resources.Resources.weighing16x16
        Me.RiButScoWgh.Text = "BES Weighings"
        Me.RiButScoWgh.ToolTip = "BES Weighings"
        Me.RiButScoWgh.Value = "frmScotEIDWeighings"
        'RiButScoDisp
        Me.RiButScoDisp.Image = My.Resources.Resources.sale32x32
        Me.RiButScoDisp.LargeImage = My.Resources.Resources.sale32x32
        Me.RiButScoDisp.Name = "RiButScoDisp"
        Me.RiButScoDisp.SmallImage = My.Resources.Resources.sale16x16
        Me.RiButScoDisp.Text = "BES Disposals"
        Me.RiButScoDisp.ToolTip = "BES Disposals"
        Me.RiButScoDisp.Value = "frmScotEIDDisposals"
        'RiPanSM
        Me.RiPanSM.ButtonMoreVisible = False
        Me.RiPanSM.Items.Add(Me.RiButScoMov)
        Me.RiPanSM.Items.Add(Me.RiButScoAlloc)
        Me.RiPanSM.Name = "RiPanSM"
        Me.RiPanSM.Text = "ScotMoves"
        'RiButScoMov
        Me.RiButScoMov.Image = My.Resources.Resources.movement32x32
        Me.RiButScoMov.LargeImage = My.Resources.Resources.movement32x32
        Me.RiButScoMov.Name = "RiButScoMov"
        Me.RiButScoMov.SmallImage = My.Resources.Resources.movement16x16
        Me.RiButScoMov.Tag = "MS"
        Me.RiButScoMov.Text = "ScotMoves Movements"
        Me.RiButScoMov.ToolTip = "ScotMoves Movements"
        Me.RiButScoMov.Value = "frmScotEIDMovements"
        'RiButScoAlloc
        Me.RiButScoAlloc.Image = My.Resources.Resources.transferCat32x32
        Me.RiButScoAlloc.LargeImage = My.Resources.Resources.transferCat32x32
        Me.RiButScoAlloc.Name = "RiButScoAlloc"
        Me.RiButScoAlloc.SmallImage = My.Resources.Resources.transferCat16x16
        Me.RiButScoAlloc.Tag = "AS"
        Me.RiButScoAlloc.Text = "ScotMoves Allocate Cattle"
        Me.RiButScoAlloc.ToolTip = "ScotMoves Allocate Cattle"
        Me.RiButScoAlloc.Value = "frmScotEIDMovements"
        'RiPanSMPlus
        Me.RiPanSMPlus.ButtonMoreVisible = False
        Me.RiPanSMPlus.Items.Add(Me.RiButSEIDReg)
        Me.RiPanSMPlus.Items.Add(Me.RiButSEIDMov)
        Me.RiPanSMPlus.Items.Add(Me.RiButSEIDDeath)
        Me.RiPanSMPlus.Name = "RiPanSMPlus"
        Me.RiPanSMPlus.Text = "ScotMoves+"
        'RiButSEIDReg
        Me.RiButSEIDReg.Image = My.Resources.Resources.headplus32x32
        Me.RiButSEIDReg.LargeImage = My.Resources.Resources.headplus32x32
        Me.RiButSEIDReg.Name = "RiButSEIDReg"
        Me.RiButSEIDReg.SmallImage = My.Resources.Resources.headplus16x16
        Me.RiButSEIDReg.Text = "ScotMoves+ Registrations"
        Me.RiButSEIDReg.ToolTip = "ScotMoves+ Registrations"
        Me.RiButSEIDReg.Value = "frmScotEIDRegistrations"
        'RiButSEIDMov
        Me.RiButSEIDMov.Image = My.Resources.Resources.truck32x32
        Me.RiButSEIDMov.LargeImage = My.Resources.Resources.truck32x32
        Me.RiButSEIDMov.Name = "RiButSEIDMov"
        Me.RiButSEIDMov.SmallImage = My.Resources.Resources.truck16x16
        Me.RiButSEIDMov.Text = "ScotMoves+ Movements"
        Me.RiButSEIDMov.ToolTip = "ScotMoves+ Movements"
        Me.RiButSEIDMov.Value = "frmScotEIDMovements"
        'RiButSEIDDeath
        Me.RiButSEIDDeath.Image = My.Resources.Resources.loss32x32
        Me.RiButSEIDDeath.LargeImage = My.Resources.Resources.loss32x32
        Me.RiButSEIDDeath.Name = "RiButSEIDDeath"
        Me.RiButSEIDDeath.SmallImage = My.Resources.Resources.loss16x16
        Me.RiButSEIDDeath.Text = "ScotMoves+ Deaths"
        Me.RiButSEIDDeath.ToolTip = "ScotMoves+ Deaths"
        Me.RiButSEIDDeath.Value = "frmScotEIDDeaths"
        'RiTabEID
        Me.RiTabEID.Name = "RiTabEID"
        Me.RiTabEID.Panels.Add(Me.RiPanEID)
        Me.RiTabEID.Text = "Electronic Identification"
        'RiPanEID
        Me.RiPanEID.ButtonMoreVisible = False
        Me.RiPanEID.Items.Add(Me.RiButEIDPar)
        Me.RiPanEID.Items.Add(Me.RiButEIDtoReader)
        Me.RiPanEID.Items.Add(Me.RiButEIDdbUpload)
        Me.RiPanEID.Items.Add(Me.RiButEIDfromReader)
        Me.RiPanEID.Items.Add(Me.RiButEIDclear)
        Me.RiPanEID.Items.Add(Me.RiButEIDamend)
        Me.RiPanEID.Items.Add(Me.RiButEIDTagBuc)
        Me.RiPanEID.Items.Add(Me.RiButEIDTag2An)
        Me.RiPanEID.Items.Add(Me.RiButEIDAn2Tag)
        Me.RiPanEID.Name = "RiPanEID"
        Me.RiPanEID.Text = "Electronic Identification"
        'RiButEIDPar
        Me.RiButEIDPar.Image = My.Resources.Resources.reader32x32
        Me.RiButEIDPar.LargeImage = My.Resources.Resources.reader32x32
        Me.RiButEIDPar.Name = "RiButEIDPar"
        Me.RiButEIDPar.SmallImage = My.Resources.Resources.reader16x16
        Me.RiButEIDPar.Text = "Reader Settings"
        Me.RiButEIDPar.ToolTip = "Reader Settings"
        Me.RiButEIDPar.Value = "frmReaderSetup"
        'RiButEIDtoReader
        Me.RiButEIDtoReader.Image = My.Resources.Resources.readerupload32x32
        Me.RiButEIDtoReader.LargeImage = My.Resources.Resources.readerupload32x32
        Me.RiButEIDtoReader.Name = "RiButEIDtoReader"
        Me.RiButEIDtoReader.SmallImage = My.Resources.Resources.readerupload16x16
        Me.RiButEIDtoReader.Tag = ""
        Me.RiButEIDtoReader.Text = "Upload to Reader"
        Me.RiButEIDtoReader.ToolTip = "Upload to Reader"
        Me.RiButEIDtoReader.Value = "frmReaderDownload"
        'RiButEIDdbUpload
        Me.RiButEIDdbUpload.Image = My.Resources.Resources.db2reader32x32
        Me.RiButEIDdbUpload.LargeImage = My.Resources.Resources.db2reader32x32
        Me.RiButEIDdbUpload.Name = "RiButEIDdbUpload"
        Me.RiButEIDdbUpload.SmallImage = My.Resources.Resources.db2reader16x16
        Me.RiButEIDdbUpload.Tag = "R2"
        Me.RiButEIDdbUpload.Text = "Upload Database to Reader"
        Me.RiButEIDdbUpload.ToolTip = "Upload Database to Reader"
        Me.RiButEIDdbUpload.Value = "frmReaderDownload"
        'RiButEIDfromReader
        Me.RiButEIDfromReader.Image = My.Resources.Resources.readerdownload32x32
        Me.RiButEIDfromReader.LargeImage = My.Resources.Resources.readerdownload32x32
        Me.RiButEIDfromReader.Name = "RiButEIDfromReader"
        Me.RiButEIDfromReader.SmallImage = My.Resources.Resources.readerdownload16x16
        Me.RiButEIDfromReader.Text = "Download from Reader"
        Me.RiButEIDfromReader.ToolTip = "Download from Reader"
        Me.RiButEIDfromReader.Value = "frmReaderUpload"
        'RiButEIDclear
        Me.RiButEIDclear.Image = My.Resources.Resources.readerclear32x32
        Me.RiButEIDclear.LargeImage = My.Resources.Resources.readerclear32x32
        Me.RiButEIDclear.Name = "RiButEIDclear"
        Me.RiButEIDclear.SmallImage = My.Resources.Resources.readerclear16x16
        Me.RiButEIDclear.Tag = "DR"
        Me.RiButEIDclear.Text = "Clear Reader"
        Me.RiButEIDclear.ToolTip = "Clear Reader"
        Me.RiButEIDclear.Value = "frmReaderUpload"
        'RiButEIDamend
        Me.RiButEIDamend.Image = My.Resources.Resources.Headedit32x32
        Me.RiButEIDamend.LargeImage = My.Resources.Resources.Headedit32x32
        Me.RiButEIDamend.Name = "RiButEIDamend"
        Me.RiButEIDamend.SmallImage = My.Resources.Resources.Headedit16x16
        Me.RiButEIDamend.Text = "Amend Read Animals"
        Me.RiButEIDamend.ToolTip = "Amend Read Animals"
        Me.RiButEIDamend.Value = "frmReaderDetails"
        'RiButEIDTagBuc
        Me.RiButEIDTagBuc.Image = My.Resources.Resources.diskIn32x32
        Me.RiButEIDTagBuc.LargeImage = My.Resources.Resources.diskIn32x32
        Me.RiButEIDTagBuc.Name = "RiButEIDTagBuc"
        Me.RiButEIDTagBuc.SmallImage = My.Resources.Resources.diskin16x16
        Me.RiButEIDTagBuc.Text = "Import Tag Bucket Disk"
        Me.RiButEIDTagBuc.ToolTip = "Import Tag Bucket Disk"
        Me.RiButEIDTagBuc.Value = "frmImportTagBucket"
        'RiButEIDTag2An
        Me.RiButEIDTag2An.Image = My.Resources.Resources.tag2animal32x32
        Me.RiButEIDTag2An.LargeImage = My.Resources.Resources.tag2animal32x32
        Me.RiButEIDTag2An.Name = "RiButEIDTag2An"
        Me.RiButEIDTag2An.SmallImage = My.Resources.Resources.tag2animal16x16
        Me.RiButEIDTag2An.Text = "Allocate Tags to Animals"
        Me.RiButEIDTag2An.ToolTip = "Allocate Tags to Animals"
        Me.RiButEIDTag2An.Value = "frmAllocateTagsToAnimals"
        'RiButEIDAn2Tag
        Me.RiButEIDAn2Tag.Image = My.Resources.Resources.animals2tags32x32
        Me.RiButEIDAn2Tag.LargeImage = My.Resources.Resources.animals2tags32x32
        Me.RiButEIDAn2Tag.Name = "RiButEIDAn2Tag"
        Me.RiButEIDAn2Tag.SmallImage = My.Resources.Resources.animals2tags16x16
        Me.RiButEIDAn2Tag.Text = "Allocate Animals to Tags"
        Me.RiButEIDAn2Tag.ToolTip = "Allocate Animals to Tags"
        Me.RiButEIDAn2Tag.Value = "frmAllocateAnimalsToTags"
        'RiTabReports
        Me.RiTabReports.Name = "RiTabReports"
        Me.RiTabReports.Panels.Add(Me.RiPanReports)
        Me.RiTabReports.Text = "Reports"
        'RiPanReports
        Me.RiPanReports.ButtonMoreVisible = False
        Me.RiPanReports.Items.Add(Me.RiButRepAnimals)
        Me.RiPanReports.Items.Add(Me.RiButRepCodes)
        Me.RiPanReports.Items.Add(Me.RiButRepManReps)
        Me.RiPanReports.Items.Add(Me.RiButRepStat)
        Me.RiPanReports.Items.Add(Me.RiButRepFeed)
        Me.RiPanReports.Items.Add(Me.RiButRepSel)
        Me.RiPanReports.Items.Add(Me.RiButRepWeighing)
        Me.RiPanReports.Name = "RiPanReports"
        Me.RiPanReports.Text = Nothing
        'RiButRepAnimals
        Me.RiButRepAnimals.DropDownItems.Add(Me.RiButRep0Cows)
        Me.RiButRepAnimals.DropDownItems.Add(Me.RiButRep0Calves)
        Me.RiButRepAnimals.DropDownItems.Add(Me.RiButRep0Bulls)
        Me.RiButRepAnimals.Image = My.Resources.Resources.Head32x32
        Me.RiButRepAnimals.LargeImage = My.Resources.Resources.Head32x32
        Me.RiButRepAnimals.Name = "RiButRepAnimals"
        Me.RiButRepAnimals.SmallImage = My.Resources.Resources.Head16x16
        Me.RiButRepAnimals.Style = System.Windows.Forms.RibbonButtonStyle.DropDown
        Me.RiButRepAnimals.Tag = "3"
        Me.RiButRepAnimals.Text = "Animals"
        Me.RiButRepAnimals.ToolTip = "Animals"
        Me.RiButRepAnimals.Value = "frmCalfReports"
        'RiButRep0Cows
        Me.RiButRep0Cows.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButRep0Cows.Image = CType(resources.GetObject("RiButRep0Cows.Image"), System.Drawing.Image)
        Me.RiButRep0Cows.LargeImage = CType(resources.GetObject("RiButRep0Cows.LargeImage"), System.Drawing.Image)
        Me.RiButRep0Cows.Name = "RiButRep0Cows"
        Me.RiButRep0Cows.SmallImage = CType(resources.GetObject("RiButRep0Cows.SmallImage"), System.Drawing.Image)
        Me.RiButRep0Cows.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButRep0Cows.Text = "Cows"
        Me.RiButRep0Cows.Value = "frmCowReports"
        'RiButRep0Calves
        Me.RiButRep0Calves.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButRep0Calves.Image = CType(resources.GetObject("RiButRep0Calves.Image"), System.Drawing.Image)
        Me.RiButRep0Calves.LargeImage = CType(resources.GetObject("RiButRep0Calves.LargeImage"), System.Drawing.Image)
        Me.RiButRep0Calves.Name = "RiButRep0Calves"
        Me.RiButRep0Calves.SmallImage = CType(resources.GetObject("RiButRep0Calves.SmallImage"), System.Drawing.Image)
        Me.RiButRep0Calves.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButRep0Calves.Text = "Calves"
        Me.RiButRep0Calves.Value = "frmCalfReports"
        'RiButRep0Bulls
        Me.RiButRep0Bulls.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RiButRep0Bulls.Image = CType(resources.GetObject("RiButRep0Bulls.Image"), System.Drawing.Image)
        Me.RiButRep0Bulls.LargeImage = CType(resources.GetObject("RiButRep0Bulls.LargeImage"), System.Drawing.Image)
        Me.RiButRep0Bulls.Name = "RiButRep0Bulls"
        Me.RiButRep0Bulls.SmallImage = CType(resources.GetObject("RiButRep0Bulls.SmallImage"), System.Drawing.Image)
        Me.RiButRep0Bulls.Style = System.Windows.Forms.RibbonButtonStyle.DropDownListItem
        Me.RiButRep0Bulls.Text = "Bulls"
        Me.RiButRep0Bulls.Value = "frmBullReports"
        'RiButRepCodes
        Me.RiButRepCodes.Image = My.Resources.Resources.doc0132x32
        Me.RiButRepCodes.LargeImage = My.Resources.Resources.doc0132x32
        Me.RiButRepCodes.Name = "RiButRepCodes"
        Me.RiButRepCodes.SmallImage = My.Resources.Resources.doc0116x16
        Me.RiButRepCodes.Text = "Codes"
        Me.RiButRepCodes.ToolTip = "Code Lists"
        Me.RiButRepCodes.Value = "frmCodeListReports"
        'RiButRepManReps
        Me.RiButRepManReps.Image = My.Resources.Resources.cash32x32
        Me.RiButRepManReps.LargeImage = My.Resources.Resources.cash32x32
        Me.RiButRepManReps.Name = "RiButRepManReps"
        Me.RiButRepManReps.SmallImage = My.Resources.Resources.cash16x16
        Me.RiButRepManReps.Text = "Management Reports"
        Me.RiButRepManReps.ToolTip = "Management Reports"
        Me.RiButRepManReps.Value = "frmManagementReports"
        'RiButRepStat
        Me.RiButRepStat.Image = My.Resources.Resources.gavel32x32
        Me.RiButRepStat.LargeImage = My.Resources.Resources.gavel32x32
        Me.RiButRepStat.Name = "RiButRepStat"
        Me.RiButRepStat.SmallImage = My.Resources.Resources.gavel16x16
        Me.RiButRepStat.Text = "Statutory Reports"
        Me.RiButRepStat.ToolTip = "Statutory Reports"
        Me.RiButRepStat.Value = "frmStatutoryReports"
        'RiButRepFeed
        Me.RiButRepFeed.Image = My.Resources.Resources.feedcart32x32
        Me.RiButRepFeed.LargeImage = My.Resources.Resources.feedcart32x32
        Me.RiButRepFeed.Name = "RiButRepFeed"
        Me.RiButRepFeed.SmallImage = My.Resources.Resources.feedcart16x16
        Me.RiButRepFeed.Text = "Feed"
        Me.RiButRepFeed.ToolTip = "Feed Reports"
        Me.RiButRepFeed.Value = "frmFeedReports"
        'RiButRepSel
        Me.RiButRepSel.Image = My.Resources.Resources.pagepencil32x32
        Me.RiButRepSel.LargeImage = My.Resources.Resources.pagepencil32x32
        Me.RiButRepSel.Name = "RiButRepSel"
        Me.RiButRepSel.SmallImage = My.Resources.Resources.pagepencil16x16
        Me.RiButRepSel.Text = "Selective Reports"
        Me.RiButRepSel.ToolTip = "Selective Reporting"
        Me.RiButRepSel.Value = "frmSelectiveReports"
        'RiButRepWeighing
        Me.RiButRepWeighing.Image = My.Resources.Resources.weighing32x32
        Me.RiButRepWeighing.LargeImage = My.Resources.Resources.weighing32x32
        Me.RiButRepWeighing.Name = "RiButRepWeighing"
        Me.RiButRepWeighing.SmallImage = My.Resources.Resources.weighing16x16
        Me.RiButRepWeighing.Text = "Weighing Reports"
        Me.RiButRepWeighing.ToolTip = "Weighing Reports"
        Me.RiButRepWeighing.Value = "frmWeighingReports"
        'RiTabUtilities
        Me.RiTabUtilities.Name = "RiTabUtilities"
        Me.RiTabUtilities.Panels.Add(Me.RiPanUtil1)
        Me.RiTabUtilities.Text = "Utilities"
        'RiPanUtil1
        Me.RiPanUtil1.ButtonMoreVisible = False
        Me.RiPanUtil1.Items.Add(Me.RiButUtilImp)
        Me.RiPanUtil1.Items.Add(Me.RiButUtilRun)
        Me.RiPanUtil1.Items.Add(Me.RiButUtilFreset)
        Me.RiPanUtil1.Name = "RiPanUtil1"
        Me.RiPanUtil1.Text = Nothing
        'RiButUtilImp
        Me.RiButUtilImp.Image = My.Resources.Resources.download32x32
        Me.RiButUtilImp.LargeImage = My.Resources.Resources.download32x32
        Me.RiButUtilImp.Name = "RiButUtilImp"
        Me.RiButUtilImp.SmallImage = My.Resources.Resources.download16x16
        Me.RiButUtilImp.Text = "Import from BCMS"
        Me.RiButUtilImp.ToolTip = "Import from BCMS"
        Me.RiButUtilImp.Value = "frmBCMSImport"
        'RiButUtilRun
        Me.RiButUtilRun.Image = My.Resources.Resources.run32x32
        Me.RiButUtilRun.LargeImage = My.Resources.Resources.run32x32
        Me.RiButUtilRun.Name = "RiButUtilRun"
        Me.RiButUtilRun.SmallImage = My.Resources.Resources.run16x16
        Me.RiButUtilRun.Text = "Run..."
        Me.RiButUtilRun.ToolTip = "Run"
        'RiButUtilFreset
        Me.RiButUtilFreset.Image = My.Resources.Resources.tick32x32
        Me.RiButUtilFreset.LargeImage = My.Resources.Resources.tick32x32
        Me.RiButUtilFreset.Name = "RiButUtilFreset"
        Me.RiButUtilFreset.SmallImage = My.Resources.Resources.tick16x16
        Me.RiButUtilFreset.Text = "Reset Form Sizes"
        Me.RiButUtilFreset.ToolTip = "Reset Forms"
        'RiTabHelp
        Me.RiTabHelp.Name = "RiTabHelp"
        Me.RiTabHelp.Panels.Add(Me.RiPanHelp)
        Me.RiTabHelp.Panels.Add(Me.RiPanAlt)
        Me.RiTabHelp.Text = "Help"
        'RiPanHelp
        Me.RiPanHelp.ButtonMoreVisible = False
        Me.RiPanHelp.Items.Add(Me.RiButHContents)
        Me.RiPanHelp.Items.Add(Me.RiButHSearch)
        Me.RiPanHelp.Items.Add(Me.RibbonSeparator6)
        Me.RiPanHelp.Items.Add(Me.RiButHContact)
        Me.RiPanHelp.Items.Add(Me.RiButHUpdate)
        Me.RiPanHelp.Items.Add(Me.RiButHKey)
        Me.RiPanHelp.Items.Add(Me.RiButHabout)
        Me.RiPanHelp.Name = "RiPanHelp"
        Me.RiPanHelp.Text = "Help and Support"
        'RiButHContents
        Me.RiButHContents.Image = My.Resources.Resources.question32x32
        Me.RiButHContents.LargeImage = My.Resources.Resources.question32x32
        Me.RiButHContents.Name = "RiButHContents"
        Me.RiButHContents.SmallImage = My.Resources.Resources.question16x16
        Me.RiButHContents.Text = "Contents"
        'RiButHSearch
        Me.RiButHSearch.Image = My.Resources.Resources.search32x32
        Me.RiButHSearch.LargeImage = My.Resources.Resources.search32x32
        Me.RiButHSearch.Name = "RiButHSearch"
        Me.RiButHSearch.SmallImage = My.Resources.Resources.search16x16
        Me.RiButHSearch.Text = "Search"
        Me.RiButHSearch.ToolTip = "Search"
        'RibbonSeparator6
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        'RiButHContact
        Me.RiButHContact.Image = My.Resources.Resources.addressbooks32x32
        Me.RiButHContact.LargeImage = My.Resources.Resources.addressbooks32x32
        Me.RiButHContact.Name = "RiButHContact"
        Me.RiButHContact.SmallImage = My.Resources.Resources.addressbooks16x16
        Me.RiButHContact.Text = "Contact Details"
        Me.RiButHContact.ToolTip = "Contact Details"
        'RiButHUpdate
        Me.RiButHUpdate.Image = My.Resources.Resources.thumbsup32x32
        Me.RiButHUpdate.LargeImage = My.Resources.Resources.thumbsup32x32
        Me.RiButHUpdate.Name = "RiButHUpdate"
        Me.RiButHUpdate.SmallImage = My.Resources.Resources.thumbsup16x16
        Me.RiButHUpdate.Text = "Check for Latest Update"
        Me.RiButHUpdate.ToolTip = "Check for Latest Update"
        Me.RiButHUpdate.Value = "frmDownloadUpdate"
        'RiButHKey
        Me.RiButHKey.Image = My.Resources.Resources.key32x32
        Me.RiButHKey.LargeImage = My.Resources.Resources.key32x32
        Me.RiButHKey.Name = "RiButHKey"
        Me.RiButHKey.SmallImage = My.Resources.Resources.key16x16
        Me.RiButHKey.Text = "Activation"
        Me.RiButHKey.ToolTip = "Activation Key"
        'RiButHabout
        Me.RiButHabout.Image = My.Resources.Resources.info32x32
        Me.RiButHabout.LargeImage = My.Resources.Resources.info32x32
        Me.RiButHabout.Name = "RiButHabout"
        Me.RiButHabout.SmallImage = My.Resources.Resources.info16x16
        Me.RiButHabout.Text = "About Brisatra"
        Me.RiButHabout.ToolTip = "About Brisatra"
        Me.RiButHabout.Value = "frmAbout"
        'RiPanAlt
        Me.RiPanAlt.ButtonMoreVisible = False
        Me.RiPanAlt.Items.Add(Me.RiChkBoxLegacy)
        Me.RiPanAlt.Name = "RiPanAlt"
        Me.RiPanAlt.Text = "Legacy Menu"
        'RiChkBoxLegacy
        Me.RiChkBoxLegacy.Name = "RiChkBoxLegacy"
        Me.RiChkBoxLegacy.Text = "Use Legacy Menu"
        'Panel_AnList
        Me.Panel_AnList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_AnList.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel_AnList.Controls.Add(Me.ButRefresh)
        Me.Panel_AnList.Controls.Add(Me.RBBoth)
        Me.Panel_AnList.Controls.Add(Me.RBExHerd)
        Me.Panel_AnList.Controls.Add(Me.RBLive)
        Me.Panel_AnList.Controls.Add(Me.Label1)
        Me.Panel_AnList.Controls.Add(Me.ChkBBulls)
        Me.Panel_AnList.Controls.Add(Me.ChkBCalves)
        Me.Panel_AnList.Controls.Add(Me.ChkBCows)
        Me.Panel_AnList.Controls.Add(Me.BN_Animals)
        Me.Panel_AnList.Controls.Add(Me.DGV_Animals)
        Me.Panel_AnList.Location = New System.Drawing.Point(1, 170)
        Me.Panel_AnList.Name = "Panel_AnList"
        Me.Panel_AnList.Size = New System.Drawing.Size(1007, 379)
        Me.Panel_AnList.TabIndex = 15
        Me.Panel_AnList.Visible = False
        'ButRefresh
        Me.ButRefresh.Image = My.Resources.Resources.refresh32x32
        Me.ButRefresh.Location = New System.Drawing.Point(505, 29)
        Me.ButRefresh.Name = "ButRefresh"
        Me.ButRefresh.Size = New System.Drawing.Size(48, 48)
        Me.ButRefresh.TabIndex = 10
        Me.ButRefresh.UseVisualStyleBackColor = True
        'RBBoth
        Me.RBBoth.AutoSize = True
        Me.RBBoth.Location = New System.Drawing.Point(231, 73)
        Me.RBBoth.Name = "RBBoth"
        Me.RBBoth.Size = New System.Drawing.Size(47, 17)
        Me.RBBoth.TabIndex = 7
        Me.RBBoth.Text = "Both"
        Me.RBBoth.UseVisualStyleBackColor = True
        'RBExHerd
        Me.RBExHerd.AutoSize = True
        Me.RBExHerd.Location = New System.Drawing.Point(231, 50)
        Me.RBExHerd.Name = "RBExHerd"
        Me.RBExHerd.Size = New System.Drawing.Size(63, 17)
        Me.RBExHerd.TabIndex = 6
        Me.RBExHerd.Text = "Ex Herd"
        Me.RBExHerd.UseVisualStyleBackColor = True
        'RBLive
        Me.RBLive.AutoSize = True
        Me.RBLive.Checked = True
        Me.RBLive.Location = New System.Drawing.Point(231, 27)
        Me.RBLive.Name = "RBLive"
        Me.RBLive.Size = New System.Drawing.Size(45, 17)
        Me.RBLive.TabIndex = 5
        Me.RBLive.TabStop = True
        Me.RBLive.Text = "Live"
        Me.RBLive.UseVisualStyleBackColor = True
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Category:"
        'ChkBBulls
        Me.ChkBBulls.AutoSize = True
        Me.ChkBBulls.Checked = True
        Me.ChkBBulls.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBBulls.Location = New System.Drawing.Point(88, 74)
        Me.ChkBBulls.Name = "ChkBBulls"
        Me.ChkBBulls.Size = New System.Drawing.Size(48, 17)
        Me.ChkBBulls.TabIndex = 4
        Me.ChkBBulls.Text = "Bulls"
        Me.ChkBBulls.UseVisualStyleBackColor = True
        'ChkBCalves
        Me.ChkBCalves.AutoSize = True
        Me.ChkBCalves.Checked = True
        Me.ChkBCalves.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBCalves.Location = New System.Drawing.Point(88, 51)
        Me.ChkBCalves.Name = "ChkBCalves"
        Me.ChkBCalves.Size = New System.Drawing.Size(58, 17)
        Me.ChkBCalves.TabIndex = 3
        Me.ChkBCalves.Text = "Calves"
        Me.ChkBCalves.UseVisualStyleBackColor = True
        'ChkBCows
        Me.ChkBCows.AutoSize = True
        Me.ChkBCows.Checked = True
        Me.ChkBCows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkBCows.Location = New System.Drawing.Point(88, 28)
        Me.ChkBCows.Name = "ChkBCows"
        Me.ChkBCows.Size = New System.Drawing.Size(52, 17)
        Me.ChkBCows.TabIndex = 2
        Me.ChkBCows.Text = "Cows"
        Me.ChkBCows.UseVisualStyleBackColor = True
        'BN_Animals
        Me.BN_Animals.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.BN_Animals.BindingSource = Me.BS_Animals
        Me.BN_Animals.CountItem = Me.BindingNavigatorCountItem
        Me.BN_Animals.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.BN_Animals.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.TS_SearchTxt, Me.TS_ButSearch, Me.TS_ButClearSearch})
        Me.BN_Animals.Location = New System.Drawing.Point(0, 0)
        Me.BN_Animals.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.BN_Animals.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.BN_Animals.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.BN_Animals.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.BN_Animals.Name = "BN_Animals"
        Me.BN_Animals.PositionItem = Me.BindingNavigatorPositionItem
        Me.BN_Animals.Size = New System.Drawing.Size(1007, 25)
        Me.BN_Animals.TabIndex = 0
        Me.BN_Animals.Text = "BindingNavigator1"
        'BindingNavigatorAddNewItem
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = CType(resources.GetObject("BindingNavigatorAddNewItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorAddNewItem.Text = "Add new"
        Me.BindingNavigatorAddNewItem.Visible = False
        'BindingNavigatorCountItem
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(35, 22)
        Me.BindingNavigatorCountItem.Text = "of {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total number of items"
        'BindingNavigatorDeleteItem
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = CType(resources.GetObject("BindingNavigatorDeleteItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorDeleteItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorDeleteItem.Text = "Delete"
        Me.BindingNavigatorDeleteItem.Visible = False
        'BindingNavigatorMoveFirstItem
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        'BindingNavigatorMovePreviousItem
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        'BindingNavigatorSeparator
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        'BindingNavigatorPositionItem
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 23)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Current position"
        'BindingNavigatorSeparator1
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        'BindingNavigatorMoveNextItem
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Move next"
        'BindingNavigatorMoveLastItem
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Move last"
        'BindingNavigatorSeparator2
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        'TS_SearchTxt
        Me.TS_SearchTxt.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TS_SearchTxt.MaxLength = 128
        Me.TS_SearchTxt.Name = "TS_SearchTxt"
        Me.TS_SearchTxt.Size = New System.Drawing.Size(100, 25)
        Me.TS_SearchTxt.ToolTipText = "Search Text"
        'TS_ButSearch
        Me.TS_ButSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_ButSearch.Image = My.Resources.Resources.search32x32
        Me.TS_ButSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_ButSearch.Name = "TS_ButSearch"
        Me.TS_ButSearch.Size = New System.Drawing.Size(23, 22)
        Me.TS_ButSearch.ToolTipText = "Search/Refresh"
        'TS_ButClearSearch
        Me.TS_ButClearSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TS_ButClearSearch.Image = My.Resources.Resources.onebit_35
        Me.TS_ButClearSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TS_ButClearSearch.Name = "TS_ButClearSearch"
        Me.TS_ButClearSearch.Size = New System.Drawing.Size(23, 22)
        Me.TS_ButClearSearch.Text = "ToolStripButton1"
        Me.TS_ButClearSearch.ToolTipText = "Clear Search Text"
        'DGV_Animals
        Me.DGV_Animals.AllowUserToAddRows = False
        Me.DGV_Animals.AllowUserToDeleteRows = False
        Me.DGV_Animals.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_Animals.AutoGenerateColumns = False
        Me.DGV_Animals.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Animals.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.dgvCat, Me.dgvSex, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.dgvGroup, Me.dgvAnNo})
        Me.DGV_Animals.DataSource = Me.BS_Animals
        Me.DGV_Animals.Location = New System.Drawing.Point(1, 97)
        Me.DGV_Animals.Name = "DGV_Animals"
        Me.DGV_Animals.ReadOnly = True
        Me.DGV_Animals.Size = New System.Drawing.Size(1005, 280)
        Me.DGV_Animals.TabIndex = 11
        'Column1
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column1.DataPropertyName = "WorkNumber"
        Me.Column1.HeaderText = "Ear Number"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 80
        'Column2
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column2.DataPropertyName = "BirthDate"
        Me.Column2.HeaderText = "Born"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 80
        'dgvCat
        Me.dgvCat.DataPropertyName = "Cat"
        Me.dgvCat.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.dgvCat.HeaderText = "Category"
        Me.dgvCat.Name = "dgvCat"
        Me.dgvCat.ReadOnly = True
        Me.dgvCat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvCat.Width = 80
        'dgvSex
        Me.dgvSex.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvSex.DataPropertyName = "aType"
        Me.dgvSex.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.dgvSex.HeaderText = "Type"
        Me.dgvSex.Name = "dgvSex"
        Me.dgvSex.ReadOnly = True
        Me.dgvSex.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSex.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvSex.Width = 70
        'Column4
        Me.Column4.DataPropertyName = "oTag"
        Me.Column4.HeaderText = "Official Tag"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 120
        'Column5
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column5.DataPropertyName = "Status"
        Me.Column5.HeaderText = "Status"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 150
        'Column6
        Me.Column6.DataPropertyName = "Name"
        Me.Column6.HeaderText = "Name"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 140
        'Column7
        Me.Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column7.DataPropertyName = "BreedDesc"
        Me.Column7.HeaderText = "Breed"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        'Column8
        Me.Column8.DataPropertyName = "Colour"
        Me.Column8.HeaderText = "Colour"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        'Column9
        Me.Column9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column9.DataPropertyName = "LocDesc"
        Me.Column9.HeaderText = "Location"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Width = 120
        'dgvGroup
        Me.dgvGroup.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvGroup.DataPropertyName = "GrpDesc"
        Me.dgvGroup.HeaderText = "Group"
        Me.dgvGroup.Name = "dgvGroup"
        Me.dgvGroup.ReadOnly = True
        Me.dgvGroup.Width = 120
        'dgvAnNo
        Me.dgvAnNo.DataPropertyName = "AnimalNo"
        Me.dgvAnNo.HeaderText = "AnimalNo"
        Me.dgvAnNo.Name = "dgvAnNo"
        Me.dgvAnNo.ReadOnly = True
        Me.dgvAnNo.Visible = False
        'PictureBox2
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(276, 227)
        Me.PictureBox2.MaximumSize = New System.Drawing.Size(430, 90)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(430, 90)
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        'RibbonDescriptionMenuItem1
        Me.RibbonDescriptionMenuItem1.DescriptionBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.RibbonDescriptionMenuItem1.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RibbonDescriptionMenuItem1.Image = CType(resources.GetObject("RibbonDescriptionMenuItem1.Image"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem1.LargeImage = CType(resources.GetObject("RibbonDescriptionMenuItem1.LargeImage"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem1.Name = "RibbonDescriptionMenuItem1"
        Me.RibbonDescriptionMenuItem1.SmallImage = CType(resources.GetObject("RibbonDescriptionMenuItem1.SmallImage"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem1.Text = "RibbonDescriptionMenuItem1"
        'RibbonDescriptionMenuItem2
        Me.RibbonDescriptionMenuItem2.DescriptionBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.RibbonDescriptionMenuItem2.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RibbonDescriptionMenuItem2.Image = CType(resources.GetObject("RibbonDescriptionMenuItem2.Image"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem2.LargeImage = CType(resources.GetObject("RibbonDescriptionMenuItem2.LargeImage"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem2.Name = "RibbonDescriptionMenuItem2"
        Me.RibbonDescriptionMenuItem2.SmallImage = CType(resources.GetObject("RibbonDescriptionMenuItem2.SmallImage"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem2.Text = "RibbonDescriptionMenuItem2"
        'RibbonDescriptionMenuItem3
        Me.RibbonDescriptionMenuItem3.DescriptionBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.RibbonDescriptionMenuItem3.DropDownArrowDirection = System.Windows.Forms.RibbonArrowDirection.Left
        Me.RibbonDescriptionMenuItem3.Image = CType(resources.GetObject("RibbonDescriptionMenuItem3.Image"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem3.LargeImage = CType(resources.GetObject("RibbonDescriptionMenuItem3.LargeImage"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem3.Name = "RibbonDescriptionMenuItem3"
        Me.RibbonDescriptionMenuItem3.SmallImage = CType(resources.GetObject("RibbonDescriptionMenuItem3.SmallImage"), System.Drawing.Image)
        Me.RibbonDescriptionMenuItem3.Text = "RibbonDescriptionMenuItem3"
        'DataGridViewTextBoxColumn1
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "WorkNumber"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Ear Number"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 90
        'DataGridViewTextBoxColumn2
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "BirthDate"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Born"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 90
        'DataGridViewTextBoxColumn3
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Gender"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Sex"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 40
        'DataGridViewTextBoxColumn4
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "NationalNumber"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Official Tag"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 120
        'DataGridViewTextBoxColumn5
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Status"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 150
        'DataGridViewTextBoxColumn6
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "Name"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 120
        'DataGridViewTextBoxColumn7
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "BreedDesc"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Breed"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        'DataGridViewTextBoxColumn8
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "Colour"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Colour"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 120
        'DataGridViewTextBoxColumn9
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "LocDesc"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Location"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 120
        'DataGridViewTextBoxColumn10
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "GrpDesc"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Group"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Visible = False
        Me.DataGridViewTextBoxColumn10.Width = 120
        'DataGridViewTextBoxColumn11
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "AnimalNo"
        Me.DataGridViewTextBoxColumn11.HeaderText = "AnimalNo"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        'DataGridViewTextBoxColumn12
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "Situation"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Catgegory"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        'frmMenu2020
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1008, 561)
        Me.Controls.Add(Me.Panel_AnList)
        Me.Controls.Add(Me.Ribbon1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(800, 400)
        Me.Name = "frmMenu2020"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Menu 2020"
        Me.Panel_AnList.ResumeLayout(False)
        Me.Panel_AnList.PerformLayout()
        CType(Me.BN_Animals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BN_Animals.ResumeLayout(False)
        Me.BN_Animals.PerformLayout()
        CType(Me.BS_Animals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV_Animals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
