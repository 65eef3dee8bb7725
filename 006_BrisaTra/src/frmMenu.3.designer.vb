Partial Class frmMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItemImportFromHolstein As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemImportFromDAIRYdata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemImportFromNMR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemContactDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemImportFromDovecote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemImportFromTaldeTix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSM_UseLegacy As System.Windows.Forms.ToolStripMenuItem
End Class
