' Dispatches file-manager commands to the server through three ProcCommands overloads, chosen by
' the Command flags and arguments: directory edits with a SID and name, file upload, delete, lock
' and shortcut changes, and downloads to a folder path. Most handled paths disable the form with
' LockForm, await one server operation (EditDirectory, RegistFileInfo, Download or the upload
' dialog), then call RefreshData with an InfoMode that picks the view to redraw. Exceptions are
' caught and logged inside each overload, so awaiting callers do not receive them.
Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
Partial Public Class FileManager
    Inherits Form

#Region "Methods"

    ''' <summary>
    ''' サーバー上のディレクトリを操作する
    ''' </summary>
    ''' <param name="cmd">実行コマンド</param>
    ''' <param name="sid">対象ディレクトリのSID</param>
    ''' <param name="name">対象ディレクトリの名称</param>
    Private Async Function ProcCommands(ByVal cmd As Command, ByVal sid As String, ByVal name As String) As Task

        Try

            ' Only Directory commands are handled here; other flags return before the form is
            ' locked.
            If Not cmd.HasFlag(Command.Directory) Then Exit Function
            ' A blank SID or name is rejected before LockForm, so nothing is sent and the form
            ' stays usable.
            If String.IsNullOrWhiteSpace(sid) OrElse String.IsNullOrWhiteSpace(name) Then Exit Function

            ' フォームを操作不能に
            LockForm()

            ' ディレクトリを新規作成・プロパティ変更
            Await EditDirectory(cmd, sid, name)

            ' データ再取得・表示更新
            ' ディレクトリコマンドを実行した場合は、ステータスラインの更新は行わない
            Await RefreshData(FindDirNode(SelectedTreeNode?.RootSID), InfoMode.DirTree, False) ' サーバーからのディレクトリ情報取得・TreeView・状況表示更新

        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try

    End Function

    ''' <summary>
    ''' サーバー上のファイルを削除・ロックする
    ''' </summary>
    ''' <param name="cmd">実行コマンド</param>
    Private Async Function ProcCommands(ByVal cmd As Command) As Task

        Try

            ' Directory commands belong to the SID/name overload, and this test runs first, so a
            ' command that also carries File or Lock still stops here.
            If cmd.HasFlag(Command.Directory) Then
                Exit Function
            ElseIf cmd.HasFlag(Command.File) AndAlso cmd.HasFlag(Command.Add) Then ' アップロード
                ' Result is copied out inside the Using block because the dialog is disposed when
                ' the block ends.
                Dim result As Integer

                Using frm As New UploadDialog(SelectedTreeNode, Nothing) With {.MaxFileSize = MaxFileSize}

                    frm.ShowDialog(Me)
                    result = frm.Result

                End Using

                ' A result of 1 redraws only the current list; 2 redraws the directory tree from
                ' the node found by the selected node's RootSID; any other value leaves the
                ' display unchanged.
                Select Case result

                    Case 1 ' アップロード完了
                        Await RefreshData(SelectedTreeNode, InfoMode.DirList, False) ' 表示更新

                    Case 2 ' ルートディレクトリ作成
                        Await RefreshData(FindDirNode(SelectedTreeNode?.RootSID), InfoMode.DirTree, False) ' 表示更新

                End Select
            ElseIf cmd.HasFlag(Command.File) AndAlso cmd.HasFlag(Command.Del) Then ' ファイル削除
                ' ToList takes a copy of the selection before the confirmation dialog and server
                ' call.
                Dim lstTargets = SelectedListItems.ToList()

                ' The If(…?.Count, 0) form treats a Nothing list like an empty one, so both exit
                ' without locking the form.
                If If(lstTargets?.Count, 0).Equals(0) Then Exit Function

                Using frm As New RemoveFileDialog(lstTargets)

                    ' Only a Yes answer proceeds, and the comment typed in the dialog is sent with
                    ' the deletion.
                    If frm.ShowDialog().Equals(DialogResult.Yes) Then

                        ' フォームを操作不能に
                        LockForm()

                        Await RegistFileInfo(cmd, lstTargets, frm.Comment)
                        Await RefreshData(SelectedTreeNode, InfoMode.DirList, False) ' 表示更新

                    End If

                End Using
            ElseIf cmd.HasFlag(Command.Lock) Then ' ロック状態の反転
                Dim lstTargets As IEnumerable(Of ListViewItemEx) = SelectedListItems.ToList

                If If(lstTargets?.Count, 0).Equals(0) Then Exit Function

                ' フォームを操作不能に
                LockForm()

                ' Lock changes carry no comment, so an empty string is passed.
                Await RegistFileInfo(cmd, lstTargets, "") ' ロック状態の変更
                Await RefreshData(SelectedTreeNode, InfoMode.DirList, False) ' 表示更新

            ElseIf cmd.HasFlag(Command.Shortcut) Then ' ショートカット一覧でのコマンド実行
                Dim lstTargets As IEnumerable(Of ListViewItemEx) = Nothing

                ' Del is tested before the active pane, so unregistering always uses the
                ' shortcut-list selection.
                If cmd.HasFlag(Command.Del) Then ' ショートカット解除
                    lstTargets = SelectedShortCutItems?.ToList()

                ElseIf IsActivatedDirTree Then ' ショートカットに登録

                    If Not SelectedTreeNode Is Nothing Then
                        ' The selected tree node is wrapped as a single list item so
                        ' RegistFileInfo handles tree and list targets alike; ElementPath gets a
                        ' trailing separator, e.g. FullPath "A\B" with separator "\" becomes
                        ' "A\B\", and ParentSID is empty when the node has no parent.
                        lstTargets = New List(Of ListViewItemEx) From {New ListViewItemEx() With {
                                                                           .Name = SelectedTreeNode.Name,                                                       ' ディレクトリSID
                                                                           .Text = SelectedTreeNode.Text,                                                       ' ディレクトリ名称
                                                                           .ParentSID = If(SelectedTreeNode.Parent?.Name, String.Empty),                        ' 親ディレクトリSID
                                                                           .ElementPath = String.Concat(SelectedTreeNode.FullPath, tvwDirectory.PathSeparator), ' ディレクトリパス[ディレクトリ情報取得に使用]
                                                                           .ImageIndex = ImageType.FolderList,                                                                     ' イメージインデックス
                                                                           .IsWritable = SelectedTreeNode.IsWritable                                            ' 書込み権限有無[ショートカットへの登録に使用]
                                                                      }}
                    End If
                ElseIf IsActivatedDirList Then ' ショートカットからも同じ

                    lstTargets = SelectedListItems?.ToList()

                End If

                ' When neither pane is active or nothing is selected, lstTargets is empty or
                ' Nothing and the method exits here.
                If If(lstTargets?.Count, 0).Equals(0) Then Exit Function

                ' フォームを操作不能に
                LockForm()

                Await RegistFileInfo(cmd, lstTargets, "") ' ショートカットの登録・解除
                Await RefreshData(Nothing, InfoMode.ShortcutList, False) ' ショートカット一覧の表示更新

            End If

        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try

    End Function

    ''' <summary>
    ''' ファイルをダウンロードする
    ''' </summary>
    ''' <param name="cmd">実行コマンド</param>
    ''' <param name="dirPath">ダウンロード先フォルダ情報</param>
    Private Async Function ProcCommands(ByVal cmd As Command, ByVal dirPath As String) As Task

        ' errMsg stays empty until just before Download, so a CrossRideException raised while
        ' listing the targets is shown without the download message.
        Dim errMsg As String = String.Empty
        Dim targetItems As IEnumerable(Of ListViewItemEx) = Nothing

        Try

            ' Either Open or Save must be set; any other command returns before any work.
            If Not cmd.HasFlag(Command.Open) AndAlso Not cmd.HasFlag(Command.Save) Then Exit Function

            ' 選択されているファイルをリストアップ
            If IsActivatedShortCutList Then targetItems = SelectedShortCutItems.ToList Else targetItems = Await CreateSelectedItemList(dirPath)

            If If(targetItems?.Count, 0).Equals(0) Then Exit Function

            LockForm() ' 操作無効化
            ' Watching stops during the download; the Finally block re-enables it even after an
            ' early Exit Function, including exits before it was switched off.
            SwitchFileWatcher(False) ' 通知停止

            errMsg = MSG_DOWNLOAD_ERR
            Dim dctSaveFilePaths = Await Download(cmd, dirPath, targetItems)

            ' With Open, each saved entry is passed to OpenFile once the whole download finishes.
            If cmd.HasFlag(Command.Open) Then dctSaveFilePaths.ToList.ForEach(AddressOf OpenFile) ' ファイルを開く

        Catch crEx As CrossRideException
            ' Server connection failures go to the user through DisplayConnectError with the inner
            ' exception; all other exceptions are only logged.
            DisplayConnectError(crEx.InnerException, errMsg, "")
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        Finally
            SwitchFileWatcher(True) ' 通知再開
        End Try

    End Function

#End Region

End Class
End Namespace
