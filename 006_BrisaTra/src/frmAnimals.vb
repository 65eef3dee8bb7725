' Declares the form's grid column objects and the private fields that hold the current animal
' record. The columns are Friend WithEvents, so code in the assembly can reach them and Handles
' clauses can bind to their events; assigning a new instance moves those handlers to it. Because
' the class is Partial and marked DesignerGenerated, these members share one class with the form's
' other declarations, and the Windows Forms designer owns the column part. The private fields hold
' no value until code assigns one, so each starts at its type's default.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmAnimals
    Inherits System.Windows.Forms.Form

    'Required by Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Column fields come in numbered runs: 81 to 96, 111 to 169 and 171 to 178. The number only
    ''' tells fields apart, and the declared type, not the name, sets what kind of column each one
    ''' is.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn81 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is declared as DataGridViewCalendarColumn even though its name says TextBox, and the
    ''' same holds for 92, 93, 112, 172 and 168, so go by the type when changing cell handling.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn82 As DataGridViewCalendarColumn
    Friend WithEvents DataGridViewTextBoxColumn83 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn84 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn85 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn86 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn87 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn88 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn89 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn90 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn91 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn92 As DataGridViewCalendarColumn
    Friend WithEvents DataGridViewTextBoxColumn93 As DataGridViewCalendarColumn
    Friend WithEvents DataGridViewTextBoxColumn94 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn95 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn96 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn171 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn172 As DataGridViewCalendarColumn
    Friend WithEvents DataGridViewTextBoxColumn173 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so the lowercase "box" in 174, 175 and 177 does not
    ''' make a separate name; each of these is still a distinct field only because of its number.
    ''' </summary>
    Friend WithEvents DataGridViewTextboxColumn174 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextboxColumn175 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn176 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' This is a DataGridViewCheckBoxColumn despite its TextBox name, so its cells hold check
    ''' states, like 121 and 122.
    ''' </summary>
    Friend WithEvents DataGridViewTextboxColumn177 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn178 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Fields 111 to 169 form the largest run. Most are text columns; 112 and 168 are calendar
    ''' columns, and 121 and 122 are check box columns.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn111 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn112 As DataGridViewCalendarColumn
    Friend WithEvents DataGridViewTextBoxColumn113 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn114 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn115 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn116 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn117 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn118 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn119 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn120 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn121 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn122 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn123 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn124 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn125 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn126 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn127 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn128 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn129 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn130 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn131 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn132 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn133 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn134 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn135 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn136 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn137 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn138 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn139 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn140 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn141 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn142 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn143 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn144 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn145 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn146 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn147 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn148 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn149 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn150 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn151 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn152 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn153 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn154 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn155 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn156 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn157 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn158 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn159 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn160 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn161 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn162 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn163 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn164 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn165 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn166 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn167 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn168 As DataGridViewCalendarColumn
    Friend WithEvents DataGridViewTextBoxColumn169 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' An Integer that starts at 0 until assigned, so reading it before any record is loaded gives
    ''' 0.
    ''' </summary>
    Private Animal_Number As Integer
    ''' <summary>
    ''' A Short holds -32768 to 32767, which is narrower than Animal_Number's Integer. Assigning an
    ''' Integer outside that range raises OverflowException unless overflow checks are off.
    ''' </summary>
    Private Animal_Status As Short
    ''' <summary>
    ''' Breed_Code, Colour_Code and Cull_Code start as Nothing, so string comparisons or method
    ''' calls on them before assignment must allow for Nothing.
    ''' </summary>
    Private Breed_Code As String
    Private Colour_Code As String
    Private Cull_Code As String
    ''' <summary>
    ''' This is a String, unlike New_Flag below, so its states are text values rather than True and
    ''' False.
    ''' </summary>
    Private Live_Flag As String
    ''' <summary>
    ''' This is False until code sets it, so a fresh form does not treat its record as new by
    ''' default.
    ''' </summary>
    Private New_Flag As Boolean
    ''' <summary>
    ''' Reading it before any assignment gives 0, which cannot be told apart from a stored 0.
    ''' </summary>
    Private OldIndex As Integer 'Used to take out groupers etc.
    ''' <summary>
    ''' This is Nothing until a selection is stored, so code that reads it before then must allow
    ''' for Nothing.
    ''' </summary>
    Private Selected_Code As String 'Value of Combo Box selection
    ''' <summary>
    ''' This is Nothing until assigned, so any code that builds on it needs it set first.
    ''' </summary>
    Private Table_Name As String

End Class
