''' <summary>
''' Answers the modal dialogs a call opens on this thread: each step waits for a modal dialog of its
''' kind and acts on it, in order. Create it (or Add the step) before the call that shows the dialog.
''' </summary>
Friend Class DialogDriver
    Implements IDisposable

    Private ReadOnly Steps As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))
    Private WithEvents Ticker As New Timer With {.Interval = 100, .Enabled = True}
    ''' <summary>A step has been taken from the queue and waits to run.</summary>
    Private Busy As Boolean
    ''' <summary>The kinds of form each step acted on, in order.</summary>
    Public ReadOnly Property Seen As New List(Of Type)
    ''' <summary>Past this (30 s after the last step was added), open dialogs are closed so that a test fails instead of waiting forever.</summary>
    Private Deadline As Date = Date.Now.AddSeconds(30)

    Public Sub New(ParamArray steps As KeyValuePair(Of Type, Action(Of Form))())
        Array.ForEach(steps, AddressOf Add)
    End Sub

    Public Sub Add(stepToAdd As KeyValuePair(Of Type, Action(Of Form)))
        Steps.Enqueue(stepToAdd)
        Deadline = Date.Now.AddSeconds(30)
        Ticker.Start()
    End Sub

    ''' <summary>Steps that have not acted yet.</summary>
    Public ReadOnly Property Pending As Integer
        Get
            Return Steps.Count
        End Get
    End Property

    ''' <summary>A step for a form of type T.</summary>
    Public Shared Function [On](Of T As Form)(act As Action(Of T)) As KeyValuePair(Of Type, Action(Of Form))
        Return New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) act(DirectCast(f, T)))
    End Function

    Public Shared Sub SetText(f As Form, name As String, text As String)
        f.Controls.Find(name, True).Single().Text = text
    End Sub

    ''' <summary>
    ''' Types over a box's text as key presses (WM_CHAR through the box's own window procedure), so
    ''' that its MaxLength and key filters apply as they do for a user.
    ''' </summary>
    Public Shared Sub Type(f As Form, name As String, text As String)
        Dim box = DirectCast(f.Controls.Find(name, True).Single(), TextBoxBase)
        Dim proc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        box.SelectAll()
        For Each c In text
            proc.Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
        Next
    End Sub

    Public Shared Sub Click(f As Form, name As String)
        DirectCast(f.Controls.Find(name, True).Single(), IButtonControl).PerformClick()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        If Busy Then Return
        Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        ' The deadline holds after the last step too: a dialog that no step expects is closed then.
        If Date.Now > Deadline Then top?.Close() : Return
        If Steps.Count = 0 OrElse top Is Nothing OrElse Not Steps.Peek().Key.IsInstanceOfType(top) Then Return
        Dim act = Steps.Dequeue().Value
        Seen.Add(top.GetType)
        ' Run after this tick has returned (Mono runs no tick inside another): a dialog the step opens
        ' runs its own loop, where the next ticks answer it.
        Busy = True
        top.BeginInvoke(Sub()
                            Busy = False
                            act(top)
                        End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
