Partial Class frmAnimals
    Inherits System.Windows.Forms.Form

    Friend WithEvents ClassDataGridView2 As BrisaTra.classDataGridView
    Friend WithEvents ClassDataGridView3 As BrisaTra.classDataGridView
    Friend WithEvents ClassDataGridView4 As BrisaTra.classDataGridView
    Friend WithEvents ClassDataGridView5 As BrisaTra.classDataGridView
End Class
