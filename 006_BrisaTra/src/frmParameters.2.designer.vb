Partial Class frmParameters
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents CheckBoxGenerateOfficialTags As System.Windows.Forms.CheckBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOfficialTag3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxOfficialTag2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxOfficialTag1 As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxEnableManagementGroups As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxDefaultSex As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxConvertMalesToBulls As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxGroupForCalvings As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBoxBullValue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCowValue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBullKillOut As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBullDLWG As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBullCalfValue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBullCalfWeight As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFemaleKillOut As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFemaleDLWG As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFemaleCalfValue As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFemaleCalfWeight As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPenceKgLWG As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMaleKillOut As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMaleDLWG As System.Windows.Forms.TextBox
End Class
