Partial Class frmParameters
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxMaleCalfValue As TextBox
    Friend WithEvents TextBoxMaleCalfWeight As TextBox
    Friend WithEvents TextBoxDryPeriod As TextBox
    Friend WithEvents TextBoxPDPeriod As TextBox
    Friend WithEvents TextBoxTargetDaysToFirstService As TextBox
    Friend WithEvents TextBoxActionListPeriod As TextBox
    Friend WithEvents TextBoxDropInYieldTrigger As TextBox
    Friend WithEvents TextBoxInterRecordingTrigger As TextBox
    Friend WithEvents TextBoxForageValue12 As TextBox
    Friend WithEvents TextBoxForageValue11 As TextBox
    Friend WithEvents TextBoxForageValue10 As TextBox
    Friend WithEvents TextBoxForageValue9 As TextBox
    Friend WithEvents TextBoxForageValue8 As TextBox
    Friend WithEvents TextBoxForageValue7 As TextBox
    Friend WithEvents TextBoxForageValue6 As TextBox
    Friend WithEvents TextBoxForageValue5 As TextBox
    Friend WithEvents TextBoxForageValue4 As TextBox
    Friend WithEvents TextBoxForageValue3 As TextBox
    Friend WithEvents TextBoxForageValue2 As TextBox
    Friend WithEvents TextBoxForageValue1 As TextBox
    Friend WithEvents TextBoxHeifersFeedValue As TextBox
    Friend WithEvents TextBoxCowsFeedValue As TextBox
    Friend WithEvents TextBoxMaxConcsForHeifers As TextBox
    Friend WithEvents TextBoxMaxConcsForCows As TextBox
    Friend WithEvents TextBoxInParlourConcsValue As TextBox
    Friend WithEvents TextBoxMinConcsForHeifers As TextBox
End Class
