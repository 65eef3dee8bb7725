Partial Class frmAnimals
    Inherits System.Windows.Forms.Form

    Public WithEvents ButtonExit As System.Windows.Forms.Button
    Public WithEvents ButtonNext As System.Windows.Forms.Button
    Public WithEvents ButtonFind As System.Windows.Forms.Button
    Public WithEvents ButtonDelete As System.Windows.Forms.Button
    Public WithEvents ButtonNew As System.Windows.Forms.Button
    Public WithEvents ButtonSave As System.Windows.Forms.Button
    Public WithEvents ButtonHelp As System.Windows.Forms.Button
    Public WithEvents ButtonPrevious As System.Windows.Forms.Button
    Friend WithEvents ClassDataGridView1 As BrisaTra.classDataGridView
End Class
