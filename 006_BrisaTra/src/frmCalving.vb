' Declares the designer-side state of a calving form: grid columns, a donor cow check box and text
' box, one ADODB recordset per lookup table, defaults, counters and fixed label arrays. Dispose
' releases the component container before the base form cleans up.
Imports ADODB
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCalving
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form still disposes even if releasing the container
        ' throws.
        Try
            ' The container is released only on an explicit dispose, and only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBoxDonorCow As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxDonorCow As System.Windows.Forms.TextBox

    Dim Animal_Number As Integer
    ''' <summary>
    ''' Each recordset is created as each form instance is built, so every form gets its own set of
    ''' recordset objects.
    ''' </summary>
    Dim Animals As New ADODB.Recordset
    Dim Bull_Used As Integer
    Dim Bulls As New ADODB.Recordset
    Dim By_Group As Boolean
    Dim Calf_Breed As String
    Dim Calving_Code As String
    Dim Codes As New ADODB.Recordset
    Dim Colours As New ADODB.Recordset
    ''' <summary>
    ''' The group starts as six spaces, not an empty string.
    ''' </summary>
    Dim Current_Group As String = Space(6)
    Dim Default_Gestation As Short = 283
    Dim Default_Group As String
    Dim Default_Location As String
    Dim Default_Sex As Short
    ''' <summary>
    ''' VB bounds are inclusive, so this holds 3 × 4 = 12 strings.
    ''' </summary>
    Dim EarTag_Numbers(2, 3) As String
    Dim From_Reader As Boolean
    Dim Group_Code As String
    Dim Groups As New ADODB.Recordset
    Dim Herd_Number As Short
    Dim History As New ADODB.Recordset
    Dim Inseminator_Used As String
    Dim Inseminators As New ADODB.Recordset
    Dim Locations As New ADODB.Recordset
    Dim Params As New ADODB.Recordset
    Dim Save_Flag As Boolean
    Dim Selected_Code As String
    Dim Services As New ADODB.Recordset
    Dim ServiceYearStart As Date
    Dim Table_Name As String
    ''' <summary>
    ''' Indices 0 to 10 give 11 counters.
    ''' </summary>
    Dim Totals(10) As Short
    ''' <summary>
    ''' Index 0 is blank; 1 to 3 give Male, Female and Bull.
    ''' </summary>
    Dim Sex() As String = {"", "Male", "Female", "Bull"}
    Dim T() As String = {"Cow Records", "Calf Records", "Bull Records"}

    ''' <summary>
    ''' Field initializers run before InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
