Partial Class frmMenu
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenu))
        Me.ToolStripMenuItemBar11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButtonChangeBusiness = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonNewBusiness = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripMenuItemSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemTechnicalSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemContactDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemDownloadLatestUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSM_UseLegacy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripButtonRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripButtonPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonBackupData = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDeleteBusiness = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFind = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripMenuItemInstallSampleFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFolderForDataFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPrinterSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemBackupData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemCopyData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemNewBusiness = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemChangeBusiness = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDeleteBusiness = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemRestoreData = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItemUtilities = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemCompactDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemImportFromBCMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemImportFromTaldeTix = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemImportFromDovecote = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemImportFromHolstein = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemImportFromNMR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemExportToAnidata = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemBar7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ClassListView2 = New BrisaTra.classListView()
        Me.ClassListView1 = New BrisaTra.classListView()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'ToolStripMenuItemBar11
        Me.ToolStripMenuItemBar11.Name = "ToolStripMenuItemBar11"
        Me.ToolStripMenuItemBar11.Size = New System.Drawing.Size(200, 6)
        'ToolStripMenuItemRegister
        Me.ToolStripMenuItemRegister.Name = "ToolStripMenuItemRegister"
        Me.ToolStripMenuItemRegister.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItemRegister.Text = "&Register"
        'ToolStripMenuItemAbout
        Me.ToolStripMenuItemAbout.Name = "ToolStripMenuItemAbout"
        Me.ToolStripMenuItemAbout.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItemAbout.Text = "&About BrisaTra"
        'ToolStripButtonChangeBusiness
        Me.ToolStripButtonChangeBusiness.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonChangeBusiness.Image = CType(resources.GetObject("ToolStripButtonChangeBusiness.Image"), System.Drawing.Image)
        Me.ToolStripButtonChangeBusiness.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonChangeBusiness.Name = "ToolStripButtonChangeBusiness"
        Me.ToolStripButtonChangeBusiness.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonChangeBusiness.Text = "Change Business"
        'ToolStripButtonNewBusiness
        Me.ToolStripButtonNewBusiness.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNewBusiness.Image = CType(resources.GetObject("ToolStripButtonNewBusiness.Image"), System.Drawing.Image)
        Me.ToolStripButtonNewBusiness.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNewBusiness.Name = "ToolStripButtonNewBusiness"
        Me.ToolStripButtonNewBusiness.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonNewBusiness.Text = "New Business"
        'ToolStripMenuItemSearch
        Me.ToolStripMenuItemSearch.Name = "ToolStripMenuItemSearch"
        Me.ToolStripMenuItemSearch.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItemSearch.Text = "&Search"
        'ToolStripMenuItemContents
        Me.ToolStripMenuItemContents.Name = "ToolStripMenuItemContents"
        Me.ToolStripMenuItemContents.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItemContents.Text = "&Contents"
        'ToolStripMenuItemHelp
        Me.ToolStripMenuItemHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemContents, Me.ToolStripMenuItemSearch, Me.ToolStripMenuItemTechnicalSupport, Me.ToolStripMenuItemBar9, Me.ToolStripMenuItemDownloadLatestUpdate, Me.ToolStripMenuItemBar10, Me.ToolStripMenuItemRegister, Me.ToolStripMenuItemBar11, Me.ToolStripMenuItemAbout, Me.ToolStripSeparator1, Me.TSM_UseLegacy})
        Me.ToolStripMenuItemHelp.Name = "ToolStripMenuItemHelp"
        Me.ToolStripMenuItemHelp.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItemHelp.Text = "&Help"
        'ToolStripMenuItemTechnicalSupport
        Me.ToolStripMenuItemTechnicalSupport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemContactDetails})
        Me.ToolStripMenuItemTechnicalSupport.Name = "ToolStripMenuItemTechnicalSupport"
        Me.ToolStripMenuItemTechnicalSupport.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItemTechnicalSupport.Text = "&Technical Support"
        'ToolStripMenuItemContactDetails
        Me.ToolStripMenuItemContactDetails.Name = "ToolStripMenuItemContactDetails"
        Me.ToolStripMenuItemContactDetails.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItemContactDetails.Text = "Con&tact Details"
        'ToolStripMenuItemBar9
        Me.ToolStripMenuItemBar9.Name = "ToolStripMenuItemBar9"
        Me.ToolStripMenuItemBar9.Size = New System.Drawing.Size(200, 6)
        'ToolStripMenuItemDownloadLatestUpdate
        Me.ToolStripMenuItemDownloadLatestUpdate.Name = "ToolStripMenuItemDownloadLatestUpdate"
        Me.ToolStripMenuItemDownloadLatestUpdate.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItemDownloadLatestUpdate.Text = "&Download Latest Update"
        'ToolStripMenuItemBar10
        Me.ToolStripMenuItemBar10.Name = "ToolStripMenuItemBar10"
        Me.ToolStripMenuItemBar10.Size = New System.Drawing.Size(200, 6)
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(200, 6)
        'TSM_UseLegacy
        Me.TSM_UseLegacy.Checked = True
        Me.TSM_UseLegacy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TSM_UseLegacy.Name = "TSM_UseLegacy"
        Me.TSM_UseLegacy.Size = New System.Drawing.Size(203, 22)
        Me.TSM_UseLegacy.Text = "Use Legacy Menu"
        'ToolStripStatusLabel1
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel1.Text = "Status"
        'ToolStripButtonRefresh
        Me.ToolStripButtonRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRefresh.Image = CType(resources.GetObject("ToolStripButtonRefresh.Image"), System.Drawing.Image)
        Me.ToolStripButtonRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRefresh.Name = "ToolStripButtonRefresh"
        Me.ToolStripButtonRefresh.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRefresh.Text = "Refresh"
        Me.ToolStripButtonRefresh.Visible = False
        'ImageList1
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "CLSDFOLD.ICO")
        Me.ImageList1.Images.SetKeyName(1, "OPENFOLD.ICO")
        Me.ImageList1.Images.SetKeyName(2, "CRDFLE08.ICO")
        'TreeView1
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(4, 52)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(185, 506)
        Me.TreeView1.TabIndex = 2
        'StatusStrip1
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 561)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(718, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        'ToolStripButtonPrint
        Me.ToolStripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrint.Image = CType(resources.GetObject("ToolStripButtonPrint.Image"), System.Drawing.Image)
        Me.ToolStripButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrint.Name = "ToolStripButtonPrint"
        Me.ToolStripButtonPrint.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonPrint.Text = "Print"
        Me.ToolStripButtonPrint.Visible = False
        'ToolStrip1
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonNewBusiness, Me.ToolStripButtonChangeBusiness, Me.ToolStripButtonBackupData, Me.ToolStripButtonDeleteBusiness, Me.ToolStripButtonPrint, Me.ToolStripButtonRefresh, Me.ToolStripButtonFind})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(718, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        'ToolStripButtonBackupData
        Me.ToolStripButtonBackupData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonBackupData.Image = CType(resources.GetObject("ToolStripButtonBackupData.Image"), System.Drawing.Image)
        Me.ToolStripButtonBackupData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonBackupData.Name = "ToolStripButtonBackupData"
        Me.ToolStripButtonBackupData.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonBackupData.Text = "Backup Data"
        'ToolStripButtonDeleteBusiness
        Me.ToolStripButtonDeleteBusiness.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDeleteBusiness.Image = CType(resources.GetObject("ToolStripButtonDeleteBusiness.Image"), System.Drawing.Image)
        Me.ToolStripButtonDeleteBusiness.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDeleteBusiness.Name = "ToolStripButtonDeleteBusiness"
        Me.ToolStripButtonDeleteBusiness.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonDeleteBusiness.Text = "Delete Business"
        'ToolStripButtonFind
        Me.ToolStripButtonFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonFind.Image = CType(resources.GetObject("ToolStripButtonFind.Image"), System.Drawing.Image)
        Me.ToolStripButtonFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonFind.Name = "ToolStripButtonFind"
        Me.ToolStripButtonFind.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonFind.Text = "Find Animal"
        'ToolStripMenuItemInstallSampleFiles
        Me.ToolStripMenuItemInstallSampleFiles.Name = "ToolStripMenuItemInstallSampleFiles"
        Me.ToolStripMenuItemInstallSampleFiles.Size = New System.Drawing.Size(178, 22)
        Me.ToolStripMenuItemInstallSampleFiles.Text = "Install Sample Files"
        'ToolStripMenuItemFolderForDataFiles
        Me.ToolStripMenuItemFolderForDataFiles.Name = "ToolStripMenuItemFolderForDataFiles"
        Me.ToolStripMenuItemFolderForDataFiles.Size = New System.Drawing.Size(178, 22)
        Me.ToolStripMenuItemFolderForDataFiles.Text = "&Folder for Data Files"
        'ToolStripMenuItemPrinterSetup
        Me.ToolStripMenuItemPrinterSetup.Name = "ToolStripMenuItemPrinterSetup"
        Me.ToolStripMenuItemPrinterSetup.Size = New System.Drawing.Size(178, 22)
        Me.ToolStripMenuItemPrinterSetup.Text = "&Printer Setup"
        Me.ToolStripMenuItemPrinterSetup.Visible = False
        'ToolStripMenuItemBar2
        Me.ToolStripMenuItemBar2.Name = "ToolStripMenuItemBar2"
        Me.ToolStripMenuItemBar2.Size = New System.Drawing.Size(160, 6)
        'ToolStripMenuItemBackupData
        Me.ToolStripMenuItemBackupData.Name = "ToolStripMenuItemBackupData"
        Me.ToolStripMenuItemBackupData.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItemBackupData.Text = "&Backup Data"
        'ToolStripMenuItemBar3
        Me.ToolStripMenuItemBar3.Name = "ToolStripMenuItemBar3"
        Me.ToolStripMenuItemBar3.Size = New System.Drawing.Size(160, 6)
        'ToolStripMenuItemCopyData
        Me.ToolStripMenuItemCopyData.Name = "ToolStripMenuItemCopyData"
        Me.ToolStripMenuItemCopyData.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItemCopyData.Text = "C&opy Data"
        'ToolStripMenuItemNewBusiness
        Me.ToolStripMenuItemNewBusiness.Name = "ToolStripMenuItemNewBusiness"
        Me.ToolStripMenuItemNewBusiness.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItemNewBusiness.Text = "&New Business"
        'ToolStripMenuItemFile
        Me.ToolStripMenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemNewBusiness, Me.ToolStripMenuItemChangeBusiness, Me.ToolStripMenuItemDeleteBusiness, Me.ToolStripMenuItemBar1, Me.ToolStripMenuItemSetup, Me.ToolStripMenuItemBar2, Me.ToolStripMenuItemCopyData, Me.ToolStripMenuItemBar3, Me.ToolStripMenuItemBackupData, Me.ToolStripMenuItemRestoreData, Me.ToolStripMenuItemBar4, Me.ToolStripMenuItemExit})
        Me.ToolStripMenuItemFile.Name = "ToolStripMenuItemFile"
        Me.ToolStripMenuItemFile.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItemFile.Text = "&File"
        'ToolStripMenuItemChangeBusiness
        Me.ToolStripMenuItemChangeBusiness.Name = "ToolStripMenuItemChangeBusiness"
        Me.ToolStripMenuItemChangeBusiness.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItemChangeBusiness.Text = "&Change Business"
        'ToolStripMenuItemDeleteBusiness
        Me.ToolStripMenuItemDeleteBusiness.Name = "ToolStripMenuItemDeleteBusiness"
        Me.ToolStripMenuItemDeleteBusiness.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItemDeleteBusiness.Text = "&Delete Business"
        'ToolStripMenuItemBar1
        Me.ToolStripMenuItemBar1.Name = "ToolStripMenuItemBar1"
        Me.ToolStripMenuItemBar1.Size = New System.Drawing.Size(160, 6)
        'ToolStripMenuItemSetup
        Me.ToolStripMenuItemSetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPrinterSetup, Me.ToolStripMenuItemFolderForDataFiles, Me.ToolStripMenuItemInstallSampleFiles})
        Me.ToolStripMenuItemSetup.Name = "ToolStripMenuItemSetup"
        Me.ToolStripMenuItemSetup.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItemSetup.Text = "&Setup"
        'ToolStripMenuItemRestoreData
        Me.ToolStripMenuItemRestoreData.Name = "ToolStripMenuItemRestoreData"
        Me.ToolStripMenuItemRestoreData.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItemRestoreData.Text = "&Restore Data"
        'ToolStripMenuItemBar4
        Me.ToolStripMenuItemBar4.Name = "ToolStripMenuItemBar4"
        Me.ToolStripMenuItemBar4.Size = New System.Drawing.Size(160, 6)
        'ToolStripMenuItemExit
        Me.ToolStripMenuItemExit.Name = "ToolStripMenuItemExit"
        Me.ToolStripMenuItemExit.Size = New System.Drawing.Size(163, 22)
        Me.ToolStripMenuItemExit.Text = "E&xit"
        'MenuStrip1
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFile, Me.ToolStripMenuItemUtilities, Me.ToolStripMenuItemHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(718, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        'ToolStripMenuItemUtilities
        Me.ToolStripMenuItemUtilities.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemCompactDatabase, Me.ToolStripMenuItemBar5, Me.ToolStripMenuItemImport, Me.ToolStripMenuItemBar6, Me.ToolStripMenuItemExport, Me.ToolStripMenuItemBar7, Me.ToolStripMenuItemRun})
        Me.ToolStripMenuItemUtilities.Name = "ToolStripMenuItemUtilities"
        Me.ToolStripMenuItemUtilities.Size = New System.Drawing.Size(58, 20)
        Me.ToolStripMenuItemUtilities.Text = "&Utilities"
        'ToolStripMenuItemCompactDatabase
        Me.ToolStripMenuItemCompactDatabase.Name = "ToolStripMenuItemCompactDatabase"
        Me.ToolStripMenuItemCompactDatabase.Size = New System.Drawing.Size(233, 22)
        Me.ToolStripMenuItemCompactDatabase.Text = "&Compact and Repair Database"
        'ToolStripMenuItemBar5
        Me.ToolStripMenuItemBar5.Name = "ToolStripMenuItemBar5"
        Me.ToolStripMenuItemBar5.Size = New System.Drawing.Size(230, 6)
        'ToolStripMenuItemImport
        Me.ToolStripMenuItemImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemImportFromBCMS, Me.ToolStripMenuItemImportFromTaldeTix, Me.ToolStripMenuItemImportFromDovecote, Me.ToolStripMenuItemImportFromHolstein, Me.ToolStripMenuItemImportFromNMR})
        Me.ToolStripMenuItemImport.Name = "ToolStripMenuItemImport"
        Me.ToolStripMenuItemImport.Size = New System.Drawing.Size(233, 22)
        Me.ToolStripMenuItemImport.Text = "&Import"
        'ToolStripMenuItemImportFromBCMS
        Me.ToolStripMenuItemImportFromBCMS.Name = "ToolStripMenuItemImportFromBCMS"
        Me.ToolStripMenuItemImportFromBCMS.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItemImportFromBCMS.Text = "From &BCMS"
        'ToolStripMenuItemImportFromTaldeTix
        Me.ToolStripMenuItemImportFromTaldeTix.Name = "ToolStripMenuItemImportFromTaldeTix"
        Me.ToolStripMenuItemImportFromTaldeTix.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItemImportFromTaldeTix.Text = "From &TaldeTix"
        Me.ToolStripMenuItemImportFromTaldeTix.Visible = False
        'ToolStripMenuItemImportFromDovecote
        Me.ToolStripMenuItemImportFromDovecote.Name = "ToolStripMenuItemImportFromDovecote"
        Me.ToolStripMenuItemImportFromDovecote.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItemImportFromDovecote.Text = "From Do&vecote"
        'ToolStripMenuItemImportFromHolstein
        Me.ToolStripMenuItemImportFromHolstein.Name = "ToolStripMenuItemImportFromHolstein"
        Me.ToolStripMenuItemImportFromHolstein.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItemImportFromHolstein.Text = "From &Holstein"
        Me.ToolStripMenuItemImportFromHolstein.Visible = False
        'ToolStripMenuItemImportFromNMR
        Me.ToolStripMenuItemImportFromNMR.Name = "ToolStripMenuItemImportFromNMR"
        Me.ToolStripMenuItemImportFromNMR.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItemImportFromNMR.Text = "From &NMR / SLS"
        Me.ToolStripMenuItemImportFromNMR.Visible = False
        'ToolStripMenuItemBar6
        Me.ToolStripMenuItemBar6.Name = "ToolStripMenuItemBar6"
        Me.ToolStripMenuItemBar6.Size = New System.Drawing.Size(230, 6)
        'ToolStripMenuItemExport
        Me.ToolStripMenuItemExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemExportToAnidata})
        Me.ToolStripMenuItemExport.Name = "ToolStripMenuItemExport"
        Me.ToolStripMenuItemExport.Size = New System.Drawing.Size(233, 22)
        Me.ToolStripMenuItemExport.Text = "&Export"
        'ToolStripMenuItemExportToAnidata
        Me.ToolStripMenuItemExportToAnidata.Name = "ToolStripMenuItemExportToAnidata"
        Me.ToolStripMenuItemExportToAnidata.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuItemExportToAnidata.Text = "&To Anidata"
        'ToolStripMenuItemBar7
        Me.ToolStripMenuItemBar7.Name = "ToolStripMenuItemBar7"
        Me.ToolStripMenuItemBar7.Size = New System.Drawing.Size(230, 6)
        'ToolStripMenuItemRun
        Me.ToolStripMenuItemRun.Name = "ToolStripMenuItemRun"
        Me.ToolStripMenuItemRun.Size = New System.Drawing.Size(233, 22)
        Me.ToolStripMenuItemRun.Text = "R&un"
        'PictureBox2
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(241, 378)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(425, 90)
        Me.PictureBox2.TabIndex = 13
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        'PictureBox1
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(241, 246)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(425, 90)
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        'ClassListView2
        Me.ClassListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassListView2.FullRowSelect = True
        Me.ClassListView2.HideSelection = False
        Me.ClassListView2.Location = New System.Drawing.Point(192, 52)
        Me.ClassListView2.MultiSelect = False
        Me.ClassListView2.Name = "ClassListView2"
        Me.ClassListView2.Size = New System.Drawing.Size(522, 506)
        Me.ClassListView2.TabIndex = 4
        Me.ClassListView2.UseCompatibleStateImageBehavior = False
        Me.ClassListView2.View = System.Windows.Forms.View.List
        'ClassListView1
        Me.ClassListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassListView1.FullRowSelect = True
        Me.ClassListView1.HideSelection = False
        Me.ClassListView1.Location = New System.Drawing.Point(192, 52)
        Me.ClassListView1.MultiSelect = False
        Me.ClassListView1.Name = "ClassListView1"
        Me.ClassListView1.Size = New System.Drawing.Size(522, 506)
        Me.ClassListView1.SmallImageList = Me.ImageList1
        Me.ClassListView1.TabIndex = 3
        Me.ClassListView1.UseCompatibleStateImageBehavior = False
        Me.ClassListView1.View = System.Windows.Forms.View.Details
        'frmMenu
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(718, 583)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ClassListView2)
        Me.Controls.Add(Me.ClassListView1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brisatra"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStripMenuItemBar11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAbout As System.Windows.Forms.ToolStripMenuItem
End Class
