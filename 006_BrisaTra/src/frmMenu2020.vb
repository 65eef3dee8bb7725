' Declares the controls of a Windows Forms form. They are a ribbon of buttons, panels and a check
' box, and a panel holding an animal grid with its binding source, navigator toolbar, search box,
' filter check boxes, radio buttons and a refresh button. Every control is a Friend WithEvents
' field, so handlers can attach through Handles clauses and are moved to the new object whenever a
' field is reassigned. The class also keeps a private location and two sizes, which start at zero.
Imports System.Data.SqlServerCe
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports Microsoft.SqlServer.Management.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMenu2020
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The ribbon items use types such as System.Windows.Forms.RibbonButton, which the base Windows
    ''' Forms library does not supply, so the assembly that defines them must be referenced for this
    ''' form to compile.
    ''' </summary>
    Friend WithEvents RiButHSearch As System.Windows.Forms.RibbonButton
    Friend WithEvents RibbonSeparator6 As System.Windows.Forms.RibbonSeparator
    Friend WithEvents RiButHContact As System.Windows.Forms.RibbonButton
    Friend WithEvents RiButHUpdate As System.Windows.Forms.RibbonButton
    Friend WithEvents RiButHKey As System.Windows.Forms.RibbonButton
    Friend WithEvents RiButHabout As System.Windows.Forms.RibbonButton
    Friend WithEvents RiPanAlt As RibbonPanel
    Friend WithEvents RiChkBoxLegacy As RibbonCheckBox
    Friend WithEvents RiButUtilFreset As System.Windows.Forms.RibbonButton
    Friend WithEvents Panel_AnList As System.Windows.Forms.Panel
    Friend WithEvents DGV_Animals As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' BS_Animals sits between the data and both the grid and BN_Animals. When both are bound to it
    ''' they share one current row, so moving with the navigator selects the matching grid row and
    ''' the reverse.
    ''' </summary>
    Friend WithEvents BS_Animals As System.Windows.Forms.BindingSource
    Friend WithEvents BN_Animals As System.Windows.Forms.BindingNavigator
    ''' <summary>
    ''' These tool strip items carry the names a BindingNavigator gives its standard add, delete,
    ''' move, position and count items. The navigator only drives them once they are assigned to its
    ''' matching item properties.
    ''' </summary>
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Two sets of text columns are declared: the numbered DataGridViewTextBoxColumn fields here
    ''' and the ColumnN fields further down. A column only shows in the grid once it has been added
    ''' to the grid's Columns collection.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkBBulls As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBCalves As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBCows As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Radio buttons that share a parent container clear each other when one is checked, so if
    ''' these three sit in the same container, at most one of them is checked at a time.
    ''' </summary>
    Friend WithEvents RBBoth As System.Windows.Forms.RadioButton
    Friend WithEvents RBExHerd As System.Windows.Forms.RadioButton
    Friend WithEvents RBLive As System.Windows.Forms.RadioButton
    Friend WithEvents ButRefresh As System.Windows.Forms.Button
    Friend WithEvents RiButAnimals As System.Windows.Forms.RibbonButton
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' In combo box columns, every cell value must match an entry in the column's items or data
    ''' source. A value that does not match makes the grid raise its DataError event when the cell
    ''' is drawn or edited.
    ''' </summary>
    Friend WithEvents dgvCat As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents dgvSex As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvAnNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TS_SearchTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TS_ButSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents TS_ButClearSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents RiButDeaths As System.Windows.Forms.RibbonButton
    Friend WithEvents RiButO22Calves As System.Windows.Forms.RibbonButton
    Friend WithEvents RiButSEIDMov As System.Windows.Forms.RibbonButton
    Friend WithEvents RiButSEIDDeath As System.Windows.Forms.RibbonButton
    Friend WithEvents RiButSEIDReg As System.Windows.Forms.RibbonButton
    Friend WithEvents RiPanBES As System.Windows.Forms.RibbonPanel
    Friend WithEvents RiPanSM As System.Windows.Forms.RibbonPanel
    Friend WithEvents RiPanSMPlus As System.Windows.Forms.RibbonPanel

#Region "Declarations"

    ''' <summary>
    ''' fLocn, fHeight and fWidth are Point (0,0) and 0 until code assigns them, so code that reads
    ''' them cannot tell an unset value from a real zero.
    ''' </summary>
    Private fLocn As Point
    Private fHeight As Integer
    Private fWidth As Integer

#End Region

End Class
