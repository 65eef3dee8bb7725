''' <summary>
''' External transfer: moves the selected animals into another business. The class plumbing the
''' designer piece (frmExternalTransfer.Designer.vb) leaves out, and the controls it creates but
''' does not declare.
''' </summary>
Partial Public Class frmExternalTransfer

    ''' <summary>
    ''' This is the container the designer part can fill with components; Dispose releases it, and
    ''' it stays Nothing if nothing is added.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses in the other part of this class hook these
    ''' controls' events.
    ''' </summary>
    Friend WithEvents ButtonAddHaulier As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonSelectAll As System.Windows.Forms.Button
    Friend WithEvents CheckBoxRecordAsSale As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxBusiness As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxHaulier As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxNewGroup As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxType As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePickerDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxComment As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPrice As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxVehicleNumber As System.Windows.Forms.TextBox

    ''' <summary>
    ''' InitializeComponent, from the designer part, creates the controls. The load handler and
    ''' every other handler rely on them existing after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components are disposed only on an explicit Dispose, when disposing is True; the base
    ''' form then disposes itself and its controls in either case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
