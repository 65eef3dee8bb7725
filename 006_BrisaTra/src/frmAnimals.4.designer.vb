Partial Class frmAnimals
    Inherits System.Windows.Forms.Form

    Friend WithEvents ClassDataGridView6 As classDataGridView
    Friend WithEvents ClassDataGridView8 As classDataGridView
    Friend WithEvents ClassDataGridView9 As classDataGridView
End Class
