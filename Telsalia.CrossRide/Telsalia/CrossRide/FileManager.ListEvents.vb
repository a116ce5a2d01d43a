' Event handlers for the file manager form: a search button, item activation in the two list
' views, directory renaming by label edit, and uploading by drag and drop. Most handlers ignore
' events when IsUserEvent is false, lock the form, await RefreshData or ProcCommands, log any
' exception with WriteLog, and unlock in Finally. For a drop, each dropped path is checked against
' the current directory listing. Duplicates are resolved through OverwriteDialog, and the chosen
' entries go to UploadDialog, whose result decides between refreshing the file list and refreshing
' the tree.
#Region "Option & Import"
Option Strict Off
Option Explicit On

Imports Telsalia.LibraryCR
#End Region

Namespace Telsalia.CrossRide
Partial Public Class FileManager
    Inherits Form

#Region "Button Events"

    '検索ボタンクリック時、ツリー上で選択中のフォルダーの一覧を再取得
    Private Async Sub BtnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        ' Returns before the Try, so no lock or unlock happens for events that are not
        ' user-driven.
        If Not IsUserEvent Then Exit Sub

        Try
            LockForm()

            ' Reloads the directory list of the node currently selected in the tree.
            Await RefreshData(SelectedTreeNode, InfoMode.DirList, False)

        Catch ex As Exception
            WriteLog(ex, LogType.Error)
        Finally
            UnLockForm()
        End Try

    End Sub
#End Region

#Region "ListView Events"

    'リストに登録されているファイルをダブルクリック時の処理
    Private Async Sub LvwXXX_ItemActivate(ByVal sender As Object, ByVal e As EventArgs) Handles lvwShortCut.ItemActivate, lvwDirectory.ItemActivate
        ' One handler serves both list views, so the view comes from sender.
        Dim lvw As ListView = CTypeDynamic(Of ListView)(sender)
        If Not IsUserEvent Then Exit Sub

        Try
            If lvw.SelectedItems.Count.Equals(0) Then Exit Sub

            ' If any selected item is a folder, the first folder wins. Its Name is used as a node
            ' key searched through the whole tree, and the view navigates there instead of opening
            ' anything.
            If lvw.SelectedItems.OfType(Of ListViewItemEx)().Any(Function(i) i.IsDirectory) Then

                Dim FolderNode As TreeNodeEx = tvwDirectory.Nodes.Find(lvw.SelectedItems.OfType(Of ListViewItemEx)().FirstOrDefault(Function(i) i.IsDirectory).Name, True).OfType(Of TreeNodeEx).FirstOrDefault
                Await RefreshData(FolderNode, InfoMode.DirList, True)

                Exit Sub
            End If

            ' Only reached when every selected item is a file.
            Await ProcCommands(Command.Open, GetTempDir())

        Catch ex As Exception
            WriteLog(ex, LogType.Error)
        Finally
            UnLockForm()
        End Try
    End Sub

#End Region

#Region "Label Edit Events"
    Private Async Sub LvwDirectory_AfterLabelEdit(ByVal sender As Object, ByVal e As LabelEditEventArgs) Handles lvwDirectory.AfterLabelEdit

        Try

            ' The checks run in order: unchanged text, then empty or null text, then a length over
            ' FILE_LABEL_DIR_MAXLENGTH. Only the last one shows a message.
            If Equals(lvwDirectory.Items(e.Item).Text, e.Label) Then 'Textが変更されなかった場合、キャンセル

                e.CancelEdit = True
                Exit Sub

            ElseIf String.IsNullOrEmpty(e.Label) Then 'Textが空である場合、キャンセル
                e.CancelEdit = True
                Exit Sub

            ElseIf e.Label.Length > FILE_LABEL_DIR_MAXLENGTH Then 'Textの文字数が50文字を超える場合、キャンセル
                ShowMessageBoxEx(Me, String.Format("{0}文字以内で入力してください。", FILE_LABEL_DIR_MAXLENGTH), "エラー", MessageBoxIcon.Error)
                e.CancelEdit = True
                Exit Sub

            End If

            LockForm()

            ' The combined flags Mod Or Directory request a rename, keyed by the item's Name, with
            ' the new label.
            Await ProcCommands(Command.Mod Or Command.Directory, lvwDirectory.Items(e.Item).Name, e.Label)

            ' Cancelling even after success stops the ListView from committing the typed text
            ' itself.
            e.CancelEdit = True

        Catch ex As Exception
            WriteLog(ex, LogType.Error)
        Finally
            ' Runs after every attempt, including the early exits, so label editing must be
            ' switched on again before the next edit.
            lvwDirectory.LabelEdit = False
            UnLockForm()
        End Try
    End Sub
#End Region

#Region "DragAndDrop Events"
    'ドロップ終了時イベント
    Private Async Sub LvwDirectory_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvwDirectory.DragDrop

        ' Without a selected folder, there is no destination to upload to.
        If SelectedTreeNode Is Nothing Then Exit Sub

        ' These two carry an "apply to all" answer from one duplicate to the following ones in the
        ' loop.
        Dim applyToRest As Boolean = False
        Dim rememberedCommand As UploadCommand = 0

        ' Dropped paths are ordered by the key "{0|1}_{Name}", so folders precede files; for
        ' example "0_zdir" comes before "1_a.txt".
        Try
            '複数ファイルに対して処理
            Dim targetInfos As List(Of UploadObjectInfo) = CTypeDynamic(Of String())(e.Data.GetData(DataFormats.FileDrop)).Select(Function(p) New UploadObjectInfo(p)).OrderBy(Function(i) $"{If(i.IsFile, 1, 0)}_{i.Name}").ToList

            ' If no tables come back, every dropped item is treated as a new registration.
            Using ResultDataSet As DataSet = Await GetFileManageData(InfoMode.DirList)

                If ResultDataSet.Tables.Count.Equals(0) Then
                    targetInfos.ForEach(Sub(i) i.Command = UploadCommand.NewRegist)
                Else
                    Dim targetTable As DataTable = ResultDataSet.Tables($"{InfoMode.DirList}_{ActiveDirSIDs.FirstOrDefault}")
                    ' Quotes are doubled for the Select filter. Example: 3 items dropped, 2 of
                    ' them already existing, gives 1. The value is lowered after each duplicate is
                    ' handled, so the dialog receives the count remaining after the current item.
                    Dim confirmTargetCount As Integer = targetInfos.Where(Function(f) targetTable.Select($"FdrKbn = '{If(f.IsFile, 1, 0)}' And FdrName = '{If(f.Name, String.Empty).Replace("'", "''")}'").Count > 0).Count - 1 '確認が必要となるファイル数
                    Dim targetIsSingle As Boolean = targetInfos.Count.Equals(1) '対象となるアップロードファイルが単一かどうか

                    '各処理対象を調査し処理
                    For Each targetInfo As UploadObjectInfo In targetInfos
                        '既存ファイルとの重複を取得
                        Dim Duplications As DataRow() = targetTable.Select($"FdrKbn = '{If(targetInfo.IsFile, 1, 0)}' And FdrName = '{If(targetInfo.Name, String.Empty).Replace("'", "''")}'")

                        If Duplications.Count.Equals(0) Then '一致するものがない場合、追加処理として登録
                            targetInfo.Command = UploadCommand.NewRegist
                        ElseIf applyToRest AndAlso Duplications.Count.Equals(1) Then '上書き全てにチェックされている場合、上書き処理に変換する
                            targetInfo.Command = rememberedCommand
                            targetInfo.SID = If(rememberedCommand.HasFlag(UploadCommand.NewRegist), String.Empty, Duplications.First.Field(Of String)("FdrSid"))
                            confirmTargetCount = confirmTargetCount - 1
                        Else

                            Using dialog As New OverwriteDialog(SelectedTreeNode.FullPath, targetInfo, Duplications, targetIsSingle, confirmTargetCount)
                                Activate()
                                Select Case dialog.ShowDialog(Me)
                                    Case DialogResult.OK
                                        rememberedCommand = dialog.Result
                                        targetInfo.Command = dialog.Result
                                        targetInfo.SID = dialog.OverwriteSID
                                        applyToRest = dialog.SelectedOption
                                    Case DialogResult.Cancel
                                        ' Cancel abandons the whole drop, and nothing is uploaded.
                                        Exit Sub
                                    Case DialogResult.Ignore
                                        ' Ignore leaves this entry's Command unchanged and clears
                                        ' the apply-to-all choice.
                                        applyToRest = False
                                End Select

                                confirmTargetCount = confirmTargetCount - 1
                            End Using
                        End If
                    Next
                End If
            End Using

            '処理対象がある場合
            If Not targetInfos.All(Function(i) i.Command.Equals(UploadCommand.None)) Then

                Dim Result As Integer
                ' Entries whose Command is None are excluded from the upload.
                Using UploadInfo As New UploadDialog(SelectedTreeNode, targetInfos.Where(Function(i) Not i.Command.Equals(UploadCommand.None))) With {.MaxFileSize = MaxFileSize}
                    Activate()
                    UploadInfo.ShowDialog(Me)
                    '処理結果を取得
                    Result = UploadInfo.Result
                End Using

                ' 1 refreshes the file list, and 2 reloads the tree from the root node. Any other
                ' value refreshes nothing.
                Select Case Result
                    Case 1
                        'ファイル数の処理があった場合ファイル情報一覧を更新
                        Await RefreshData(SelectedTreeNode, InfoMode.DirList, False)
                    Case 2
                        '権限変更処理があった場合はツリー情報の更新を行う
                        Await RefreshData(FindDirNode(SelectedTreeNode?.RootSID), InfoMode.DirTree, False)
                End Select

            End If
        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        Finally
            UnLockForm()
        End Try

    End Sub
#End Region

End Class
End Namespace
