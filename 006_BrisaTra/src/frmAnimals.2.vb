' Holds the animals form's state (two ADODB recordsets, a save flag and string tables of
' record-type labels), builds its designer components on construction and releases them on
' disposal.
Partial Public Class frmAnimals
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Animals As New ADODB.Recordset
    Private Notifications As New ADODB.Recordset

    Private Save_Flag As Boolean = False
    ''' <summary>
    ''' VB bounds are inclusive, so this is a 5-by-3 array.
    ''' </summary>
    Private Items(4, 2) As String
    Private S(25) As String
    Private T() As String = {"Cow Records", "Calf Records", "Bull Records"}
    Private U() As String = {"Calvings", "Services", "Groups", "Health", "Movements", "Notifications", "PDs", "Premiums", "Replacements", "ReTaggings", "Weekly Figures", "Weighings"}

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on explicit disposal and only if the designer created any.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
