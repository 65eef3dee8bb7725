' Declares the form's working lists and an ADODB recordset, builds the designer controls in the
' constructor, and frees the component container on disposal before the base form cleans up.
Imports Microsoft.SqlServer.Management.Controls
Imports ADODB

Partial Public Class frmMenu2020
    Inherits System.Windows.Forms.Form

    Private formList As List(Of String) = New List(Of String)
    Private formlistUC As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Index 0 is an empty string, so indexes 1 to 3 give the three animal type names.
    ''' </summary>
    Private animalsTableTypes As String() = New String() {"", "Bull", "Cow", "Calf"}
    Private animalList As New SortableBindingList(Of extAnimal)
    Private sxLst As New ArrayList
    Private catLst As New ArrayList
    Private Animals As Recordset = New Recordset

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
