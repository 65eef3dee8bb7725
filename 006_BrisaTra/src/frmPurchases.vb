' Declares part of a Windows form class: its control references, its disposal of designer
' components and the private state that the rest of the class shares. The state includes ADODB
' recordsets created along with the form, flags and code strings for the current selection, and
' import settings such as key column, key length and a column map. The constructor must run
' InitializeComponent before any control field is used.
Imports ADODB
Imports System.Data.SqlClient
Imports OpenNETCF.Desktop.Communication

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing if the designer added no components, and disposing is False
        ' when called from a finalizer, where managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so that the form's own window and controls are still
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ComboBoxHaulier As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxVehicleNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ButtonAddGroupTo As System.Windows.Forms.Button
    Friend WithEvents ComboBoxGroupTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPrice As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWeight As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    Private Animal_Number As Integer
    ''' <summary>
    ''' Each New here makes a separate, unopened Recordset when the form is constructed, so these
    ''' fields are never Nothing.
    ''' </summary>
    Private Animals As New ADODB.Recordset
    Private By_Group As Boolean
    Private Calvings As New ADODB.Recordset
    Private Codes As New ADODB.Recordset
    ''' <summary>
    ''' In VB the 2 is the upper bound, so this array holds three strings, at indices 0 to 2.
    ''' </summary>
    Private Dam_Number(2) As String
    Private Drugs As New ADODB.Recordset
    Private From_Anilog As Boolean
    Private From_Reader As Boolean
    Private Group_Code As String
    Private Group_To As String
    Private Haulier_Code As String
    Private Health As New ADODB.Recordset
    Private History As New ADODB.Recordset
    ''' <summary>
    ''' Seven headings, at indices 0 to 6, with "Skip" as the last entry.
    ''' </summary>
    Private H() As String = {"Ear Number", "Date of Birth", "Sex", "Breed", "Official Tag", "Electronic Tag", "Skip"}
    Private Invoices As New ADODB.Recordset
    Private KeyColumn As Short
    Private KeyHeader As Short
    Private KeyLength As Short
    ''' <summary>
    ''' An upper bound of 15 gives 16 Short slots, at indices 0 to 15.
    ''' </summary>
    Private ImportColumns(15) As Short
    Private Male_Type As String
    Private Moved_From As String
    Private Moved_To As String
    Private NoOfColumns As Short
    Private Params As New ADODB.Recordset
    Private Pharmacy As New ADODB.Recordset
    Private Quantity As Single
    Private Save_Flag As Boolean
    Private Selected_Code As String
    Private Sex_Table As String
    Private Table_Name As String
    Private T() As String = {"Cow Records", "Calf Records", "Bull Records"}

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
