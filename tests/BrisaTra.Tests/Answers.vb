Imports System.Reflection

''' <summary>An answer to a window the program opens: the window's type and what to do with it (or which message box button to press).</summary>
Friend Class Answer
    Friend ReadOnly FormType As String
    Friend ReadOnly Act As Action(Of Form)

    Friend Sub New(formType As String, act As Action(Of Form))
        Me.FormType = formType
        Me.Act = act
    End Sub

    Friend Sub New(formType As String, button As String)
        Me.New(formType, Sub(f As Form)
                             Dim buttons = CType(f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button())
                             buttons.First(Function(b) b IsNot Nothing AndAlso b.Text.Replace("&", "") = button).PerformClick()
                         End Sub)
    End Sub
End Class

''' <summary>
''' Answers, in turn, each window that comes on top while the program runs (the progress window aside): it notes what
''' the window says (a message box's text, frmSetup's title, else the window's type) and runs the next answer, or closes
''' a window it has no answer for. The answer runs from the message loop, so a dialog it opens is answered too.
''' </summary>
Friend Class Answers
    Implements IDisposable
    Friend ReadOnly Seen As New List(Of String)
    ''' <summary>The answers running now.</summary>
    Friend Shared Current As Answers
    Private ReadOnly Pending As Queue(Of Answer)
    Private ReadOnly Ticker As New Timer With {.Interval = 50}
    Private LastActed As Form

    Friend Sub New(answers As IEnumerable(Of Answer))
        Pending = New Queue(Of Answer)(answers)
        Current = Me
        AddHandler Ticker.Tick, AddressOf Tick
        Ticker.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso Not TypeOf f Is BrisaTra.frmMenu AndAlso Not TypeOf f Is BrisaTra.frmMessage)
        If top Is Nothing OrElse top Is LastActed Then Exit Sub
        LastActed = top
        Seen.Add(Describe(top))
        If Pending.Count > 0 AndAlso Pending.Peek().FormType = top.GetType().Name Then
            Dim act = Pending.Dequeue().Act
            top.BeginInvoke(Sub() act(top))
        Else
            Seen.Add("unexpected")
            top.BeginInvoke(Sub() top.Close())
        End If
    End Sub

    Private Shared Function Describe(f As Form) As String
        Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If text IsNot Nothing Then Return CStr(text.GetValue(f))
        If TypeOf f Is BrisaTra.frmSetup Then Return "frmSetup: " & CType(f, BrisaTra.frmSetup).LabelTitle.Text
        Return f.GetType().Name
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
