Imports System.Windows.Forms
Imports System.ComponentModel

'This file contains the code for the enhancements to the standard DataGridView and
'ListView controls in Windows Forms.

Public Class classDataGridView
    Inherits DataGridView
    ''' <summary>
    ''' Always True in this class, so every row shares one height.
    ''' </summary>
    Dim PreserveEqualRowHeights As Boolean = True

    Protected Overrides Sub OnRowHeightInfoPushed(
        ByVal e As DataGridViewRowHeightInfoPushedEventArgs)
        MyBase.OnRowHeightInfoPushed(e)

        If PreserveEqualRowHeights Then
            ' The last height pushed by the user becomes the height of every row. Invalidate
            ' redraws the rows already on screen.
            GridRowHeight = CShort(e.Height)
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnRowHeightInfoNeeded(
        ByVal e As DataGridViewRowHeightInfoNeededEventArgs)
        MyBase.OnRowHeightInfoNeeded(e)

        ' A value of 0 means no height has been pushed yet, so the default height is kept.
        If PreserveEqualRowHeights AndAlso _
            GridRowHeight > 0 AndAlso _
            e.Height <> GridRowHeight Then

            e.Height = GridRowHeight
        End If
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter moves to the next cell as Tab does. WParam is changed too, because the base class
        ' reads the key from the message. Shift+Enter does not equal Keys.Return and is left
        ' alone.
        If keyData = Keys.Return Then
            keyData = Keys.Tab
            msg.WParam = Keys.Tab
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' Same mapping for keys that reach dialog processing rather than command processing.
        If keyData = Keys.Return Then keyData = Keys.Tab
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ' Mono's grid begins a row for new records (UserAddedRow) whenever its current cell comes to that row, also as
    ' its rows are removed or read again, and as it moves there by itself (after a row left unedited is cancelled):
    ' in a grid bound to a table the first, still blank, then fails the table's required columns. There a row is begun
    ' only as the user comes to it, and once; DefaultValuesNeeded, which Mono never raises, is raised for it as its
    ' first edit begins. The row then stops being the row for new records, as in .NET: a bound one is added to its
    ' table, and a row for new records shows below it (Mono kept the begun row the row for new records, IsNewRow, and
    ' a row begun after it was lost).
    Private Adding_Row As Boolean
    Private Defaults_Given As Boolean
    Private Begun_Row As DataGridViewRow
    Private Target_Row As Integer = -1
    Private Moving As Integer

    ' Mono's own members that keep the begun row the row for new records until an edit of it ends.
    Private Shared ReadOnly New_Row_Editing As Reflection.FieldInfo = GetType(DataGridView).GetField("new_row_editing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    Private Shared ReadOnly Editing_Row As Reflection.FieldInfo = GetType(DataGridView).GetField("editing_row", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    Private Shared ReadOnly Prepare_Editing_Row As Reflection.MethodInfo = GetType(DataGridView).GetMethod("PrepareEditingRow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ''' <summary>
    ''' Notes the row the current cell is moved to from outside the grid's own moves. A begun row left unedited for
    ''' another row is dropped: Mono's grid kept it, and added it to its list blank as it moved on.
    ''' </summary>
    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        Moving += 1
        Try
            If Moving = 1 Then
                Target_Row = rowIndex
                If Begun_Row IsNot Nothing AndAlso CurrentRow Is Begun_Row AndAlso rowIndex >= 0 AndAlso rowIndex <> Begun_Row.Index Then
                    Begun_Row = Nothing
                    CancelEdit()
                End If
            End If
            Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        Finally
            Moving -= 1
        End Try
    End Function

    Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
        Dim Begun As DataRowView = TryCast(TryCast(DataSource, BindingSource)?.Current, DataRowView)
        If DataSource IsNot Nothing And (Adding_Row Or e.Row.Index <> Target_Row Or Not (ContainsFocus Or MouseButtons <> MouseButtons.None) Or (Begun IsNot Nothing AndAlso Begun.IsNew)) Then Exit Sub
        Adding_Row = True
        MyBase.OnUserAddedRow(e)
        If Not Defaults_Given Then Begun_Row = Rows(NewRowIndex)
        Defaults_Given = False
        Adding_Row = False
    End Sub

    Protected Overrides Sub OnDefaultValuesNeeded(ByVal e As DataGridViewRowEventArgs)
        Defaults_Given = True
        MyBase.OnDefaultValuesNeeded(e)
    End Sub

    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        If Begun_Row IsNot Nothing AndAlso Rows(e.RowIndex) Is Begun_Row Then
            Begun_Row = Nothing
            MyBase.OnDefaultValuesNeeded(New DataGridViewRowEventArgs(Rows(e.RowIndex)))
            ' The list tells Mono's grid of the row added to it as of one more row, which becomes the row for new records.
            Dim Spare As DataGridViewRow = Nothing
            If DataSource IsNot Nothing Then
                Dim List As BindingManagerBase = BindingContext(DataSource, DataMember)
                List.EndCurrentEdit()
                If Rows.Count > List.Count Then Spare = Rows(Rows.Count - 1)
            End If
            New_Row_Editing.SetValue(Me, False)
            Editing_Row.SetValue(Me, Spare)
            Prepare_Editing_Row.Invoke(Me, {False, False})
        End If
        MyBase.OnCellBeginEdit(e)
    End Sub

    ''' <summary>
    ''' Under Mono, the row for new records made current without being begun (New moves there, and so may the grid
    ''' itself) is begun as its first edit begins, as if the user came to it: what was typed there was lost.
    ''' </summary>
    Public Overrides Function BeginEdit(ByVal selectAll As Boolean) As Boolean
        If New_Row_Editing IsNot Nothing AndAlso CurrentRow IsNot Nothing AndAlso CurrentRow.IsNewRow AndAlso CurrentRow IsNot Begun_Row Then
            Dim Column As Integer = CurrentCell.ColumnIndex
            CurrentCell = Nothing
            CurrentCell = Rows(NewRowIndex).Cells(Column)
        End If
        Return MyBase.BeginEdit(selectAll)
    End Function

    ''' <summary>
    ''' A click on a cell takes the focus to the grid. Mono's grid took it only while its window held the focus, which
    ''' a click elsewhere while a cell was edited (Save) left to no window: what was typed after one click went nowhere.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If Not ContainsFocus Then Focus()
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Delete on selected rows asks each row's UserDeletingRow, as in .NET, and removes those not cancelled (Mono's grid
    ''' removed them without asking).
    ''' </summary>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        If e.KeyCode <> Keys.Delete Or Not AllowUserToDeleteRows Or SelectedRows.Count = 0 Then Return MyBase.ProcessDataGridViewKey(e)
        For Each Row As DataGridViewRow In SelectedRows.Cast(Of DataGridViewRow).ToList()
            If Row.IsNewRow Then Continue For
            Dim Asked As New DataGridViewRowCancelEventArgs(Row)
            OnUserDeletingRow(Asked)
            If Asked.Cancel Then Continue For
            If DataSource Is Nothing Then Rows.Remove(Row) Else BindingContext(DataSource, DataMember).RemoveAt(Row.Index)
            OnUserDeletedRow(New DataGridViewRowEventArgs(Row))
        Next
        Return True
    End Function

    ''' <summary>
    ''' Mono's grid never marks its current cell dirty: the cell is dirty too while its editing box holds other text
    ''' than the cell shows.
    ''' </summary>
    Public Shadows ReadOnly Property IsCurrentCellDirty As Boolean
        Get
            Return MyBase.IsCurrentCellDirty OrElse (IsCurrentCellInEditMode AndAlso EditingControl IsNot Nothing AndAlso EditingControl.Text <> CStr(CurrentCell.FormattedValue))
        End Get
    End Property
End Class


Public Class DataGridViewCalendarColumn
    Inherits DataGridViewColumn
    Public Sub New()
        MyBase.New(New CalendarCell())
    End Sub
    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Ensure that the cell used for the template is a CalendarCell. 
            If value IsNot Nothing AndAlso _
                Not value.[GetType]().IsAssignableFrom(GetType(CalendarCell)) Then
                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class


Public Class CalendarCell
    Inherits DataGridViewTextBoxCell


    Public Sub New()
        ' Use the short date format.
        Me.Style.Format = "d"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, _
        ByVal initialFormattedValue As Object, _
        ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' Set the value of the editing control to the current cell value. 
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, _
            dataGridViewCellStyle)
        Dim ctl As CalendarEditingControl = _
            TryCast(DataGridView.EditingControl, CalendarEditingControl)
        ' The cell value must convert with CDate to a date the picker accepts, or this throws. Mono's
        ' grid edits every cell in its own text box, where the date is typed: it has no picker to set.
        If ctl IsNot Nothing Then ctl.Value = CDate(Me.Value)
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' Return the type of the editing contol that CalendarCell uses. 
            Return GetType(CalendarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' Return the type of the value that CalendarCell contains. 
            Return GetType(DateTime)
        End Get
    End Property

End Class
Friend Class CalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl
    Dim dataGridViewControl As DataGridView
    Dim valueIsChanged As Boolean = False
    Dim rowIndexNum As Integer

    Public Sub New()

        Me.Format = DateTimePickerFormat.[Short]

    End Sub

    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Me.[Value].ToShortDateString()
        End Get
        Set(ByVal value As Object)
            ' Values that are not strings are ignored. An unparseable string throws
            ' FormatException from Parse (current culture).
            If TypeOf value Is [String] Then
                Me.[Value] = DateTime.Parse(CStr(value))
            End If
        End Set
    End Property

    Public Function GetEditingControlFormattedValue( _
        ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue

        Return Me.[Value].ToShortDateString()

    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle _
        As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl

        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor

    End Sub

    Public Property EditingControlRowIndex() As Integer Implements _
        IDataGridViewEditingControl.EditingControlRowIndex

        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set

    End Property

    Public Function EditingControlWantsInputKey(ByVal key As Keys, _
        ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements _
        IDataGridViewEditingControl.EditingControlWantsInputKey

        ' Masking with KeyCode drops Shift/Ctrl, so Shift+Left is also kept by the picker.
        Dim chkKey As Keys = key And Keys.KeyCode

        ' Navigation keys change the date parts inside the picker. All other keys go back to the
        ' grid.
        Select Case chkKey
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, _
                Keys.Home, Keys.[End], Keys.PageDown, Keys.PageUp

                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll _
        As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit


    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
        Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange

        Get
            Return False
        End Get

    End Property

    Public Property EditingControlDataGridView() As DataGridView _
        Implements IDataGridViewEditingControl.EditingControlDataGridView

        Get
            Return dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set

    End Property

    Public Property EditingControlValueChanged() As Boolean Implements _
        IDataGridViewEditingControl.EditingControlValueChanged

        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set

    End Property

    Public ReadOnly Property EditingPanelCursor() As Cursor Implements _
    IDataGridViewEditingControl.EditingPanelCursor

        Get
            Return MyBase.Cursor
        End Get

    End Property
    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)

        ' Notify the DataGridView that the contents of the cell 
        ' have changed.
        valueIsChanged = True
        ' Without this the grid does not treat the cell as changed and will not commit the new
        ' date.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)

    End Sub

End Class

Public Class classHeaderRemovalBehaviour
    Implements System.ServiceModel.Description.IEndpointBehavior
    Public Sub AddBindingParameters(endpoint As System.ServiceModel.Description.ServiceEndpoint, bindingParameters As System.ServiceModel.Channels.BindingParameterCollection) Implements System.ServiceModel.Description.IEndpointBehavior.AddBindingParameters
    End Sub
    Public Sub ApplyClientBehavior(endpoint As System.ServiceModel.Description.ServiceEndpoint, clientRuntime As System.ServiceModel.Dispatcher.ClientRuntime) Implements System.ServiceModel.Description.IEndpointBehavior.ApplyClientBehavior
        ' Only the client side is hooked up. The other members are left empty.
        clientRuntime.MessageInspectors.Add(New HeaderMessageInspector())
    End Sub
    Public Sub ApplyDispatchBehavior(endpoint As System.ServiceModel.Description.ServiceEndpoint, endpointDispatcher As System.ServiceModel.Dispatcher.EndpointDispatcher) Implements System.ServiceModel.Description.IEndpointBehavior.ApplyDispatchBehavior
    End Sub
    Public Sub Validate(endpoint As System.ServiceModel.Description.ServiceEndpoint) Implements System.ServiceModel.Description.IEndpointBehavior.Validate
    End Sub
End Class

Public Class HeaderMessageInspector
    Implements System.ServiceModel.Dispatcher.IClientMessageInspector
    Sub AfterReceiveReply(ByRef reply As System.ServiceModel.Channels.Message, correlationState As Object) Implements System.ServiceModel.Dispatcher.IClientMessageInspector.AfterReceiveReply
        'DEBUG ONLY
        Dim hFile As Short
        hFile = FreeFile()
        ' Overwritten on every reply, so only the latest reply is kept.
        FileOpen(hFile, TEMP_PATH & "REPLY.XML", OpenMode.Output)
        PrintLine(hFile, reply.ToString)
        FileClose(hFile)
    End Sub
    Function BeforeSendRequest(ByRef request As System.ServiceModel.Channels.Message, channel As System.ServiceModel.IClientChannel) As Object Implements System.ServiceModel.Dispatcher.IClientMessageInspector.BeforeSendRequest
        'NB. channel is not used and does not need to be further defined
        request.Headers.Clear()
        ' The correlation state is not used by AfterReceiveReply.
        Return ""
    End Function
End Class

Public Class classListView
    Inherits ListView
    Public Sub New()
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)       'set it so that it doesn't flicker
    End Sub
End Class
