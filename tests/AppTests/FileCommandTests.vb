Imports System.IO
Imports System.Text

''' <summary>
''' The file window's commands (folders, upload, download, open-edit-upload, lock, delete, shortcuts)
''' against the server stand-in, through the window as Main opens it. Local files live in a fresh
''' folder of the test.
''' </summary>
Public Class FileCommandTests
    Implements IDisposable

    Private ReadOnly Local As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fm-" & Guid.NewGuid.ToString("N"))).FullName

    ''' <summary>
    ''' Builds the path under the test's folder, creates any missing parent folders so nested names
    ''' such as "報告/下書き/案.txt" work, overwrites any existing file, and returns the full path for
    ''' later drops or asserts.
    ''' </summary>
    Private Function MakeFile(relative As String, text As String) As String
        Dim p = Path.Combine(Local, relative)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllText(p, text)
        Return p
    End Function

    ''' <summary>
    ''' Reads a server node's bytes back as UTF-8 text so tests can compare contents with plain
    ''' strings.
    ''' </summary>
    Private Shared Function Text(n As GsServer.Node) As String
        Return Encoding.UTF8.GetString(n.Bytes)
    End Function

    ''' <summary>Drops local files or folders on the file list, as Explorer does.</summary>
    Private Shared Sub Drop(w As FileWindow, ParamArray paths() As String)
        ' The FileDrop format carries the full local paths, which is what the list's drag handlers
        ' receive.
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        ' Allowed effect is Copy and the current effect starts at None, so the assert below only
        ' passes if DragEnter itself accepted the data.
        Dim enter As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        ' DragEnter is called directly because it only sets Effect, while the drop itself goes
        ' through w.Run, like the button clicks elsewhere.
        w.Call("LvwDirectory_DragEnter", w.List, enter)
        Assert.Equal(DragDropEffects.Copy, enter.Effect)
        w.Run(Sub() w.Call("LvwDirectory_DragDrop", w.List, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)))
    End Sub

    Private Shared Sub ClickUpload(w As FileWindow)
        ' Sets up the next UploadDialog to be answered by pressing its upload button.
        w.Answer(Of UploadDialog)(Sub(f) DialogDriver.Click(f, "btnUpload"))
    End Sub

    ''' <summary>
    ''' Adds a folder through the input box, first with an empty name and then a real one, and then
    ''' renames it from the list.
    ''' </summary>
    <Fact>
    Public Sub AddAndRenameFolders()
        Using w As New FileWindow
            w.Open("共有キャビネット/資料")
            ' An empty name is refused by the input box; the second try gives a name.
            Dim seen As New List(Of String)
            ' Answers are set up in the order the dialogs appear: the empty input box, its refusal
            ' message, then the second input box.
            w.Answer(Of InputBoxEx)(Sub(f) DialogDriver.Click(f, "btnOK"))
            w.AnswerMessage("OK", seen)
            w.Answer(Of InputBoxEx)(Sub(f)
                                        f.Controls.Find("txbResult", True).Single.Text = "議事録"
                                        DialogDriver.Click(f, "btnOK")
                                    End Sub)
            w.Run(Sub() w.Ctl(Of Button)("btnAddDir").PerformClick())
            Assert.Equal({"必ず入力してください。"}, seen)
            Assert.NotNull(w.Item("共有キャビネット/資料/議事録"))
            Assert.NotNull(w.Node("共有キャビネット/資料/議事録"))
            Assert.Equal("資料", w.Tree.SelectedNode.Text)
            ' The command and its refresh lock the form once: the layout runs again afterwards.
            Assert.Equal(0, FileWindow.Get(Of Integer)(w.Window, "layout_suspended"))

            ' Rename from the list's label edit; a name over 50 characters is refused.
            Dim index = Array.IndexOf(w.Names, "議事録")
            w.AnswerMessage("OK", seen)
            ' 51 characters is one over the limit, so the rename is refused and the message is
            ' recorded.
            w.Run(Sub() w.Call("LvwDirectory_AfterLabelEdit", w.List, New LabelEditEventArgs(index, New String("x"c, 51))))
            Assert.Equal("50文字以内で入力してください。", seen.Last)
            ' "議事録2024" is 7 characters, within the limit, so this rename goes through.
            w.Run(Sub() w.Call("LvwDirectory_AfterLabelEdit", w.List, New LabelEditEventArgs(index, "議事録2024")))
            Assert.NotNull(w.Item("共有キャビネット/資料/議事録2024"))
            Assert.Contains("議事録2024", w.Names)
        End Using
    End Sub

    ''' <summary>Drops local files or folders on the upload dialog's grid.</summary>
    Private Shared Sub DropOn(dialog As UploadDialog, ParamArray paths() As String)
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        Dim enter As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        ' Called through reflection rather than w.Run because this runs inside an UploadDialog
        ' answer already, with the dialog as the sender.
        CallOn(dialog, "DgvUpload_DragEnter", dialog, enter)
        Assert.Equal(DragDropEffects.Copy, enter.Effect)
        CallOn(dialog, "DgvUpload_DragDrop", dialog, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Private Shared Sub CallOn(target As Object, name As String, ParamArray args() As Object)
        ' Finds a non-public instance method by exact name and invokes it. A wrong name leaves
        ' GetMethod with Nothing, and an exception inside the handler arrives wrapped in
        ' TargetInvocationException.
        target.GetType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' Uploads a folder tree and a single file together and checks contents, the order of creation
    ''' and the rebuilt tree.
    ''' </summary>
    <Fact>
    Public Sub UploadFromTheButtonSendsFoldersBeforeTheirFiles()
        Using w As New FileWindow
            MakeFile("報告/下書き/案.txt", "draft")
            MakeFile("報告/本文.txt", "body")
            Dim lone = MakeFile("単独.txt", "alone")
            w.Open("共有キャビネット/作業")
            w.Answer(Of UploadDialog)(Sub(f)
                                          DropOn(f, Path.Combine(Local, "報告"), lone)
                                          ' Waits until the grid holds one row per dropped item,
                                          ' here the folder 報告 and the lone file, before pressing
                                          ' upload.
                                          StandIn.Pump(Function() CType(f.Controls.Find("dgvUpload", True).Single, DataGridView).Rows.Count = 2)
                                          DialogDriver.Click(f, "btnUpload")
                                      End Sub)
            w.Run(Sub() w.Ctl(Of Button)("btnAddFile").PerformClick())
            Assert.Equal("draft", Text(w.Item("共有キャビネット/作業/報告/下書き/案.txt")))
            Assert.Equal("body", Text(w.Item("共有キャビネット/作業/報告/本文.txt")))
            Assert.Equal("alone", Text(w.Item("共有キャビネット/作業/単独.txt")))
            ' Sids are compared to show order: the subfolder 下書き was created on the server before
            ' 本文.txt in its parent was sent.
            Assert.True(w.Item("共有キャビネット/作業/報告/下書き").Sid < w.Item("共有キャビネット/作業/報告/本文.txt").Sid)
            ' A folder was added: the tree is rebuilt and shows it.
            Assert.NotNull(w.Node("共有キャビネット/作業/報告/下書き"))
        End Using
    End Sub

    <Fact>
    Public Sub UploadRefusesTooBigFilesAndTooDeepFolders()
        Using w As New FileWindow
            ' The limit changes on the server first, and the refresh that follows lets the window
            ' work with the 1 MB limit.
            w.Gs.Server.FileSizeMB = 1
            w.Run(Sub() w.Ctl(Of Button)("btnRefresh").PerformClick())
            Dim big = Path.Combine(Local, "big.bin")
            ' VB array bounds are inclusive, so this makes 1048577 bytes, one byte over 1 MB.
            File.WriteAllBytes(big, New Byte(1048576) {})
            w.Open("共有キャビネット/作業")
            Dim seen As New List(Of String)
            ' The dialog stays open after the refusal; its cancel button closes it.
            ClickUpload(w)
            ' The upload dialog is answered twice: upload, which brings this refusal, then cancel,
            ' since the dialog stays open.
            w.AnswerMessage("OK", seen)
            w.Answer(Of UploadDialog)(Sub(f) DialogDriver.Click(f, "btnCancel"))
            Drop(w, big)
            ' Single also proves that no other message appeared during the refused upload.
            Assert.StartsWith("ファイルの容量が1MBを超えているため、アップロードできません。", seen.Single)
            Assert.Null(w.Item("共有キャビネット/作業/big.bin"))

            ' Folders reaching below level 10 are not taken (here 9 below the cabinet's level 1).
            Dim deep = Path.Combine(Local, String.Join("/", Enumerable.Range(1, 10).Select(Function(i) "d" & i)))
            ' Creates the chain d1/d2/…/d10 in one call.
            Directory.CreateDirectory(deep)
            ' The same event args are passed to DragEnter twice; each call sets Effect afresh.
            Dim enter As New DragEventArgs(New DataObject(DataFormats.FileDrop, {Path.Combine(Local, "d1")}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
            w.Call("LvwDirectory_DragEnter", w.List, enter)
            Assert.Equal(DragDropEffects.None, enter.Effect)
            ' Removes only the empty innermost d10, one level shallower, which DragEnter then
            ' accepts, so the limit lies between these two depths.
            Directory.Delete(Path.Combine(deep), False)
            w.Call("LvwDirectory_DragEnter", w.List, enter)
            Assert.Equal(DragDropEffects.Copy, enter.Effect)
        End Using
    End Sub

    <Fact>
    Public Sub DroppedNamesThatExistAskToReplaceAddOrSkip()
        ' Drops a folder and a file whose names already exist under 資料 and drives the overwrite
        ' dialog through each choice.
        Using w As New FileWindow
            Dim folder = MakeFile("2024/予定表.csv", "new plan")
            Dim readme = MakeFile("readme.txt", "new readme")
            w.Open("共有キャビネット/資料")
            Dim before = w.Gs.Server.Nodes.Count
            ' Picks the option at index in flpFileInfo, where 1 replaces and 0 adds as new, as the
            ' steps below use them; the check box carries that choice to the following clashes.
            Dim choose = Sub(index As Integer, all As Boolean)
                             w.Answer(Of OverwriteDialog)(Sub(f)
                                                              CType(f.Controls.Find("cbxOpCheck", True).Single, CheckBox).Checked = all
                                                              Dim items = f.Controls.Find("flpFileInfo", True).Single.Controls
                                                              DirectCast(items(index).Controls.Find("btnFile", True).Single, Button).PerformClick()
                                                          End Sub)
                         End Sub

            ' Replace, applied to the next clash too: no new items, new contents.
            choose(1, True)
            ClickUpload(w)
            Drop(w, Path.Combine(Local, "2024"), readme)
            ' An unchanged node count shows the replacements wrote over existing items instead of
            ' adding new ones.
            Assert.Equal(before, w.Gs.Server.Nodes.Count)
            Assert.Equal("new plan", Text(w.Item("共有キャビネット/資料/2024/予定表.csv")))
            Assert.Equal("new readme", Text(w.Item("共有キャビネット/資料/readme.txt")))

            ' Add as new for the folder, skip the file.
            choose(0, False)
            ' The second overwrite dialog, for readme.txt, is skipped, so the local "skipped" text
            ' must not reach the server.
            w.Answer(Of OverwriteDialog)(Sub(f) DialogDriver.Click(f, "btnSkip"))
            ClickUpload(w)
            File.WriteAllText(readme, "skipped")
            Drop(w, Path.Combine(Local, "2024"), readme)
            ' Adding as new leaves the old 2024 and a second node with the same name.
            Assert.Equal(2, w.Gs.Server.Nodes.Values.Where(Function(n) n.Name = "2024").Count)
            Assert.Equal("new readme", Text(w.Item("共有キャビネット/資料/readme.txt")))

            ' Cancel drops the whole batch.
            w.Answer(Of OverwriteDialog)(Sub(f) DialogDriver.Click(f, "btnCancel"))
            ' The count is taken before the drop so that cancelling can be shown to add nothing.
            Dim count = w.Gs.Server.Nodes.Count
            Drop(w, readme)
            Assert.Equal(count, w.Gs.Server.Nodes.Count)
            Assert.Equal("new readme", Text(w.Item("共有キャビネット/資料/readme.txt")))
        End Using
    End Sub

    ''' <summary>
    ''' Downloads a folder and a file to the test folder, then again with both present, answering no
    ''' and then yes.
    ''' </summary>
    <Fact>
    Public Sub DownloadToAChosenFolderAsksBeforeOverwriting()
        Using w As New FileWindow
            w.Open("共有キャビネット/資料")
            Dim choose = Sub()
                             ' choose points the folder browser at the test folder and answers the
                             ' next form with its OK button; it is set up before each download.
                             w.Ctl(Of FolderBrowserDialog)("fbdDownload").SelectedPath = Local
                             w.Answer(Of Form)(Sub(f) f.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick())
                         End Sub
            w.Select("2024", "readme.txt")
            choose()
            w.Run(Sub() w.Ctl(Of Button)("btnDownload").PerformClick())
            ' These contents come from the server's seed data, with a bare LF line break.
            Assert.Equal("date,title" & vbLf & "2024/04/01,kickoff", File.ReadAllText(Path.Combine(Local, "2024", "予定表.csv")))
            Assert.Equal("This file comes from the stand-in server's seed.", File.ReadAllText(Path.Combine(Local, "readme.txt")))

            ' Both exist now: keep the folder's files, then keep the file.
            File.WriteAllText(Path.Combine(Local, "readme.txt"), "local")
            File.WriteAllText(Path.Combine(Local, "2024", "予定表.csv"), "local")
            Dim seen As New List(Of String)
            choose()
            ' Two answers: one for the existing 2024 folder, one for readme.txt; saying no to the
            ' folder keeps its files untouched.
            w.AnswerMessage("いいえ", seen)
            w.AnswerMessage("いいえ", seen)
            w.Run(Sub() w.Ctl(Of Button)("btnDownload").PerformClick())
            Assert.Equal(2, seen.Count)
            Assert.Contains("2024 フォルダーは既に存在します。", seen(0))
            Assert.Contains("readme.txt は既に存在します。", seen(1))
            Assert.Equal("local", File.ReadAllText(Path.Combine(Local, "readme.txt")))
            Assert.Equal("local", File.ReadAllText(Path.Combine(Local, "2024", "予定表.csv")))

            ' Merge the folder, overwrite the file.
            choose()
            ' Three answers this time, one more than before, as merging the folder leads to a
            ' question for the existing file inside it too.
            w.AnswerMessage("はい")
            w.AnswerMessage("はい")
            w.AnswerMessage("はい")
            w.Run(Sub() w.Ctl(Of Button)("btnDownload").PerformClick())
            Assert.NotEqual("local", File.ReadAllText(Path.Combine(Local, "readme.txt")))
            Assert.NotEqual("local", File.ReadAllText(Path.Combine(Local, "2024", "予定表.csv")))
        End Using
    End Sub

    <Fact>
    Public Sub OpenedFileIsUploadedWhenEditedAsTheSettingsSay()
        ' 'Ask first' (FGDSD_FIL 1): the answer with 'don't ask again' switches to 'automatically'.
        Using w As New FileWindow(fgdsd:=1, fgupd:=0)
            ' The constructor's settings make the window ask before uploading an edited file.
            w.Open("共有キャビネット/資料")
            w.Select("readme.txt")
            Dim seen As New List(Of String)
            ' The desktop's opener is the stand-in in stubs/, which records the file it was given.
            Dim run = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "gs-run", Guid.NewGuid.ToString("N"))).FullName
            Environment.SetEnvironmentVariable("GS_STUB_RUN", run)
            w.Run(Sub() w.Ctl(Of Button)("btnOpen").PerformClick())
            ' Reads the window's private watch list; Single shows opening one file adds exactly
            ' one watch.
            Dim watched = FileWindow.Get(Of List(Of WatcherListInfo))(w.Window, "WatchList").Single
            Assert.Equal("readme.txt", Path.GetFileName(watched.FilePath))
            Assert.True(StandIn.Pump(Function() File.Exists(Path.Combine(run, "opened.log"))))
            Assert.Equal(watched.FilePath, File.ReadAllText(Path.Combine(run, "opened.log")).Trim)
            ' The local copy handed to the opener holds the server's current content.
            Assert.Equal(File.ReadAllText(watched.FilePath), Text(w.Item("共有キャビネット/資料/readme.txt")))

            ' Saving the same content uploads nothing.
            Dim edate = w.Item("共有キャビネット/資料/readme.txt").Edate
            File.WriteAllText(watched.FilePath, File.ReadAllText(watched.FilePath))
            ' A condition that never holds makes Pump wait out its limit, here 2, giving the
            ' watcher time to react.
            StandIn.Pump(Function() False, 2)
            Assert.Equal(edate, w.Item("共有キャビネット/資料/readme.txt").Edate)

            ' tick:=True answers yes with 'don't ask again' checked, which should switch the
            ' settings asserted below.
            w.AnswerMessage("はい", seen, tick:=True)
            File.WriteAllText(watched.FilePath, "edited once")
            Assert.True(StandIn.Pump(Function() Text(w.Item("共有キャビネット/資料/readme.txt")) = "edited once"))
            Assert.Contains("ファイル readme.txt が変更されました。", seen.Last)
            Assert.Equal({0, 1}, {w.Window.FGDSD_FIL, w.Window.FGUPD_FIL})

            File.WriteAllText(watched.FilePath, "edited twice")
            Assert.True(StandIn.Pump(Function() Text(w.Item("共有キャビネット/資料/readme.txt")) = "edited twice"))
            ' Still one message: after the switch the second edit uploads without asking.
            Assert.Single(seen)

            ' Another user's lock refuses the update, with the server's message.
            w.Item("共有キャビネット/資料/readme.txt").LockUsid = 102
            w.AnswerMessage("OK", seen)
            File.WriteAllText(watched.FilePath, "edited thrice")
            ' Waits for both the refusal message and an idle window, so the content check below is
            ' not made mid-upload.
            Assert.True(StandIn.Pump(Function() seen.Count = 2 AndAlso w.Idle()))
            Assert.StartsWith("The file is locked by another user.", seen.Last)
            Assert.Equal("edited twice", Text(w.Item("共有キャビネット/資料/readme.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub LockAndUnlockFiles()
        Using w As New FileWindow
            w.Open("共有キャビネット/資料")
            w.Select("readme.txt")
            w.Run(Sub() w.Ctl(Of Button)("btnLock").PerformClick())
            ' Locking records the current user, 101, on the server item.
            Assert.Equal(101, w.Item("共有キャビネット/資料/readme.txt").LockUsid)
            Dim row = w.List.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "readme.txt")
            ' A locked row shows image 5 and the locker's name in column 3.
            Assert.Equal({"5", "山田 太郎"}, {row.ImageIndex.ToString, row.SubItems(3).Text})
            w.Select("readme.txt")
            w.Run(Sub() w.Ctl(Of Button)("btnUnLock").PerformClick())
            ' -1 marks an unlocked file.
            Assert.Equal(-1, w.Item("共有キャビネット/資料/readme.txt").LockUsid)

            ' Another user's lock refuses an upload over the file. Once it is unlocked, uploading
            ' again sends that file and not the one already added beside it.
            w.Item("共有キャビネット/資料/readme.txt").LockUsid = 102
            Dim seen As New List(Of String), refused As String = Nothing
            ' Replaces readme.txt in the overwrite dialog, the same option index the replace step
            ' used above.
            w.Answer(Of OverwriteDialog)(Sub(f) DirectCast(f.Controls.Find("flpFileInfo", True).Single.Controls(1).Controls.Find("btnFile", True).Single, Button).PerformClick())
            w.Answer(Of UploadDialog)(Sub(f)
                                          ' These answers are set up inside the first upload
                                          ' dialog's answer: the refusal message, then a second
                                          ' round in the dialog that stays open.
                                          w.AnswerMessage("OK", seen)
                                          w.Answer(Of UploadDialog)(Sub(d)
                                                                        ' Records the server text while still locked, then
                                                                        ' clears the lock so the second upload can succeed.
                                                                        refused = Text(w.Item("共有キャビネット/資料/readme.txt"))
                                                                        w.Item("共有キャビネット/資料/readme.txt").LockUsid = -1
                                                                        DialogDriver.Click(d, "btnUpload")
                                                                    End Sub)
                                          DialogDriver.Click(f, "btnUpload")
                                      End Sub)
            Drop(w, MakeFile("a.txt", "beside"), MakeFile("readme.txt", "mine"))
            Assert.StartsWith("The file is locked by another user.", seen.Single)
            Assert.NotEqual("mine", refused)
            Assert.Equal("mine", Text(w.Item("共有キャビネット/資料/readme.txt")))
            ' One a.txt shows the retry sent only readme.txt and not the file already added beside
            ' it.
            Assert.Equal(1, w.Gs.Server.Nodes.Values.Where(Function(n) n.Name = "a.txt").Count)
        End Using
    End Sub

    ''' <summary>
    ''' Deletes a file, first declining and then confirming with a comment, and checks the request
    ''' that was sent.
    ''' </summary>
    <Fact>
    Public Sub DeleteAsksAndSendsTheComment()
        Using w As New FileWindow
            w.Open("共有キャビネット")
            Dim sid = w.Item("共有キャビネット/top.txt").Sid
            w.Select("top.txt")
            ' Answering no leaves the file on the server.
            w.Answer(Of RemoveFileDialog)(Sub(f) DialogDriver.Click(f, "btnNo"))
            w.Run(Sub() w.Ctl(Of Button)("btnDelete").PerformClick())
            Assert.NotNull(w.Item("共有キャビネット/top.txt"))

            Dim listed As String() = Nothing
            w.Select("top.txt")
            w.Answer(Of RemoveFileDialog)(Sub(f)
                                              listed = CType(f.Controls.Find("lstFiles", True).Single, ListBox).Items.Cast(Of String).ToArray
                                              ' The comment holds "&" and Japanese text, which
                                              ' would break the form fields unless encoded.
                                              f.Controls.Find("txbComment", True).Single.Text = "古い版 & 不要"
                                              DialogDriver.Click(f, "btnYes")
                                          End Sub)
            w.Run(Sub() w.Ctl(Of Button)("btnDelete").PerformClick())
            Assert.Equal({"top.txt"}, listed)
            Assert.Null(w.Item("共有キャビネット/top.txt"))
            Assert.DoesNotContain("top.txt", w.Names)
            ' The request as the window logged it.
            Dim log = Directory.GetFiles(Path.Combine(Application.StartupPath, "Log")).OrderBy(Function(f) File.GetLastWriteTime(f)).Last
            ' The raw line starts with a literal "&" after the sid, so only the comment's own "&"
            ' is encoded.
            Dim sent = File.ReadAllLines(log).Last(Function(l) l.StartsWith($"POS:fdrSid={sid}&"))
            ' Decoding the whole line gives back the comment exactly as typed.
            Assert.Equal($"POS:fdrSid={sid}&comment=古い版 & 不要", Net.WebUtility.UrlDecode(sent))
        End Using
    End Sub

    ''' <summary>
    ''' Adds a shortcut to the selected file and removes it again, checking the server's user record
    ''' and the shortcut list.
    ''' </summary>
    <Fact>
    Public Sub AddAndRemoveShortcuts()
        Using w As New FileWindow
            w.Open("共有キャビネット/資料")
            w.Select("readme.txt")
            w.Run(Sub() w.Ctl(Of Button)("btnAddShortCut").PerformClick())
            Dim sid = w.Item("共有キャビネット/資料/readme.txt").Sid
            ' The server stores the shortcut as the file's sid under the user yamada.
            Assert.Equal({sid}, w.Gs.Server.Users("yamada").Shortcuts)
            Dim shortcuts = w.Ctl(Of ListView)("lvwShortCut")
            Assert.Equal({"共有キャビネット/資料/readme.txt"}, shortcuts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))

            ' The radio button, focus and selection are all set before the delete click, which
            ' then removes the only shortcut.
            w.Ctl(Of RadioButton)("crb02_SLS").Checked = True
            shortcuts.Focus()
            shortcuts.Items(0).Selected = True
            w.Run(Sub() w.Ctl(Of Button)("btnDeleteShortCut").PerformClick())
            Assert.Empty(w.Gs.Server.Users("yamada").Shortcuts)
            Assert.Empty(shortcuts.Items)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes the test's folder with everything the test wrote into it; xUnit calls this once
        ' per test instance.
        Directory.Delete(Local, True)
    End Sub

End Class
