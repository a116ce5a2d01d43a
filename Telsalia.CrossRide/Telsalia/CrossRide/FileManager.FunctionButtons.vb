' Fills the file list from search results, reports API connection errors, asks for a new folder
' name, and sends the form's function buttons to ProcCommands or RefreshData. Opening a downloaded
' file puts it on WatchList first and then launches it through the shell. SwitchFileWatcher keeps
' a single FileSystemWatcher on the temp directory only while an option flag is on and WatchList
' has entries. The Shown and button handlers always call UnLockForm once their awaited work
' finishes or fails.
Imports System.IO
Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
Partial Public Class FileManager
    Inherits Form

    ''' <summary>
    ''' Adds one ListViewItemEx per SearchList row without clearing existing items. Every column is
    ''' read as a string and converted with CInt or CLng, so a null or non-numeric FdrKbn, WriteKbn,
    ''' LockKbn or FileSize throws, and the Catch rethrows it to the caller.
    ''' </summary>
    Private Sub DisplaySearchResult(ByVal source As DataSet)
        Try
            '検索結果が無かった時処理を終了
            If source Is Nothing OrElse Not source.Tables.Contains(InfoMode.SearchList.ToString()) Then Return
            'リストビューにアイテム追加
            For Each dr As DataRow In source.Tables(InfoMode.SearchList.ToString).Rows
                ' ElementPath is the parent node's FullPath, the separator and the name. For
                ' example, "A\B" and "x.txt" with "\" give "A\B\x.txt". If FindDirNode finds no
                ' parent, the path starts with the separator. IsWritable is True only when
                ' WriteKbn is 0.
                Dim item As New ListViewItemEx With {
                    .Name = dr.Field(Of String)("FdrSid"),
                    .Text = dr.Field(Of String)("FdrName"),
                    .ParentSID = dr.Field(Of String)("FdrParentSid"),
                    .BinarySID = dr.Field(Of String)("BinSid"),
                    .ElementPath = FindDirNode(dr.Field(Of String)("FdrParentSid"))?.FullPath & tvwDirectory.PathSeparator & dr.Field(Of String)("FdrName"),
                    .IsWritable = CInt(dr.Field(Of String)("WriteKbn")).Equals(0)
                }
                ' FdrKbn 0 marks a folder. Any other value is treated as a file.
                If CInt(dr.Field(Of String)("FdrKbn")).Equals(0) Then
                    'フォルダの場合
                    item.ImageIndex = ImageType.FolderList
                    item.ForeColor = Color.Black
                    ' Folders get a trailing separator, so "A\B\sub" becomes "A\B\sub\".
                    item.ElementPath &= tvwDirectory.PathSeparator
                Else
                    ' The lock icon and red text appear only when IsLockable is set and LockKbn is
                    ' 1. Otherwise a locked file shows the plain file icon.
                    If IsLockable AndAlso CInt(dr.Field(Of String)("LockKbn")).Equals(1) Then
                        '[  1 ]ロック中であればアイコン切り替え
                        item.ImageIndex = ImageType.LockList
                        item.ForeColor = Color.Red
                    Else
                        '[  0 ]排他解除状態
                        item.ImageIndex = ImageType.FileList
                        item.ForeColor = Color.Black
                    End If
                End If

                'リストビューのサブアイテムに値をセット
                'ファイルサイズ
                If item.IsDirectory Then
                    item.SubItems.Add(String.Empty)
                Else
                    item.SubItems.Add(Gs_Cmn.GetDisplayFileSize(CLng(dr.Field(Of String)("FileSize")), FileSizeUnit.KB, True))
                End If
                '更新日時
                item.ToolTipText = item.ElementPath
                item.SubItems.Add(dr.Field(Of String)("FdrEdate"))
                'ロックユーザー名
                item.SubItems.Add(dr.Field(Of String)("LockUsrName"))

                lvwDirectory.Items.Add(item)
            Next
            'フォルダパスをツールチップに表示
            lvwDirectory.ShowItemToolTips = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>	Api接続失敗時にメッセージを表示する  </summary>
    ''' <param name="err">例外</param>
    ''' <param name="message">メッセージ</param>
    ''' <param name="uploadPath">アップロードパス</param>
    Private Sub DisplayConnectError(ByVal err As Exception, ByVal message As String, Optional uploadPath As String = "")
        ' Token and API exceptions show their own message as a warning. Other errors prefer the
        ' server message from GetSvErrMessage and fall back to the caller's message when it is
        ' blank. The file path line is appended only when uploadPath is not blank.
        Dim msg As String = Gs_Web.GetSvErrMessage(err)
        Dim path As String = String.Empty
        Try
            If Not String.IsNullOrWhiteSpace(uploadPath) Then
                path = String.Format(vbCrLf & "ファイルパス：{0}", uploadPath)
            End If
            If TypeOf (err) Is GsApiTokenException OrElse TypeOf (err) Is GsApiException Then
                Gs_Cmn.ShowMessageBoxEx(Me, err.Message & path, "警告", MessageBoxIcon.Warning)
            Else
                'カスタマイズされたメッセージがあればそちらを優先する
                Gs_Cmn.ShowMessageBoxEx(Me, If(String.IsNullOrWhiteSpace(msg), message, msg) & path, "エラー", MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>	新規フォルダ名入力画面の表示 </summary>
    ''' <returns>入力値(成功時のみ)</returns>
    Private Function GetNewDirectoryName() As String
        Const Caption As String = "フォルダ名を入力してください。"
        Const Title As String = "フォルダ作成"
        Try
            ' Input is limited to FILE_LABEL_DIR_MAXLENGTH. Cancel returns an empty string, which
            ' the caller treats as abort.
            Using frm = New InputBoxEx(Caption, True, FILE_LABEL_DIR_MAXLENGTH, My.Resources.icon_folder_close) With {.Text = Title}
                'OKの時、値を返す
                Return If(frm.ShowDialog(Me).Equals(DialogResult.OK), frm.Result, String.Empty)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ダウンロードファイルを開く
    ''' </summary>
    ''' <param name="path">ファイルパス</param>
    ''' <returns>ファイルオープン成否</returns>
    Private Function OpenDownloadFile(ByVal path As String) As Boolean
        Try
            Const RaisingEvents As Boolean = True
            ' SynchronizingObject makes Process events run on the form's thread.
            Dim pr As New Process With {
                .EnableRaisingEvents = RaisingEvents,
                .SynchronizingObject = Me
            }
            With pr
                .StartInfo = Gs_Cmn.ShellStartInfo(path)
                .Start()
            End With
            Return True
        Catch ex As Exception
            ' A failure is logged and reported here and False is returned instead of throwing, so
            ' OpenFile carries on.
            Gs_Cmn.WriteLog(ex, LogType.Error)
            Gs_Cmn.ShowMessageBoxEx(Me, "ダウンロードファイルのオープンに失敗しました。", "エラー", MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ファイルウォッチャの起動/停止
    ''' </summary>
    ''' <param name="isStart">起動</param>
    Private Sub SwitchFileWatcher(ByVal isStart As Boolean)
        Try
            ' Starting needs FGDSD_FIL or FGUPD_FIL to equal 1 and a non-empty WatchList.
            ' Otherwise the method calls itself with False, which stops and disposes any existing
            ' watcher.
            If isStart Then
                'オプション設定が共に有効でなければ停止させる
                If Not FGDSD_FIL.Equals(1) AndAlso Not FGUPD_FIL.Equals(1) Then
                    SwitchFileWatcher(False)
                    Return
                End If
                '監視ファイル数
                Dim count As Integer = If(WatchList?.Count, 0)
                '監視ファイル数がゼロであればウォッチャリストを停止させる
                If count.Equals(0) Then
                    SwitchFileWatcher(False)
                    Return
                End If

                '既に有効ならかえる
                If Not FileWatcher Is Nothing Then Return

                ' Watches the whole temp tree, subdirectories included, for creation-time,
                ' last-write and attribute changes. Events are raised on the form's thread.
                FileWatcher = New FileSystemWatcher With {
                .Path = Gs_Cmn.GetTempDir(),
                .Filter = "*.*",
                .IncludeSubdirectories = True,
                .NotifyFilter = NotifyFilters.CreationTime Or NotifyFilters.LastWrite Or NotifyFilters.Attributes,
                .SynchronizingObject = Me,
                .EnableRaisingEvents = True
            }
            Else
                'ウォッチャリストの停止時
                If Not FileWatcher Is Nothing Then
                    ' Events are turned off before disposal, and the field is reset to Nothing so
                    ' a later start builds a new watcher.
                    FileWatcher.EnableRaisingEvents = False
                    FileWatcher.Dispose()
                    FileWatcher = Nothing
                End If
            End If
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub

    ''' <summary>	ダウンロードファイル(ダブルクリック時など)をウォッチ対象のリストに追加する </summary>
    ''' <param name="item">オープン時のアイテム情報</param>
    ''' <param name="path">パス</param>
    Private Sub UpdateWatchList(ByVal item As ListViewItemEx, ByVal path As String, ByVal isAdd As Boolean)
        Try
            '該当エントリーのSIDは既に存在するのか?
            Dim wat As WatcherListInfo = WatchList.FirstOrDefault(Function(w) w.SID.Equals(item.Name, StringComparison.OrdinalIgnoreCase))
            If Not String.IsNullOrWhiteSpace(wat?.SID) Then
                WatchList.Remove(wat)
            End If

            If isAdd Then
                WatchList.Add(New WatcherListInfo With {
                    .CabinetSID = FindDirNode(item.ParentSID)?.CabinetSID,
                    .SID = item.Name,
                    .FilePath = path,
                    .IsWritable = item.IsWritable
                })
            End If
        Catch ex As Exception
            ' Errors are logged and swallowed, including the one raised when WatchList is Nothing.
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub

    ''' <summary>ダウンロードしたファイルをウォッチ対象に加えて開く</summary>
    ''' <param name="kvp">アイテム情報とダウンロード先パス</param>
    Private Sub OpenFile(ByVal kvp As KeyValuePair(Of ListViewItemEx, String))
        ' The entry is added before the file is launched. This method does not start the watcher
        ' itself.
        UpdateWatchList(kvp.Key, kvp.Value, True)
        OpenDownloadFile(kvp.Value)
    End Sub

    ''' <summary>
    ''' Loads the folder tree when the form first appears. Finally unlocks the form even if loading
    ''' fails.
    ''' </summary>
    Private Async Sub FileManager_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            'フォルダツリー表示
            Await RefreshData(Nothing, InfoMode.DirTree, True)
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        Finally
            'フォームロックを解除する
            Call UnLockForm()
        End Try
    End Sub

    Private Async Sub BtnFunctions_Click(sender As Object, e As EventArgs) Handles btnAddDir.Click, btnAddFile.Click, btnOpen.Click, btnDownload.Click, btnAddShortCut.Click, btnDeleteShortCut.Click, btnLock.Click, btnUnLock.Click, btnDelete.Click, btnRefresh.Click
        ' This return happens before the Try, so UnLockForm is not called for non-user events.
        If Not IsUserEvent Then Return
        Try
            If sender Is btnAddDir Then
                Dim targetDirName As String = GetNewDirectoryName()
                '入力が無かったら処理中断
                If String.IsNullOrWhiteSpace(targetDirName) Then Return
                ' Operations combine an Add or Del flag with a target flag (Directory, File,
                ' Shortcut or Lock). A new folder is created under the selected tree node.
                Await ProcCommands(Command.Add Or Command.Directory,
                                   SelectedTreeNode?.Name,
                                   targetDirName)

            ElseIf sender Is btnAddFile Then
                Await ProcCommands(Command.Add Or Command.File)
            ElseIf sender Is btnOpen Then
                ' Open downloads into the temp directory, the folder the watcher monitors.
                Await ProcCommands(Command.Open, Gs_Cmn.GetTempDir)
            ElseIf sender Is btnDownload Then
                Dim downLoadPath As String
                If fbdDownload.ShowDialog(Me).Equals(DialogResult.OK) Then
                    downLoadPath = fbdDownload.SelectedPath
                Else
                    ' Cancelling the folder picker aborts the download. Finally still unlocks the
                    ' form.
                    Return
                End If
                Await ProcCommands(Command.Save, downLoadPath)
            ElseIf sender Is btnAddShortCut Then
                Await ProcCommands(Command.Add Or Command.Shortcut)
            ElseIf sender Is btnDeleteShortCut Then
                Await ProcCommands(Command.Del Or Command.Shortcut)
            ElseIf sender Is btnLock Then
                Await ProcCommands(Command.Add Or Command.Lock)
            ElseIf sender Is btnUnLock Then
                Await ProcCommands(Command.Del Or Command.Lock)
            ElseIf sender Is btnDelete Then
                Await ProcCommands(Command.Del Or Command.File)
            ElseIf sender Is btnRefresh Then
                ' Refresh passes False as the third argument, whereas the Shown handler passes
                ' True.
                Await RefreshData(Nothing, InfoMode.DirTree, False)
            End If
        Catch ex As Exception
            ' Because this is an Async Sub, exceptions are logged here instead of propagating.
            Gs_Cmn.WriteLog(ex, LogType.Error)
        Finally
            'フォームロックを解除する
            Call UnLockForm()
        End Try
    End Sub

End Class
End Namespace
