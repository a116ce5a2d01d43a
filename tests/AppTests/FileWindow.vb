Imports System.Reflection
Imports System.Threading

''' <summary>
''' The file window opened as Main opens it (its file button, behind the licence check) against a
''' fresh server stand-in, with the shared main session set to a seed user. Reaches the window's
''' own controls and members by name, and answers the modal dialogs that a step opens.
''' </summary>
Public Class FileWindow
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    Public ReadOnly Property Gs As New StandIn
    Public ReadOnly Property Main As Main
    Public ReadOnly Property Window As FileManager
    Private ReadOnly Dialogs As New DialogDriver

    Public Sub New(Optional fgdsd As Integer = 0, Optional fgupd As Integer = 0, Optional lockOn As Boolean = True)
        ' Awaits inside the forms come back through the window messages that Pump runs.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Gs.Server.LockOn = lockOn
        Dim user = Gs.Server.Users("yamada")
        Dim tm As New TokenManager
        tm.GSessionURL(False) = Gs_Web.GetURL(Gs_Web.ProtocolSource(0), Gs.Address)
        tm.ProxyAddress(False) = String.Empty
        tm.UserID(False) = user.Id
        tm.Password(False) = user.Password
        tm.Token(False) = String.Empty
        ' What Main's user-info fetch (whoami) keeps.
        tm.UserSID(False) = user.Usid
        tm.UserName(False) = user.Sei & " " & user.Mei

        _Main = New Main
        [Set](Main, "IsLicenced", True)
        Dim config = [Get](Of Config.MainDataTable)(Main, "ConfigTable")
        Dim row = config.NewMainRow()
        row.DMA_FGDSD_FIL = fgdsd
        row.DMA_FGUPD_FIL = fgupd
        config.AddMainRow(row)
        Main.GetType.GetMethod("BtnFileManager_Click", Flags).Invoke(Main, {[Get](Of Button)(Main, "btnFileManager"), EventArgs.Empty})
        _Window = [Get](Of FileManager)(Main, "FileConsole")
        Assert.True(StandIn.Pump(Function() Tree.Nodes.Count > 0 AndAlso Idle()), "the window did not load")
    End Sub

#Region "Members by name"
    Public Shared Function [Get](Of T)(target As Object, name As String) As T
        Dim p = target.GetType.GetProperty(name, Flags)
        Return CType(If(p IsNot Nothing, p.GetValue(target), target.GetType.GetField(name, Flags).GetValue(target)), T)
    End Function

    Public Shared Sub [Set](target As Object, name As String, value As Object)
        target.GetType.GetProperty(name, Flags).SetValue(target, value)
    End Sub

    Public Function Ctl(Of T)(name As String) As T
        Return [Get](Of T)(Window, name)
    End Function

    Public Function [Call](name As String, ParamArray args() As Object) As Object
        Return Window.GetType.GetMethods(Flags).First(Function(m) m.Name = name AndAlso m.GetParameters.Length = args.Length).Invoke(Window, args)
    End Function

    Public ReadOnly Property Tree As TreeView
        Get
            Return Ctl(Of TreeView)("tvwDirectory")
        End Get
    End Property

    Public ReadOnly Property List As ListView
        Get
            Return Ctl(Of ListView)("lvwDirectory")
        End Get
    End Property

    ''' <summary>The names in the file list, in their shown order.</summary>
    Public ReadOnly Property Names As String()
        Get
            Return List.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
        End Get
    End Property

    Public Function Node(path As String) As TreeNode
        Return Tree.Nodes.Find(Gs.Server.Nodes.Values.Single(Function(n) PathOf(n) = path).Sid.ToString, True).Single
    End Function

    ''' <summary>The stand-in's item at a "/" path below a cabinet, e.g. 共有キャビネット/資料/readme.txt.</summary>
    Public Function Item(path As String) As GsServer.Node
        Return Gs.Server.Nodes.Values.SingleOrDefault(Function(n) PathOf(n) = path)
    End Function

    Private Function PathOf(n As GsServer.Node) As String
        Return If(n.ParentSid = 0, n.Name, PathOf(Gs.Server.Nodes(n.ParentSid)) & "/" & n.Name)
    End Function
#End Region

#Region "Running steps"
    ''' <summary>True when no command is running (the form is unlocked).</summary>
    Public Function Idle() As Boolean
        Return [Get](Of Boolean)(Window, "IsUserEvent") AndAlso Ctl(Of Control)("tlpBase").Enabled
    End Function

    ''' <summary>
    ''' Runs a user step and the window messages until the command it starts has ended: the form
    ''' unlocked, no dialog open or awaited, for a while (some commands await before they lock).
    ''' </summary>
    Public Sub Run(stepAction As Action)
        stepAction()
        Dim quietSince = Date.MaxValue
        Assert.True(StandIn.Pump(Function()
                                     If Not Idle() OrElse Dialogs.Pending > 0 OrElse OpenDialogs.Any Then quietSince = Date.MaxValue : Return False
                                     If quietSince = Date.MaxValue Then quietSince = Date.Now
                                     Return Date.Now - quietSince > TimeSpan.FromMilliseconds(400)
                                 End Function), "the step did not end")
    End Sub

    ''' <summary>Selects a folder of the tree as a user does (the listing follows).</summary>
    Public Sub Open(path As String)
        Run(Sub() Tree.SelectedNode = Node(path))
        Tree.Focus()
    End Sub

    ''' <summary>Selects list items by name (with the focus on the list, as a click leaves it).</summary>
    Public Sub [Select](ParamArray names() As String)
        List.Focus()
        List.SelectedItems.Clear()
        For Each i As ListViewItem In List.Items
            i.Selected = names.Contains(i.Text)
            If i.Selected Then i.Focused = True
        Next
    End Sub

    Public Shared Function OpenDialogs() As IEnumerable(Of Form)
        Return Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.Modal)
    End Function

    ''' <summary>Answers the next modal dialog of type T (in the order given) when it shows.</summary>
    Public Sub Answer(Of T As Form)(act As Action(Of T))
        Dialogs.Add(DialogDriver.On(act))
    End Sub

    ''' <summary>Answers the next message box with the button of that text, noting its message.</summary>
    Public Sub AnswerMessage(button As String, Optional seen As List(Of String) = Nothing, Optional tick As Boolean = False)
        Answer(Of MessageBoxEx)(Sub(f)
                                    seen?.Add(f.Controls.Find("lblMsgText", True).Single.Text)
                                    If tick Then CType(f.Controls.Find("cbxOpCheck", True).Single, CheckBox).Checked = True
                                    f.Controls.Find("tlpMsgBtns", True).Single.Controls.OfType(Of Button).First(Function(b) b.Visible AndAlso b.Text.Contains(button)).PerformClick()
                                End Sub)
    End Sub
#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A dialog left open by a failed step would hold the test run.
        OpenDialogs.ToList.ForEach(Sub(f) f.Close())
        Dialogs.Dispose()
        Window?.Close()
        Main?.Dispose()
        Gs.Dispose()
    End Sub
End Class
