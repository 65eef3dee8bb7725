Imports System.Reflection

Partial Public Class frmMenu2020
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a form by its class name, in any case ("FRMANIMALS", "frmRetagging"), modally through
    ''' its default instance as the legacy menu does. A name that is no form of the program does nothing.
    ''' </summary>
    Private Sub fireForm(ByVal FormName As String)
        Dim FormProperty As PropertyInfo = My.Forms.GetType().GetProperty(FormName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If FormProperty Is Nothing Then Exit Sub
        Dim Target As Form = CType(FormProperty.GetValue(My.Forms, Nothing), Form)
        Target.ShowDialog()
        Target.Dispose()
    End Sub

End Class
