''' <summary>
''' The file window's browsing jobs (open, browse, sort, search, refresh, enabled functions, errors)
''' against the server stand-in, through the window as Main opens it.
''' </summary>
Public Class FileManagerTests

    ''' <summary>
    ''' Each refresh rebuilds the whole tree from the server. The window's file-size limit and lock
    ''' setting come from the server's basic info. The shortcut list shows full paths. Opening a
    ''' window whose server has locking off hides both lock buttons.
    ''' </summary>
    <Fact>
    Public Sub OpenShowsEveryCabinetsTreeTheLimitsAndTheShortcuts()
        Using w As New FileWindow
            ' Adding the Sid on the server and then refreshing makes the refresh load the shortcut
            ' list with one row.
            w.Gs.Server.Users("yamada").Shortcuts.Add(w.Item("共有キャビネット/資料/readme.txt").Sid)
            ' Run returns only after the refresh unlocks the form and stays idle for 400 ms, so
            ' the assertions below see the loaded tree.
            w.Run(Sub() w.Ctl(Of Button)("btnRefresh").PerformClick())

            ' Two cabinets, each a root of its own folders at every level, sorted by name.
            Assert.Equal({"共有キャビネット", "規程集"}, w.Tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Dim docs = w.Node("共有キャビネット/資料")
            ' Only folders are tree nodes: the cabinet's file top.txt is absent, and 作業 sorts
            ' before 資料.
            Assert.Equal({"作業", "資料"}, w.Node("共有キャビネット").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            ' FullPath joins node texts with the tree's separator, so "/" here shows the window
            ' sets that separator.
            Assert.Equal("共有キャビネット/資料/2024", w.Node("共有キャビネット/資料/2024").FullPath)
            ' Cabinet roots use image 0, folders image 1, and a selected folder image 2.
            Assert.Equal({0, 1, 2}, {w.Node("共有キャビネット").ImageIndex, docs.ImageIndex, docs.SelectedImageIndex})
            Assert.Equal(8, w.Ctl(Of ImageList)("imgDirFile").Images.Count)
            ' kihoninf: 10MB and locking used.
            Assert.Equal(10L * 1048576, FileWindow.Get(Of Long)(w.Window, "MaxFileSize"))
            ' The window is built with lockOn True by default, so the lock button shows.
            Assert.True(w.Ctl(Of Button)("btnLock").Visible)
            Dim shortcuts = w.Ctl(Of ListView)("lvwShortCut").Items.Cast(Of ListViewItem)
            Assert.Equal({"共有キャビネット/資料/readme.txt"}, shortcuts.Select(Function(i) i.Text))

            ' With no cabinet left, a refresh shows an empty tree and no error.
            w.Gs.Server.Cabinets.Clear()
            ' The shortcuts are cleared too, so the refresh has no shortcut pointing at a missing
            ' item.
            w.Gs.Server.Users("yamada").Shortcuts.Clear()
            w.Run(Sub() w.Ctl(Of Button)("btnRefresh").PerformClick())
            Assert.Empty(w.Tree.Nodes)
        End Using
        ' lockOn False starts a fresh window against a server with locking off.
        Using w As New FileWindow(lockOn:=False)
            Assert.False(w.Ctl(Of Button)("btnLock").Visible)
            Assert.False(w.Ctl(Of Button)("btnUnLock").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub BrowseByTreeListAddressBarAndShortcut()
        Using w As New FileWindow
            w.Open("共有キャビネット/資料")
            Assert.Equal({"2024", "readme.txt"}, w.Names)
            ' Row 1 is readme.txt, and its size column is formatted with a leading space.
            Assert.Equal(" 1KB", w.List.Items(1).SubItems(1).Text)

            ' Double-click a folder of the list.
            w.Select("2024")
            ' The handler is called directly because ItemActivate cannot be raised from outside.
            ' It opens the selected folder, and the tree selection follows.
            w.Run(Sub() w.Call("LvwXXX_ItemActivate", w.List, EventArgs.Empty))
            Assert.Equal({"予定表.csv"}, w.Names)
            Assert.Equal("2024", w.Tree.SelectedNode.Text)
            Dim links = w.Ctl(Of FlowLayoutPanel)("flpAddress").Controls.OfType(Of LinkLabel).Select(Function(l) l.Text)
            ' The address bar starts with a root link "/", followed by one link per level from
            ' cabinet to folder.
            Assert.Equal({"/", "共有キャビネット /", "資料 /", "2024 /"}, links)

            ' The address bar's link of the cabinet.
            Dim cabinet = w.Ctl(Of FlowLayoutPanel)("flpAddress").Controls.OfType(Of LinkLabel)()(1)
            ' Link 1 is the cabinet. Clicking it lists the cabinet's folders before its file.
            w.Run(Sub() w.Call("FlpAddress_Labels_LinkClicked", cabinet, New LinkLabelLinkClickedEventArgs(cabinet.Links(0))))
            Assert.Equal({"作業", "資料", "top.txt"}, w.Names)

            ' Go to a shortcut's location.
            w.Gs.Server.Users("yamada").Shortcuts.Add(w.Item("共有キャビネット/資料/2024/予定表.csv").Sid)
            w.Run(Sub() w.Ctl(Of Button)("btnRefresh").PerformClick())
            ' Checking this radio button shows the shortcut pane.
            w.Ctl(Of RadioButton)("crb02_SLS").Checked = True
            Dim shortcuts = w.Ctl(Of ListView)("lvwShortCut")
            Assert.True(shortcuts.Visible)
            shortcuts.Focus()
            ' Focus is on the shortcut list, so SetEnabledFunctions judges by its selection. It is
            ' called by hand because the selection was set in code.
            shortcuts.Items(0).Selected = True
            Dim menu = w.Ctl(Of ContextMenuStrip)("cmsSLS")
            w.Call("SetEnabledFunctions")
            Assert.True(w.Ctl(Of ToolStripMenuItem)("tsmSLS_MoveDir").Enabled)
            ' The menu click goes through the shared ItemClicked handler. Move-to-location selects
            ' the shortcut's folder in the tree and lists it.
            w.Run(Sub() w.Call("CmsXXX_ItemClicked", menu, New ToolStripItemClickedEventArgs(w.Ctl(Of ToolStripMenuItem)("tsmSLS_MoveDir"))))
            Assert.Equal("2024", w.Tree.SelectedNode.Text)
            Assert.Equal({"予定表.csv"}, w.Names)
        End Using
    End Sub

    <Fact>
    Public Sub ListShowsLockHoldersNamesAlsoForUnknownUsers()
        Using w As New FileWindow
            Dim root = w.Item("共有キャビネット")
            For Each f In {New GsServer.Node With {.Name = "mine.txt", .LockUsid = 101}, New GsServer.Node With {.Name = "hers.txt", .LockUsid = 102},
                           New GsServer.Node With {.Name = "gone.txt", .LockUsid = 999}, New GsServer.Node With {.Name = "free.txt"}}
                ' 900 plus the growing node count gives each new file its own Sid. The files go
                ' straight into the server's table under the cabinet root.
                f.Sid = 900 + w.Gs.Server.Nodes.Count : f.BinSid = f.Sid : f.ParentSid = root.Sid : f.CabinetSid = root.CabinetSid : f.IsFile = True
                w.Gs.Server.Nodes(f.Sid) = f
            Next
            w.Open("共有キャビネット")
            Dim row = Function(name As String) w.List.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = name)
            Assert.Equal("山田 太郎", row("mine.txt").SubItems(3).Text)
            Assert.Equal("鈴木花子", row("hers.txt").SubItems(3).Text)
            ' Lock user 999 matches no user, so the holder column stays blank instead of failing.
            Assert.Equal("", row("gone.txt").SubItems(3).Text)
            Assert.Equal("", row("free.txt").SubItems(3).Text)
            ' Locked files show the lock icon.
            Assert.Equal({5, 5, 5, 4}, {"mine.txt", "hers.txt", "gone.txt", "free.txt"}.Select(Function(n) row(n).ImageIndex))
        End Using
    End Sub

    <Fact>
    Public Sub HeaderClickSortsAndLaterListingsKeepTheOrder()
        Using w As New FileWindow
            w.Open("共有キャビネット")
            Assert.Equal({"作業", "資料", "top.txt"}, w.Names)
            ' OnColumnClick is protected, so reflection raises ColumnClick as a real header click
            ' does.
            Dim header = Sub(column As Integer) w.List.GetType.GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w.List, {New ColumnClickEventArgs(column)})
            header(0)
            ' The first click on the name column sorts descending, by name only, with files and
            ' folders mixed.
            Assert.Equal({"top.txt", "資料", "作業"}, w.Names)
            w.Open("共有キャビネット/資料")
            ' Opening another folder keeps the descending order.
            Assert.Equal({"readme.txt", "2024"}, w.Names)
            header(0)
            ' A second click on the same column toggles back to ascending.
            Assert.Equal({"2024", "readme.txt"}, w.Names)
        End Using
    End Sub

    <Fact>
    Public Sub SearchListsMatchesBelowTheSelectedFolder()
        ' Load hides the keyword box and its button; Enter in the box still runs the search.
        Using w As New FileWindow
            Assert.False(w.Ctl(Of Control)("txbKeyword").Visible)
            w.Open("共有キャビネット")
            w.Ctl(Of TextBox)("txbKeyword").Text = "txt"
            ' The handler is invoked directly because the hidden box cannot take keystrokes.
            w.Run(Sub() w.Call("TxbKeyword_KeyDown", w.Ctl(Of TextBox)("txbKeyword"), New KeyEventArgs(Keys.Enter)))
            ' The results are sorted before comparing, since their shown order is not checked.
            ' readme.txt lies two levels below the searched cabinet.
            Assert.Equal({"readme.txt", "top.txt"}, w.Names.OrderBy(Function(n) n))
            Assert.Equal("共有キャビネット/資料/readme.txt", w.List.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "readme.txt").ToolTipText)
            ' During a search, the address bar holds a single label naming the search location.
            Assert.Equal("検索場所: 共有キャビネット", w.Ctl(Of FlowLayoutPanel)("flpAddress").Controls(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshShowsTheServersStateAndKeepsTheFolder()
        Using w As New FileWindow
            w.Open("共有キャビネット/資料/2024")
            ' The rename happens only on the server, so the list keeps the old name until a
            ' refresh.
            w.Item("共有キャビネット/資料/2024/予定表.csv").Name = "予定表2.csv"
            w.Run(Sub() w.Ctl(Of Button)("btnRefresh").PerformClick())
            ' With ?., a lost selection fails the assertion instead of throwing.
            Assert.Equal("2024", w.Tree.SelectedNode?.Text)
            Assert.Equal({"予定表2.csv"}, w.Names)
        End Using
    End Sub

    <Fact>
    Public Sub ButtonsAndMenusFollowTheSelection()
        Using w As New FileWindow
            ' Returns the enabled buttons among these seven, in this order.
            Dim enabled = Function() {"btnAddDir", "btnAddFile", "btnOpen", "btnDownload", "btnAddShortCut", "btnLock", "btnDelete"}.Where(Function(b) w.Ctl(Of Button)(b).Enabled).ToArray
            w.Open("共有キャビネット/資料")
            ' A folder is open but no list item is selected, so open, lock and delete stay off.
            Assert.Equal({"btnAddDir", "btnAddFile", "btnDownload", "btnAddShortCut"}, enabled())
            w.Select("readme.txt")
            ' With a file selected, open, lock and delete are enabled, while adding folders or
            ' files is not.
            Assert.Equal({"btnOpen", "btnDownload", "btnAddShortCut", "btnLock", "btnDelete"}, enabled())
            w.Select("2024")
            ' With a folder selected in the list, only download and add-shortcut stay enabled.
            Assert.Equal({"btnDownload", "btnAddShortCut"}, enabled())
            Dim opening As New ComponentModel.CancelEventArgs
            ' The handler is invoked directly. Cancel staying False means the menu opens.
            w.Call("CmsXXX_Opening", w.Ctl(Of ContextMenuStrip)("cmsDLS"), opening)
            Assert.False(opening.Cancel)
            Assert.True(w.Ctl(Of ToolStripMenuItem)("tsmDLS_RenameDir").Enabled)
            Assert.True(w.Ctl(Of ToolStripMenuItem)("tsmDLS_RenameDir").Available)
            ' A read-only cabinet takes no new folders or files.
            w.Open("規程集")
            ' Select with no names clears the list selection.
            w.Select()
            ' Intersect yields either {"btnAddShortCut"} or nothing, so the check passes only if
            ' no other button is enabled.
            Assert.Equal({"btnAddShortCut"}.Intersect(enabled()), enabled())
        End Using
    End Sub

    <Fact>
    Public Sub ErrorsAreShown()
        Using w As New FileWindow
            w.Open("共有キャビネット/資料")
            Dim seen As New List(Of String)
            Dim gone = w.Node("共有キャビネット/資料/2024")
            ' A tree node's Name is its item's Sid, so CInt gives the server key. Only the server
            ' copy is removed, and the tree keeps the node.
            w.Gs.Server.Nodes.Remove(CInt(gone.Name))
            w.AnswerMessage("OK", seen)
            ' Selecting the node lists a folder the server no longer has, and the window answers
            ' with a message box.
            w.Run(Sub() w.Tree.SelectedNode = gone)
            Assert.Equal({"The folder does not exist."}, seen)

            ' With the server stopped, the refresh fails with the network message. Last is used
            ' because the list already holds the earlier message.
            w.Gs.Server.Stop()
            w.AnswerMessage("OK", seen)
            w.Run(Sub() w.Ctl(Of Button)("btnRefresh").PerformClick())
            Assert.Equal("ネットワークに接続できません。", seen.Last)
        End Using
    End Sub

End Class
