' Declares the parameters form as a Windows Forms window whose fields are its controls: boxes for
' business name, address, contact and holding details, radio-button choices for recording method,
' milk region, yield basis and premium region, date pickers for recording and year-start dates,
' combo boxes for default business and location, and check boxes for optional features and display
' options. Seven TabPage fields and one TabControl give room to group them. Beyond the controls,
' the class keeps two strings, one ADODB recordset and a save flag, all living as long as the form
' instance. Being Partial, its layout code and its event logic can sit in separate declarations of
' the same class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmParameters
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach with Handles clauses; if one of these fields is
    ''' reassigned at run time, those handlers move to the new control and stop firing for the old
    ''' one.
    ''' </summary>
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    ''' <summary>
    ''' Only the selected page is shown, but controls on the other pages still exist and keep their
    ''' values, so code can read every page's fields at once.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' These boxes accept any typed text as a String and an untouched box gives an empty string
    ''' rather than Nothing; nothing in these declarations checks the shape of a postcode, email or
    ''' phone number.
    ''' </summary>
    Friend WithEvents TextBoxPostCode As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHoldingNumber As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTelephone As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAddress4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBusinessName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Radio buttons exclude each other only within the same parent container, so each choice set
    ''' needs its own Panel; moving a button into another panel would join it to that panel's set
    ''' and let two sets clear each other.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonFullwoodRecording As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonRandomRecording As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonStandardRecording As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonNonScottishMilk As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonScottishMilk As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker's Value is always a DateTime and never empty, so a date that was never set
    ''' still reads back as some date unless the code treats it specially.
    ''' </summary>
    Friend WithEvents DateTimePickerPreviousRecording As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerLastRecording As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerFinancialYearStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerServiceYearStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerLastActionList As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' When no entry is chosen, SelectedItem is Nothing and Text may be empty, so reading the
    ''' default business or location has to allow for no selection.
    ''' </summary>
    Friend WithEvents ComboBoxDefaultLocation As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxBusiness As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each Checked property is a plain Boolean unless ThreeState is turned on, so these switches
    ''' map directly to yes/no parameters.
    ''' </summary>
    Friend WithEvents CheckBoxCalfRecords As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxInseminatorsPerformance As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBullPerformance As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFeedBudgeting As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' With only these two buttons in the group, checking one unchecks the other, so at most one
    ''' yield basis is selected; both stay unchecked if neither is set when the form loads.
    ''' </summary>
    Friend WithEvents RadioButtonPotentialYield As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPeakYield As System.Windows.Forms.RadioButton
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Like the other check boxes, this gives a single yes/no value through Checked, independent of
    ''' the region radio buttons below.
    ''' </summary>
    Friend WithEvents CheckBoxBeefCalfPremium As System.Windows.Forms.CheckBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonNonScottishPremium As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonScottishPremium As System.Windows.Forms.RadioButton
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxGoDirectToAnimalRecords As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxStockControlinPharmacy As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDoubleSpacedSRP As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSortAnimalsByOfficialTag As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowOfficialTagsOnReports As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxVerifyOfficialTags As System.Windows.Forms.CheckBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    ''' <summary>
    ''' These boxes hold numeric figures as text, so they must be converted before arithmetic or
    ''' storage; CDbl throws on non-numeric input, while Val stops at the first non-numeric
    ''' character and gives zero for text that starts with none, e.g. "abc" gives 0 and "12kg" gives
    ''' 12.
    ''' </summary>
    Friend WithEvents TextBoxMinConcsForCows As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLeadFeedPeriod As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFeederGraduation As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBeefCalfValue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBeefCalfClaimed As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBeefCalfLimit As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDairyCowsClaimed As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSheepClaimed As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLUsForHeifersOver2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLUsForMalesOver2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLUsForCows As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxForageArea As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLUsForDairyCows As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLUsForSheep As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLUsForHeifersUnder2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLUsForMalesUnder2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDensityLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' The VAT registration and mobile boxes are plain text boxes like the address fields, with no
    ''' format enforced by these declarations.
    ''' </summary>
    Friend WithEvents TextBoxVATRegNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMobile As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These two switches behave like the other check boxes, each giving one yes/no value through
    ''' Checked.
    ''' </summary>
    Friend WithEvents CheckBoxRecordPurchaseandSalesInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTraditionalListsInSalesReturns As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Starts as Nothing until assigned; in VB, comparing Nothing with = "" gives True, but calling
    ''' a String method such as Trim on it throws.
    ''' </summary>
    Private Calf_Location As String
    Private Group_for_Calvings As String



    ''' <summary>
    ''' Dim at class level is Private. The one recordset every parameter table is read and written
    ''' through, opened and closed in turn.
    ''' </summary>
    Dim Params As New ADODB.Recordset
    ''' <summary>
    ''' Starts False for each new form instance, as every Boolean field does, and keeps its value
    ''' across event handlers until the form is disposed.
    ''' </summary>
    Dim Save_Flag As Boolean
End Class
