Partial Class frmMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButtonChangeBusiness As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonNewBusiness As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTechnicalSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemDownloadLatestUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButtonRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripButtonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripMenuItemInstallSampleFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFolderForDataFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPrinterSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemBackupData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCopyData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemNewBusiness As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemChangeBusiness As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteBusiness As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRestoreData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItemUtilities As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCompactDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemImportFromBCMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBar7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripButtonDeleteBusiness As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonBackupData As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripButtonFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemExportToAnidata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClassListView1 As Global.BrisaTra.classListView
    Friend WithEvents ClassListView2 As Global.BrisaTra.classListView

End Class
