' Implements the form's drag-and-drop upload gate, list activation, and the BackgroundWorker
' handlers for fetching, updating, downloading and uploading data, plus the rules that enable or
' disable every button and context menu. Each DoWork handler passes its argument to an LF_GS* call
' and returns the outcome through e.Result. The matching completion handler reports errors through
' LS_Server_Error, updates the display, and either unlocks the form or starts a follow-up refresh
' worker that unlocks it later. LS_LockForm(False) clears the IsUserEvent flag's blocking and
' recomputes control states through LS_SetEnabledFunctions. The remaining helpers resolve tree
' nodes by key, clean up object names and make local file paths unique.
Imports System.Text.RegularExpressions

Namespace TELSALIA.CrossRide

    Partial Public Class FILF0001
        Inherits System.Windows.Forms.Form

#Region " 画面イベント "

        'NOTE : BEGN ハンドルイベント分 : lsvDirList
        'NOTE : ドラッグ・アンド・ドロップ
        ''' <summary>
        ''' ドラッグエンター時の処理
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub lsvDirList_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lsvDirList.DragEnter
            Dim files As New List(Of String)
            Try
                clsCOMMON.WriteLog("lsvDirList_DragEnter", clsCOMMON.Log_Type.Output_Debug)
                ' The effect is reset to None first, so every early Exit Sub refuses the drop;
                ' only the last step of the Try grants Copy.
                e.Effect = DragDropEffects.None

                '送られてきたデータがファイルか調べ、違う場合は抜ける
                If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
                    clsCOMMON.WriteLog("FileDrop ではないため、Dragできません。", clsCOMMON.Log_Type.Output_Debug)
                    Exit Sub
                End If

                'ツリーでフォルダが選択されていない場合、抜ける
                If trvDirTree.SelectedNode Is Nothing Then
                    clsCOMMON.WriteLog("ツリーでフォルダが選択されていません。", clsCOMMON.Log_Type.Output_Debug)
                    Exit Sub
                End If

                'リストが検索結果表示中の場合、抜ける
                If Me.flpAddress.Controls.OfType(Of LinkLabel)().Count.Equals(0) Then
                    clsCOMMON.WriteLog("検索結果表示中のため、Dragできません。", clsCOMMON.Log_Type.Output_Debug)
                    Exit Sub
                End If


                '対象データを取得
                files = CType(e.Data.GetData(DataFormats.FileDrop, False), String()).ToList

                '存在しないパスデータが含まれている場合、抜ける
                If files.Any(Function(fi) Not System.IO.File.Exists(fi) AndAlso Not System.IO.Directory.Exists(fi)) Then
                    Exit Sub
                End If

                'Dirのみの場合、抜ける
                If files.Where(Function(fi) System.IO.File.Exists(fi)).Any(Function(fi) System.IO.File.GetAttributes(fi).ToString.Contains("Directory")) Then
                    Exit Sub
                End If

                'ドロップを許可する
                e.Effect = DragDropEffects.Copy

            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            End Try
        End Sub

        ''' <summary>
        ''' ドロップイベント
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub lsvDirList_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lsvDirList.DragDrop
            Try
                '送られてきたデータはファイルか調べ、違う場合は抜ける
                If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
                    Exit Sub
                End If

                ' Proceeds only when DragEnter granted Copy, and passes the dropped path array to
                ' LS_ShowForm_FileUpload.
                If e.Effect.Equals(DragDropEffects.Copy) Then
                    Call Me.LS_ShowForm_FileUpload(CTypeDynamic(Of String())(e.Data.GetData(DataFormats.FileDrop)))
                End If
            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            End Try
        End Sub
        'NOTE : END
        'NOTE : ドラッグ・アンド・ドロップ
        'NOTE : END ハンドルイベント分

        'NOTE : BEGN ハンドルイベント分 : lsvSCList
        ''' <summary>
        ''' リスト選択時
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub lsvSCList_ItemActivate(sender As System.Object, e As System.EventArgs) Handles lsvSCList.ItemActivate
            Try
                ' IsUserEvent is False while the form is locked, so activations raised during
                ' background work or programmatic selection are ignored.
                If Not Me.IsUserEvent Then Exit Sub

                '選択解除された場合は処理せず
                If lsvSCList.SelectedItems.Count.Equals(0) Then Exit Sub


                'ディレクトリの場合はツリーのノードを表示
                If Me.lsvSCList.SelectedItems.OfType(Of UListViewItem)().Any(Function(slt) slt.IsDirectory = 1) Then

                    ' The directory item's Name is used as the tree node key, and Find searches
                    ' all descendants; FirstOrDefault yields Nothing when no node carries that
                    ' key.
                    Call Me.LS_PreRunWorker_bgwGetInfo_ForList(Me.trvDirTree.Nodes.Find(Me.lsvSCList.SelectedItems.OfType(Of UListViewItem)().First(Function(sl) sl.IsDirectory = 1).Name, True).OfType(Of UTreeNode)().FirstOrDefault, True)

                Else

                    Call Me.LS_PreRunWorker_bgwDownload_ForOpen()

                End If

            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            End Try
        End Sub
        'NOTE : END ハンドルイベント分 : lsvSCList

#End Region

#Region " SUB処理 "

        ''' <summary>
        ''' bgwGetInfo デフォルト設定
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub bgwGetInfo_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwGetInfo.DoWork

            ' The argument is converted to a GetInfoMode and the DataSet that LF_GSGetInfo returns
            ' travels to the completion handler as e.Result; any exception here reaches it as
            ' e.Error.
            e.Result = Me.LF_GSGetInfo(CTypeDynamic(Of GetInfoMode)(e.Argument))

        End Sub

        ''' <summary>
        ''' bgwGetInfo処理完了時イベント
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub bgwGetInfo_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwGetInfo.RunWorkerCompleted
            Try
                'キャンセルされた場合は処理せず
                If e.Cancelled Then Exit Sub

                'エラー発生時は処理せず
                If e.Error IsNot Nothing Then
                    Call Me.LS_Server_Error(e.Error, "データ取得時にエラーが発生しました。")
                    Exit Sub
                End If

                '表示処理
                If e.Result IsNot Nothing Then
                    ' The Using block disposes the DataSet once LS_DisplayInfo returns, so the
                    ' display code must not keep references into it.
                    Using ds As DataSet = CType(e.Result, DataSet)

                        Call Me.LS_DisplayInfo(ds)

                    End Using
                End If

                '住所表示処理
                Call Me.LS_DisplayAddress()

            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            Finally
                ' Runs on every path, including cancellation and errors, so this worker never
                ' leaves the form locked.
                Call Me.LS_LockForm(False)
            End Try
        End Sub

        ''' <summary>
        ''' bgwSetInfo デフォルト設定
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub bgwSetInfo_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwSetInfo.DoWork
            ' The argument is an Object array: element 0 is the API path that selects the
            ' operation, and elements 1 and 2 are that operation's arguments.
            Dim ai As Object() = CType(e.Argument, Object())
            Try
                '実行条件チェック
                If ai Is Nothing OrElse
                    ai.Count.Equals(0) Then

                    ' Result 0 tells the completion handler that nothing was done, so it only
                    ' unlocks the form.
                    e.Result = 0
                    Exit Sub
                End If

                '関数毎に処理
                Select Case If(ai(0), String.Empty).ToString
                    Case "api/file/addfolder.do?", "api/file/editfolder.do?"
                        ' Folder add and edit take two strings; a True result maps to the Dir mode
                        ' and False to 0, so every branch yields either a mode or 0.
                        e.Result = If(Me.LF_GSSetInfo(If(ai(0), String.Empty).ToString, If(ai(1), String.Empty).ToString, If(ai(2), String.Empty).ToString), _
                                      GSSetInfoMode.Dir, 0)

                    Case "api/file/shortcut.do?"
                        ' Shortcut operations take an array of list items and a Boolean flag that
                        ' defaults to False when element 2 is Nothing.
                        e.Result = If(Me.LF_GSSetInfo(If(ai(0), String.Empty).ToString, CType(ai(1), UListViewItem()), CBool(If(ai(2), False))), _
                                      GSSetInfoMode.ShortCut, 0)

                    Case Else
                        ' Any other API path is treated as a file operation on the items in
                        ' element 1 with the flag fixed at False; every branch reads element 1, so
                        ' the array needs at least two elements, and the first two cases also read
                        ' element 2.
                        e.Result = If(Me.LF_GSSetInfo(If(ai(0), String.Empty).ToString, CType(ai(1), UListViewItem()), False), _
                                      GSSetInfoMode.File, 0)
                End Select

            Catch ex As Exception
                ' Rethrowing lets the BackgroundWorker capture the exception and deliver it to the
                ' completion handler as e.Error.
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' bgwSetInfo処理完了時イベント
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub bgwSetInfo_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSetInfo.RunWorkerCompleted
            ' Stays True unless a follow-up refresh worker is started, in which case that worker's
            ' completion handler unlocks the form instead.
            Dim becc As Boolean = True
            Try
                'キャンセルされた場合は処理せず
                If e.Cancelled Then Exit Sub

                'エラー発生時は処理せず
                If e.Error IsNot Nothing Then
                    Call Me.LS_Server_Error(e.Error, "データ更新時にエラーが発生しました。")
                    Exit Sub
                End If

                '表示処理
                If e.Result IsNot Nothing Then
                    ' A result of 0 means the update did nothing, so no refresh is started;
                    ' positive values are matched against the GSSetInfoMode members.
                    If CInt(e.Result) > 0 Then
                        '結果に応じて処理を選択
                        Select Case CInt(e.Result)
                            Case GSSetInfoMode.File
                                'アップロード・更新後の処理
                                Call Me.LS_PreRunWorker_bgwGetInfo_ForList(CType(trvDirTree.SelectedNode, UTreeNode))
                            Case GSSetInfoMode.ShortCut
                                Call Me.LS_PreRunWorker_bgwGetInfo_ForShortCut()
                            Case GSSetInfoMode.Dir
                                ' A folder change reloads the tree from the root node found
                                ' through the selected node's RootSID, which requires a node to be
                                ' selected.
                                Call Me.LS_PreRunWorker_bgwGetInfo_ForTree(Me.LF_GetDirNode(CType(trvDirTree.SelectedNode, UTreeNode).RootSID))
                        End Select

                        ' Keeps the form locked because a refresh worker has just been started.
                        becc = False
                    End If
                End If

            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            Finally
                If becc Then
                    Call Me.LS_LockForm(False)
                End If

                ' Layout is resumed and the form repainted even when the form stays locked for the
                ' chained refresh.
                Me.ResumeLayout()
                Me.Refresh()
            End Try
        End Sub


        ''' <summary>
        ''' bgwDownload デフォルト設定
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub bgwDownload_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwDownload.DoWork

            ' LF_GSDownload receives the selected list items, and its result is expected to be a
            ' dictionary from each item to a local path.
            e.Result = Me.LF_GSDownload(CTypeDynamic(Of UListViewItem())(e.Argument), True)

        End Sub
        ''' <summary>
        ''' bgwDownload処理完了時イベント
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub bgwDownload_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwDownload.RunWorkerCompleted
            Try
                'キャンセルされた場合は処理せず
                If e.Cancelled Then Exit Sub

                'エラー発生時は処理せず
                If e.Error IsNot Nothing Then
                    Call Me.LS_Server_Error(e.Error, "ダウンロード時にエラーが発生しました。")
                    Exit Sub
                End If

                'ロードのみの場合は処理せず
                If e.Result IsNot Nothing AndAlso Not Me.IsOnlyLoad Then
                    Dim dirSels As Dictionary(Of UListViewItem, String) = CTypeDynamic(Of Dictionary(Of UListViewItem, String))(e.Result)

                    'リストをループし、アプリ起動
                    dirSels.ToList.ForEach(
                        Sub(ds)
                            'Noneのみの場合はどのツールも起動しない
                            If Not ds.Key.AppCode = String.Empty Then Process.Start(ds.Value)
                        End Sub)

                    ' The watcher starts whenever a result came back, even if the dictionary is
                    ' empty.
                    Call Me.LS_StartFileWatcher()
                End If

            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            Finally
                ' Always unlocks, because a download never chains another worker.
                Call Me.LS_LockForm(False)
            End Try
        End Sub


        ''' <summary>
        ''' bgwUpload デフォルト設定
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub bgwUpload_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwUpload.DoWork
            ' The argument must be a string array of at least two elements; the first two become
            ' the two arguments of LF_GSUpload.
            Dim fdd As String() = CType(e.Argument, String())

            '戻り値にアップロード結果を返す
            e.Result = Me.LF_GSUpload(fdd(0), fdd(1))

        End Sub
        ''' <summary>
        ''' bgwUpload処理完了時イベント
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub bgwUpload_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUpload.RunWorkerCompleted
            Dim becc As Boolean = True
            Try
                'キャンセルされた場合は処理せず
                If e.Cancelled Then Exit Sub

                'エラー発生時は処理せず
                If e.Error IsNot Nothing Then
                    Call Me.LS_Server_Error(e.Error, "ファイルのアップロード時にエラーが発生しました。")
                    Exit Sub
                End If

                'アップロード成功の場合
                If e.Result IsNot Nothing AndAlso CBool(e.Result) Then
                    Call Me.LS_PreRunWorker_bgwGetInfo_ForList(CType(trvDirTree.SelectedNode, UTreeNode))

                    becc = False
                End If

            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            Finally
                If becc Then
                    Call Me.LS_LockForm(False)
                End If

                Me.ResumeLayout()
                Me.Refresh()
            End Try
        End Sub

        ''' <summary>
        ''' 画面ロック処理
        ''' </summary>
        ''' <param name="isLock">ロック状態を設定(Input)</param>
        ''' <remarks></remarks>
        Private Sub LS_LockForm(ByVal isLock As Boolean)

            ' True suspends layout, disables the whole form, shows the wait cursor and marks
            ' events as non-user; False reverses each of these steps.
            If isLock Then
                '実行中
                Me.SuspendLayout()

                Me.Enabled = False
                Me.Cursor = Cursors.WaitCursor
                Me.UseWaitCursor = True

                '読み込みイベントフラグ立て
                Me.IsUserEvent = False
            Else

                'コントロール解除
                Me.Enabled = True
                Me.Cursor = Cursors.Default
                Me.UseWaitCursor = False

                Me.ResumeLayout()
                Me.Refresh()

                '機能を設定
                Call Me.LS_SetEnabledFunctions()

                '読み込みイベントフラグ解除
                Me.IsUserEvent = True
            End If

        End Sub

        ''' <summary>
        ''' lock機能の有効を切り替え
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LS_SwitchLockFunc()

            ' Shows both lock buttons when the lock feature is on and hides both when it is off;
            ' their enabled state is decided separately in LS_SetEnabledFunctions.
            If Me.IsLockFunc Then
                '有効
                Me.btnOnLock.Visible = True
                Me.btnUnLock.Visible = True
            Else
                '無効
                Me.btnOnLock.Visible = False
                Me.btnUnLock.Visible = False
            End If

        End Sub

        ''' <summary>
        ''' 使用可能なボタン・メニューを設定(Output)
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LS_SetEnabledFunctions()
            ' True only when the address bar has controls but none of them is a LinkLabel; an
            ' empty address bar leaves it False.
            Dim fllink As Boolean = False '現在位置は検索結果表示中？
            Dim dirok As Boolean = False '現在のフォルダに対し操作可能な状態(10階層未満)？
            Dim lftok_dir As Boolean = False '単一のディレクトリが選択されている？
            Dim iswrk_dir As Boolean = False '選択中のリストにディレクトリを含む？
            Dim iswrk_fil As Boolean = False '選択中のリストにファイルを含む？
            Dim isdel As Boolean = False '選択中のリストアイテムはすべて他人からLOCKされていない？
            Dim issct As Boolean = False '単一アイテムがショートカット？
            Dim tmimn As ToolStripMenuItem '(ディレクトリツリーコンテキストメニューの抹消用)
            Dim tmils As ToolStripMenuItem '（スクリプトリストコンテキストメニューの抹消用）
            Dim tmidl As ToolStripMenuItem '（ディレクトリリストコンテキストメニューの抹消用）
            Try
                '現在位置は検索結果表示中？
                If flpAddress.Controls.Count > 0 Then
                    If flpAddress.Controls.OfType(Of LinkLabel)().Count.Equals(0) Then
                        fllink = True
                    End If
                End If

                'ディレクトリツリー制御
                '- アイテム選択
                '- 10階層未満
                If trvDirTree.SelectedNode IsNot Nothing Then
                    ' TreeNode.Level is zero-based, so nodes at levels 0 through 9 allow adding a
                    ' folder, and a node at level 9 can still receive a child at level 10.
                    If trvDirTree.SelectedNode.Level < 10 Then
                        dirok = True
                    End If
                End If

                'ディレクトリリスト制御
                If SelectedListItems.Count.Equals(1) AndAlso SelectedListItems.Any(Function(slt) slt.IsDirectory = 1) Then lftok_dir = True

                If Not SelectedListItems.Count <= 0 AndAlso SelectedListItems.Any(Function(sli) sli.IsDirectory = 1) Then iswrk_dir = True
                If Not SelectedListItems.Count <= 0 AndAlso SelectedListItems.Any(Function(sli) sli.IsDirectory = 0) Then iswrk_fil = True
                ' True when every selected item is either unlocked or locked under the current
                ' ServerInfo.Ent_id.
                If Not SelectedListItems.Count <= 0 AndAlso SelectedListItems.All(Function(sli) sli.LockID = Nothing Or sli.LockID = ServerInfo.Ent_id) Then isdel = True

                ' A shortcut is recognised by a non-empty AppCode on a single selected item.
                If SelectedListItems.Count.Equals(1) AndAlso SelectedListItems.Any(Function(sli) sli.AppCode <> String.Empty) Then issct = True


                'すべてのコンテキストメニューを無効化
                For Each tmimn In Me.cmsDirTree.Items.OfType(Of ToolStripMenuItem)()
                    tmimn.Enabled = False
                Next
                For Each tmils In Me.cmsSctList.Items.OfType(Of ToolStripMenuItem)()
                    tmils.Enabled = False
                Next
                For Each tmidl In Me.cmsDirList.Items.OfType(Of ToolStripMenuItem)()
                    tmidl.Enabled = False
                Next

                'なにもアクティブでない場合、またはツリーでアイテム未選択の場合
                If (Not Me.IsActivatedTree AndAlso _
                    Not Me.IsActivatedSCList AndAlso _
                    Not Me.IsActivatedDrList) OrElse _
                    (Me.IsActivatedTree AndAlso trvDirTree.SelectedNode Is Nothing) Then

                    Me.btnAddDir.Enabled = False '10
                    Me.btnAddFil.Enabled = False '11
                    Me.btnOpenFL.Enabled = False '12
                    Me.btnSaveFL.Enabled = False '29
                    Me.btnAddSC.Enabled = False '13
                    Me.btnDelSC.Enabled = False '14
                    Me.btnOnLock.Enabled = False '16
                    Me.btnUnLock.Enabled = False '17
                    Me.btnDelete.Enabled = False '18

                    Me.btnRefresh.Enabled = True '26

                ElseIf Me.IsActivatedTree Then
                    ' IsWritable is a nullable Boolean; an explicit False disables adding, True
                    ' enables it, and Nothing matches neither branch, so the add buttons keep
                    ' their previous state while the add menu items stay disabled from the loop
                    ' above.
                    If Not Me.IsWritable.GetValueOrDefault(True) Then
                        Me.btnAddDir.Enabled = False '10
                        Me.btnAddFil.Enabled = False '11

                        Me.tmiDTR_AddDir.Enabled = False
                        Me.tmiDTR_AddFil.Enabled = False
                    ElseIf Me.IsWritable IsNot Nothing Then
                        ' Adding a folder also requires the depth limit, while adding a file
                        ' depends only on write permission.
                        Me.btnAddDir.Enabled = dirok '10
                        Me.btnAddFil.Enabled = True '11

                        Me.tmiDTR_AddDir.Enabled = dirok
                        Me.tmiDTR_AddFil.Enabled = True
                    End If
                    Me.btnOpenFL.Enabled = False '12
                    Me.btnSaveFL.Enabled = True '29

                    Me.tmiDTR_SaveDir.Enabled = True '41

                    Me.btnAddSC.Enabled = True '13
                    Me.btnDelSC.Enabled = False '14

                    Me.tmiDTR_AddSC.Enabled = True '43

                    Me.btnOnLock.Enabled = False '16
                    Me.btnUnLock.Enabled = False '17
                    Me.btnDelete.Enabled = False '18

                    Me.btnRefresh.Enabled = True '26


                ElseIf Me.IsActivatedSCList Then
                    'ディレクトリツリー・・・・・アイテム非選択状態
                    Me.btnAddDir.Enabled = False '10
                    Me.btnAddFil.Enabled = False '11

                    'ディレクトリリスト
                    Me.btnOpenFL.Enabled = False '12
                    Me.btnSaveFL.Enabled = False '29

                    ' Decided by how many shortcuts are selected: none disables deletion, and one
                    ' or more enables it.
                    Select Case Me.lsvSCList.SelectedItems.Count
                        Case 0
                            Me.btnAddSC.Enabled = False '13
                            Me.btnDelSC.Enabled = False '14

                            Me.tmiSLS_DelSC.Enabled = False '24

                            Me.tmiSLS_OpenPT.Enabled = False '61
                        Case 1
                            Me.btnAddSC.Enabled = False '13
                            Me.btnDelSC.Enabled = True '14

                            Me.tmiSLS_DelSC.Enabled = True '24

                            ' Opening the parent location is offered only when the single selected
                            ' shortcut is a file and not a directory.
                            Me.tmiSLS_OpenPT.Enabled = Me.lsvSCList.SelectedItems.OfType(Of UListViewItem)().All(Function(item) item.IsDirectory.Equals(0)) '61

                        Case Else
                            Me.btnAddSC.Enabled = False '13
                            Me.btnDelSC.Enabled = True '14

                            Me.tmiSLS_DelSC.Enabled = True '24

                            Me.tmiSLS_OpenPT.Enabled = False '61
                    End Select
                    Me.btnOnLock.Enabled = False '16
                    Me.btnUnLock.Enabled = False '17
                    Me.btnDelete.Enabled = False '18


                    Me.btnRefresh.Enabled = True '26


                ElseIf Me.IsActivatedDrList Then
                    ' If(IsWritable, True) treats Nothing as writable, so only an explicit False
                    ' blocks adding here, together with a missing tree selection or search results
                    ' being shown.
                    If trvDirTree.SelectedNode Is Nothing OrElse fllink OrElse Not If(Me.IsWritable, True) Then
                        'ディレクトリツリー・・・・・アイテム非選択
                        '[または検索結果表示中、書込不可の場合]
                        Me.btnAddDir.Enabled = False '10
                        Me.btnAddFil.Enabled = False '11

                        Me.tmiDLS_AddDir.Enabled = False '30
                        Me.tmiDLS_AddFil.Enabled = False '31

                    ElseIf Me.IsWritable IsNot Nothing Then
                        'ディレクトリツリー・・・・・アイテム選択状態
                        Me.btnAddDir.Enabled = dirok AndAlso Not iswrk_dir AndAlso Not iswrk_fil '10
                        Me.btnAddFil.Enabled = Not iswrk_dir AndAlso Not iswrk_fil '11

                        Me.tmiDLS_AddDir.Enabled = dirok AndAlso Not iswrk_dir AndAlso Not iswrk_fil '30
                        Me.tmiDLS_AddFil.Enabled = Not iswrk_dir AndAlso Not iswrk_fil '31
                    End If

                    'ディレクトリリスト

                    Me.tmiDLS_EdtDir.Enabled = lftok_dir '39
                    Me.tmiDLS_OpenPT.Enabled = issct '62

                    ' Opening needs a selection of files only, so a mixed selection of files and
                    ' folders disables it, while saving accepts either kind.
                    Me.btnOpenFL.Enabled = Not iswrk_dir AndAlso iswrk_fil '12
                    Me.btnSaveFL.Enabled = iswrk_dir OrElse iswrk_fil '29

                    Me.tmiDLS_OpenFL.Enabled = Not iswrk_dir AndAlso iswrk_fil '45
                    Me.tmiDLS_SaveDir.Enabled = iswrk_dir '46
                    Me.tmiDLS_SaveFL.Enabled = iswrk_fil '47


                    Me.btnAddSC.Enabled = iswrk_dir OrElse iswrk_fil '13
                    Me.btnDelSC.Enabled = False '14

                    Me.tmiDLS_AddSC.Enabled = iswrk_dir OrElse iswrk_fil '48


                    ' Lock, unlock and delete are all gated by the same isdel rule, so a single
                    ' item locked by someone else disables all three.
                    Me.btnOnLock.Enabled = isdel '16
                    Me.btnUnLock.Enabled = isdel '17
                    Me.btnDelete.Enabled = isdel '18

                    Me.tmiDLS_Lock.Enabled = isdel '49
                    Me.tmiDLS_UnLock.Enabled = isdel '50
                    Me.tmiDLS_Delete.Enabled = isdel '51


                    Me.btnRefresh.Enabled = True '26

                    'ファイル指定時は、ファイルを開く・保存、ロック、削除メニューを表示
                    'ディレクトリ指定時は、ディレクトリ編集・保存メニューを表示
                    '非選択時は、ディレクトリ・ファイル追加メニューを表示
                    If iswrk_fil Then
                        Me.tmiDLS_AddDir.Visible = False '30
                        Me.tmiDLS_SaveDir.Visible = False '46
                        Me.tmiDLS_AddFil.Visible = False '31

                        Me.tmiDLS_OpenFL.Visible = True '45
                        Me.tmiDLS_SaveFL.Visible = True '47
                        Me.tssDLS_Sepa01.Visible = True '57

                        Me.tmiDLS_EdtDir.Visible = False '39
                        ' The open-location item appears only for files shown in search results.
                        Me.tmiDLS_OpenPT.Visible = fllink '62
                        Me.tmiDLS_AddSC.Visible = True '48
                        Me.tssDLS_Sepa02.Visible = True '58

                        ' The lock items and their separator follow the lock feature switch, while
                        ' delete is always shown for file selections.
                        Me.tmiDLS_Lock.Visible = Me.IsLockFunc '49
                        Me.tmiDLS_UnLock.Visible = Me.IsLockFunc '50
                        Me.tssDLS_Sepa03.Visible = Me.IsLockFunc '59
                        Me.tmiDLS_Delete.Visible = True '51

                    ElseIf iswrk_dir Then
                        'ディレクトリ指定時
                        Me.tmiDLS_AddDir.Visible = False '30
                        Me.tmiDLS_SaveDir.Visible = True '46
                        Me.tmiDLS_AddFil.Visible = False '31

                        Me.tmiDLS_OpenFL.Visible = False '45
                        Me.tmiDLS_SaveFL.Visible = False '47
                        Me.tssDLS_Sepa01.Visible = True '57

                        Me.tmiDLS_EdtDir.Visible = True '39
                        Me.tmiDLS_OpenPT.Visible = False '62
                        Me.tmiDLS_AddSC.Visible = True '48
                        Me.tssDLS_Sepa02.Visible = False '58

                        Me.tmiDLS_Lock.Visible = False '49
                        Me.tmiDLS_UnLock.Visible = False '50
                        Me.tssDLS_Sepa03.Visible = False '59
                        Me.tmiDLS_Delete.Visible = False '51

                    Else
                        'アイテム非選択時
                        Me.tmiDLS_AddDir.Visible = True '30
                        Me.tmiDLS_SaveDir.Visible = False '46
                        Me.tmiDLS_AddFil.Visible = True '31

                        Me.tmiDLS_OpenFL.Visible = False '45
                        Me.tmiDLS_SaveFL.Visible = False '47
                        Me.tssDLS_Sepa01.Visible = False '57

                        Me.tmiDLS_EdtDir.Visible = False '39
                        Me.tmiDLS_OpenPT.Visible = False '62
                        Me.tmiDLS_AddSC.Visible = False '48
                        Me.tssDLS_Sepa02.Visible = False '58

                        Me.tmiDLS_Lock.Visible = False '49
                        Me.tmiDLS_UnLock.Visible = False '50
                        Me.tssDLS_Sepa03.Visible = False '59
                        Me.tmiDLS_Delete.Visible = False '51

                    End If

                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region " FUNCTION処理 "

        ''' <summary>
        ''' エラー発生時の処理(Input)
        ''' </summary>
        ''' <param name="err">発生Exception(Input)</param>
        ''' <remarks></remarks>
        Private Sub LS_Server_Error(ByVal err As Exception, ByVal msg As String)
            Try

                '認証エラーの場合
                If TypeOf (err) Is GSApiException OrElse _
                    TypeOf (err) Is GSApiTokenException Then

                    Call clsCOMMON.ShowMessageBox(Me, err.Message, "警告", MessageBoxIcon.Exclamation)

                Else
                    'エラーメッセージ抽出
                    Dim errMsg As String = clsCOMMON.GetServerErrorMsg(err)
                    If String.IsNullOrWhiteSpace(errMsg) Then
                        errMsg = msg
                    End If

                    'エラーログ出力
                    Call clsCOMMON.WriteLog(err, clsCOMMON.Log_Type.Output_EXCEPTION)

                    'ポップアップ表示
                    Call clsCOMMON.ShowMessageBox(Me, errMsg, "エラー", MessageBoxIcon.Error)

                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' 所属しているdirNodeを返す
        ''' </summary>
        ''' <param name="itm"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function LF_GetDirNode(ByVal itm As UListViewItem) As UTreeNode
            Dim rtvl As UTreeNode
            Dim eps As String = String.Empty

            Try
                ' A directory item is looked up by its own Name and a file by its ParentSID;
                ' IsDirectory is used as a condition here, so any value that converts to True
                ' counts as a directory.
                rtvl = CType(Me.trvDirTree.Nodes.Find(If(itm.IsDirectory, itm.Name, itm.ParentSID), True).FirstOrDefault, UTreeNode)
            Catch ex As Exception
                Throw
            End Try

            Return rtvl
        End Function
        ''' <summary>
        ''' 所属しているdirNodeを返す
        ''' </summary>
        ''' <param name="sid"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function LF_GetDirNode(ByVal sid As String) As UTreeNode

            Try
                ' Nodes.Find matches node keys across all descendants; the first match is
                ' returned, or Nothing when the key is unknown.
                Return CType(Me.trvDirTree.Nodes.Find(sid, True).FirstOrDefault, UTreeNode)
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' フォルダ/ファイルの使用不可文字を置換
        ''' </summary>
        ''' <param name="name">対象文字列(Input)</param>
        ''' <returns>対象文字列(Output)</returns>
        ''' <remarks></remarks>
        Private Function LF_ReplaceInvalidObjectName(ByVal name As String) As String
            Try

                '使用不可文字を置換
                name = name.Replace("\", "￥") '半角の \ は 全角の￥へ
                Call System.IO.Path.GetInvalidFileNameChars.ToList.ForEach(Sub(ifnc) name = name.Replace(ifnc, String.Empty))

                ' Only a leading half-width dot is replaced, so ".env" becomes "．env"; the trim
                ' runs afterwards, so " .x" is left as ".x".
                name = Regex.Replace(name, "^\.", "．") '半角の . だったら、全角の．へ
                name = name.Trim '前後の空白を除去

                Return name

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' 同じファイル名が存在する場合は末尾に連番を付与
        ''' </summary>
        ''' <param name="pathFile"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function LF_CreateUniquePath(ByVal pathFile As String) As String
            Dim i As Integer
            Dim fo As String
            Dim cfn As String = String.Empty
            Dim pt As String = String.Empty
            i = 0
            Try
                ' Only existing files count as conflicts, and a free path is returned unchanged.
                If Not System.IO.File.Exists(pathFile) Then
                    '重複なし
                    fo = pathFile
                Else
                    '親Dir取得
                    pt = System.IO.Path.GetDirectoryName(pathFile)

                    ' The counter restarts at 1 on every call and always builds on the original
                    ' name: if "report.txt" and "report (1).txt" exist, the loop tries (1), then
                    ' (2), and returns "report (2).txt".
                    Do
                        i += 1
                        'ファイル名に(1)を付与
                        cfn = String.Format("{0} ({1}){2}",
                                                System.IO.Path.GetFileNameWithoutExtension(pathFile),
                                                i,
                                                System.IO.Path.GetExtension(pathFile))

                    Loop While System.IO.File.Exists(System.IO.Path.Combine(pt, cfn))

                    '重複解消
                    fo = System.IO.Path.Combine(pt, cfn)
                End If

            Catch ex As Exception
                Throw
            End Try

            Return fo
        End Function

#End Region

    End Class

End Namespace
