' Fills and maintains the file manager window from server data and keeps its commands in step with
' what is shown and selected. DisplayInfo takes a DataSet and builds the directory tree through
' DisplayDirectoryTree, then the current folder's list through CreateListViewItem, then the
' shortcut list, search results and address bar. FindDirNode looks nodes up by SID for those
' builders, while CreatePath and RemoveInnerItems walk the shared SaveDirs map of folders.
' LockForm and UnLockForm bracket communication, and UnLockForm always ends by calling
' SetEnabledFunctions, so button and menu states are recomputed after every locked operation.
Option Explicit On
Option Infer Off

Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
    Partial Public Class FileManager
        Inherits Form

#Region "処理メソッド 変更系"

#Region "メニュー・ボタン制御"
        ''' <summary>
        ''' 使用可能なコマンド機能を設定する
        ''' </summary>
        Private Sub SetEnabledFunctions()
            Try

                ' CreateAddressLinks puts a plain Label in the address panel when a keyword is
                ' entered and LinkLabels otherwise, so a non-empty panel with no LinkLabel means
                ' search results are shown.
                Dim isSearchResultView As Boolean = (flpAddress.Controls.Count > 0 AndAlso flpAddress.Controls.OfType(Of LinkLabel).Count.Equals(0))              '対象パスがルートかどうか

                ' With no selected node the level falls back to the limit itself, so the
                ' comparison fails and adding a folder is refused; a node at Level 3 passes
                ' whenever the limit is above 3.
                Dim canAddDirectory As Boolean = (If(tvwDirectory.SelectedNode?.Level, FILE_ADDDIR_MAXLEVEL) < FILE_ADDDIR_MAXLEVEL)                                                        '階層深度10未満Nodeに追加可
                ' The null-conditional reads fall back to False, so no focused item means no
                ' rename even when exactly one item is selected.
                Dim canRename As Boolean = SelectedListItems.Count.Equals(1) AndAlso If(FocusedListItem?.IsDirectory, False) AndAlso If(FocusedListItem?.IsWritable, False)  'ディレクトリで必ず１つ選択

                Dim hasDirectorySelected As Boolean = SelectedListItems.Any(Function(i) i.IsDirectory)                                                               '選択時ディレクトリ
                Dim hasFileSelected As Boolean = SelectedListItems.Any(Function(i) i.IsFile)                                                                    '選択時ファイル
                ' The explicit count check is needed because All on an empty selection returns
                ' True, which would enable lock, unlock and delete with nothing selected.
                Dim canLockControl As Boolean = If(SelectedListItems.Count > 0, SelectedListItems.All(Function(i) i.IsFile AndAlso i.IsWritable), False) 'ファイルかつ書き込み権のあるアイテムのみ選択
                Dim canMove As Boolean = SelectedListItems.Count.Equals(1) AndAlso If(FocusedListItem?.IsFile, False)                                            'ファイルで必ず１つ選択


                ' Every menu item of the three context menus starts disabled, and the branches
                ' below switch on only what applies, so any item a branch leaves alone stays
                ' disabled; separators are not ToolStripMenuItem and are untouched.
                For Each ctm As ContextMenuStrip In {cmsDTR, cmsSLS, cmsDLS}
                    ctm.Items.OfType(Of ToolStripMenuItem).ToList.ForEach(Sub(i) i.Enabled = False)
                Next

                ' When no pane is active, or the tree is active but has no selected node, every
                ' toolbar command except Refresh is turned off.
                If (IsActivatedDirTree OrElse IsActivatedShortCutList OrElse IsActivatedDirList) = False OrElse (IsActivatedDirTree AndAlso tvwDirectory.SelectedNode Is Nothing) Then
                    btnAddDir.Enabled = False
                    btnAddFile.Enabled = False
                    btnOpen.Enabled = False
                    btnDownload.Enabled = False
                    btnAddShortCut.Enabled = False
                    btnDeleteShortCut.Enabled = False
                    btnLock.Enabled = False
                    btnUnLock.Enabled = False
                    btnDelete.Enabled = False
                    btnRefresh.Enabled = True
                Else
                    '//ディレクトリツリー上でクリックした SelectedNode取得できない

                    If IsActivatedDirTree Then

                        ' IsWritable is a nullable Boolean: comparing Nothing with False gives
                        ' Nothing, which If treats as false, so the ElseIf runs only for True, and
                        ' for Nothing neither branch sets the add buttons.
                        If IsWritable = False Then
                            btnAddDir.Enabled = False
                            btnAddFile.Enabled = False
                            tsmDTR_AddDir.Enabled = False
                            tsmDTR_AddFile.Enabled = False
                        ElseIf IsWritable.HasValue Then
                            btnAddDir.Enabled = canAddDirectory
                            btnAddFile.Enabled = True
                            tsmDTR_AddDir.Enabled = canAddDirectory
                            tsmDTR_AddFile.Enabled = True
                        End If

                        btnOpen.Enabled = False
                        btnDownload.Enabled = True
                        tsmDTR_DownloadDir.Enabled = True
                        btnAddShortCut.Enabled = True
                        btnDeleteShortCut.Enabled = False
                        tsmDTR_AddShortCut.Enabled = True

                        btnLock.Enabled = False
                        btnUnLock.Enabled = False
                        btnDelete.Enabled = False

                        btnRefresh.Enabled = True

                    ElseIf (IsActivatedShortCutList) Then
                        '//ショートカットタブ内
                        btnAddDir.Enabled = False
                        btnAddFile.Enabled = False
                        btnOpen.Enabled = False
                        btnDownload.Enabled = False

                        ' For one selected shortcut, Move is enabled only when that shortcut is a
                        ' file; with several selected, Move keeps the disabled state set by the
                        ' reset loop.
                        Select Case lvwShortCut.SelectedItems.Count
                            Case 0
                                btnAddShortCut.Enabled = False
                                btnDeleteShortCut.Enabled = False
                            Case 1
                                btnAddShortCut.Enabled = False
                                btnDeleteShortCut.Enabled = True
                                tsmSLS_DeleteShortCut.Enabled = True
                                tsmSLS_MoveDir.Enabled = lvwShortCut.SelectedItems.OfType(Of ListViewItemEx).All(Function(i) i.IsFile)
                            Case Else
                                btnAddShortCut.Enabled = False
                                btnDeleteShortCut.Enabled = True
                                tsmSLS_DeleteShortCut.Enabled = True
                        End Select

                        btnLock.Enabled = False
                        btnUnLock.Enabled = False
                        btnDelete.Enabled = False

                        btnRefresh.Enabled = True

                    ElseIf (IsActivatedDirList) Then

                        ' Adding in the list pane needs a selected tree node, a normal folder view
                        ' rather than search results, and a writable folder.
                        If (tvwDirectory.SelectedNode Is Nothing OrElse isSearchResultView) OrElse IsWritable = False Then
                            btnAddDir.Enabled = False
                            btnAddFile.Enabled = False
                        ElseIf IsWritable.HasValue Then
                            ' Any selection in the list turns the add commands off, so adding is
                            ' offered only against the open folder with nothing selected.
                            If hasDirectorySelected OrElse hasFileSelected Then
                                btnAddDir.Enabled = False
                                btnAddFile.Enabled = False
                            Else
                                btnAddDir.Enabled = canAddDirectory
                                btnAddFile.Enabled = True
                                tsmDLS_AddDir.Enabled = canAddDirectory
                                tsmDLS_AddFile.Enabled = True
                            End If
                        End If
                        tsmDLS_RenameDir.Enabled = canRename
                        tsmDLS_MoveDir.Enabled = canMove

                        ' A folder plus a file selected gives Open False but Download True; files
                        ' alone enable both, and an empty selection enables neither.
                        btnOpen.Enabled = If(hasDirectorySelected, False, hasFileSelected)
                        btnDownload.Enabled = If(hasDirectorySelected, True, hasFileSelected)
                        tsmDLS_OpenFile.Enabled = If(hasDirectorySelected, False, hasFileSelected)
                        tsmDLS_DownloadDir.Enabled = hasDirectorySelected
                        tsmDLS_Download.Enabled = hasFileSelected

                        ' A shortcut can be added for any selection that holds at least one folder
                        ' or file.
                        btnAddShortCut.Enabled = If(hasDirectorySelected, True, hasFileSelected)
                        btnDeleteShortCut.Enabled = False
                        tsmDLS_AddShortCut.Enabled = If(hasDirectorySelected, True, hasFileSelected)

                        ' Lock, unlock and delete share one rule: a non-empty selection made only
                        ' of writable files.
                        btnLock.Enabled = canLockControl
                        btnUnLock.Enabled = canLockControl
                        btnDelete.Enabled = canLockControl

                        tsmDLS_Lock.Enabled = canLockControl
                        tsmDLS_UnLock.Enabled = canLockControl
                        tsmDLS_Delete.Enabled = canLockControl

                        btnRefresh.Enabled = True

                        ' The context menu layout is chosen by selection: any file present, even
                        ' mixed with folders, gives the file layout, where Move is shown only in
                        ' search results and the lock entries only for a lockable cabinet.
                        If hasFileSelected Then
                            tsmDLS_AddDir.Visible = False
                            tsmDLS_DownloadDir.Visible = False
                            tsmDLS_AddFile.Visible = False
                            tsmDLS_OpenFile.Visible = True
                            tsmDLS_Download.Visible = True
                            tssDLS_01.Visible = True
                            tsmDLS_RenameDir.Visible = False
                            tsmDLS_MoveDir.Visible = isSearchResultView
                            tsmDLS_AddShortCut.Visible = True
                            tssDLS_02.Visible = True
                            tsmDLS_Lock.Visible = IsLockable
                            tsmDLS_UnLock.Visible = IsLockable
                            tssDLS_03.Visible = IsLockable
                            tsmDLS_Delete.Visible = True
                        Else
                            ' A selection of folders only shows folder download, rename and
                            ' shortcut entries and hides the lock and delete entries.
                            If hasDirectorySelected Then
                                tsmDLS_AddDir.Visible = False
                                tsmDLS_DownloadDir.Visible = True
                                tsmDLS_AddFile.Visible = False
                                tsmDLS_OpenFile.Visible = False
                                tsmDLS_Download.Visible = False
                                tssDLS_01.Visible = True
                                tsmDLS_RenameDir.Visible = True
                                tsmDLS_MoveDir.Visible = False
                                tsmDLS_AddShortCut.Visible = True
                                tssDLS_02.Visible = False
                                tsmDLS_Lock.Visible = False
                                tsmDLS_UnLock.Visible = False
                                tssDLS_03.Visible = False
                                tsmDLS_Delete.Visible = False
                            Else
                                ' With nothing selected only the add-folder and add-file entries
                                ' are shown.
                                tsmDLS_AddDir.Visible = True
                                tsmDLS_DownloadDir.Visible = False
                                tsmDLS_AddFile.Visible = True
                                tsmDLS_OpenFile.Visible = False
                                tsmDLS_Download.Visible = False
                                tssDLS_01.Visible = False
                                tsmDLS_RenameDir.Visible = False
                                tsmDLS_MoveDir.Visible = False
                                tsmDLS_AddShortCut.Visible = False
                                tssDLS_02.Visible = False
                                tsmDLS_Lock.Visible = False
                                tsmDLS_UnLock.Visible = False
                                tssDLS_03.Visible = False
                                tsmDLS_Delete.Visible = False
                            End If
                        End If
                    End If
                End If

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' 通信中操作を抑止する
        ''' </summary>
        Private Sub LockForm()
            ' Both the form cursor and UseWaitCursor are set so the wait cursor also appears over
            ' child controls.
            Me.Cursor = Cursors.WaitCursor
            Me.UseWaitCursor = True
            ' Nested calls (a command that refreshes) suspend only once, so the one UnLockForm of
            ' the event handler resumes the layout.
            If tlpBase.Enabled Then Me.SuspendLayout()

            ' Disabling the base layout panel greys out the controls it contains, so no second
            ' command can start during the call.
            tlpBase.Enabled = False
            IsUserEvent = False                         '//※tlpBase.Enabledに値がセットされなあめ下線表示消える
        End Sub

        ''' <summary>
        ''' 通信後操作を可能にする
        ''' </summary>
        Private Sub UnLockForm()
            ' The panel is enabled before SetEnabledFunctions runs, so the per-control states
            ' computed there are the ones left in effect.
            tlpBase.Enabled = True                      '//※tlpBase.Enabledに値がセットされなあめ下線表示消える

            Me.Cursor = Cursors.Default
            Me.UseWaitCursor = False

            ' Command states are recomputed here from the data just loaded, which is why callers
            ' only need to pair LockForm with UnLockForm.
            SetEnabledFunctions()

            Me.ResumeLayout()
            ' IsUserEvent goes back to True only after all control changes above, so those changes
            ' happen while it is still False.
            IsUserEvent = True
        End Sub

#End Region

#Region "キャビネット 変更系共通"

        ''' <summary>
        ''' ディレクトリノードを検索する
        ''' </summary>
        Private Function FindDirNode(ByVal item As ListViewItemEx) As TreeNodeEx
            ' A folder item is looked up by its own SID, a file item by its parent folder's SID,
            ' so both resolve to a folder node.
            Return FindDirNode(If(item.IsDirectory, item.Name, item.ParentSID))
        End Function

        ''' <summary>
        ''' ディレクトリノードを検索する
        ''' </summary>
        Private Function FindDirNode(ByVal sid As String) As TreeNodeEx
            ' Find with searchAllChildren True searches every level of the tree by node Name, and
            ' FirstOrDefault gives Nothing when no node has that SID.
            Return CTypeDynamic(Of TreeNodeEx)(tvwDirectory.Nodes.Find(sid, True).FirstOrDefault)
        End Function

        ''' <summary>
        ''' ListViewのアイテムを生成する
        ''' </summary>
        ''' <param name="parentSID">親SID</param>
        ''' <param name="rw">取得した行</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function CreateListViewItem(ByVal parentSID As String, ByVal rw As DataRow) As ListViewItemEx
            Try
                ' The parent folder's node must already be in the tree, because ElementPath starts
                ' from its FullPath; WriteKbn "0" marks the item writable, and any other number
                ' marks it read-only.
                Dim oItem As New ListViewItemEx With {
                    .Name = rw.Field(Of String)("FdrSid"),
                    .Text = rw.Field(Of String)("FdrName"),
                    .ParentSID = parentSID,
                    .BinarySID = rw.Field(Of String)("BinSid"),
                    .ElementPath = FindDirNode(parentSID).FullPath & tvwDirectory.PathSeparator & rw.Field(Of String)("FdrName"),
                    .IsWritable = CInt(rw.Field(Of String)("WriteKbn")).Equals(0)
                }

                ' FdrKbn 0 marks a folder, whose path gets a trailing separator: with parent path
                ' "A\B", separator "\" and name "C", a folder gets "A\B\C\" and a file "A\B\C".
                If CInt(rw.Field(Of String)("FdrKbn")).Equals(0) Then
                    oItem.ImageIndex = ImageType.FolderList
                    oItem.ForeColor = Color.Black
                    oItem.ElementPath &= tvwDirectory.PathSeparator
                Else
                    ' Only LockKbn 1 in a lockable cabinet shows the red lock icon; value 2 and
                    ' any non-lockable cabinet show the normal file icon.
                    If IsLockable AndAlso CInt(rw.Field(Of String)("LockKbn")).Equals(1) Then   '//LockKbn 0:LOCKでない 1:LOCK 2:引受予約
                        oItem.ImageIndex = ImageType.LockList
                        oItem.ForeColor = Color.Red
                    Else
                        oItem.ImageIndex = ImageType.FileList
                        oItem.ForeColor = Color.Black
                    End If
                End If

                ' Subitems are added in the order size, edit date and lock user, so they must
                ' match the list view's column order; folders get an empty size cell.
                If oItem.IsDirectory Then
                    oItem.SubItems.Add(String.Empty)
                Else
                    oItem.SubItems.Add(Gs_Cmn.GetDisplayFileSize(CLng(rw.Field(Of String)("FileSize")), FileSizeUnit.KB, True))
                End If
                oItem.SubItems.Add(rw.Field(Of String)("FdrEdate"))
                oItem.SubItems.Add(rw.Field(Of String)("LockUsrName"))

                Return oItem
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' アイテムに対するパスを生成する
        ''' </summary>
        ''' <param name="item"></param>
        ''' <returns></returns>
        Private Function CreatePath(ByVal item As ListViewItemEx) As String
            ' The item's own name is the starting element, and every name passes through
            ' ReplaceInvalidName so it can be used as a local path part.
            Dim lst As New List(Of String) From {
                Gs_Cmn.ReplaceInvalidName(item.ElementName)
            }

            Dim ancestor As ListViewItemEx = item
            Try
                ' Ancestors are prepended by following ParentSID through SaveDirs until a parent
                ' is not in the map, so SaveDirs must not link a folder back to itself; file
                ' "x.txt" under "B" under "A" gives Path.Combine("A", "B", "x.txt"), a relative
                ' path.
                While SaveDirs.ContainsKey(ancestor.ParentSID)
                    ancestor = SaveDirs(ancestor.ParentSID)
                    lst.Insert(0, Gs_Cmn.ReplaceInvalidName(ancestor.ElementName))
                End While
                Return IO.Path.Combine(lst.ToArray)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' 配下内容を削除する
        ''' </summary>
        ''' <param name="sid">検索対象</param>
        ''' <param name="files">対応（ないもの）</param>
        Private Sub RemoveInnerItems(ByVal sid As String, ByVal files As List(Of ListViewItemEx))
            ' Recursive removal of a folder subtree: files directly under sid are dropped from
            ' files, then each subfolder is handled the same way, and finally sid's own entry
            ' leaves SaveDirs.
            Try
                ' Drops file entries whose parent entry in SaveDirs has Name equal to sid.
                files.RemoveAll(Function(i) i.IsFile AndAlso SaveDirs.Where(Function(kvp) kvp.Key.Equals(i.ParentSID)).Select(Function(kvp) kvp.Value.Name).Contains(sid))
                ' The subfolders are copied with ToList before recursing, because the recursive
                ' calls remove entries from SaveDirs and would otherwise change it while it is still
                ' being enumerated.
                SaveDirs.
                    Where(Function(kvp) kvp.Value.ParentSID.Equals(sid)).
                    Select(Function(kvp) kvp.Value.Name).ToList.ForEach(Sub(i) RemoveInnerItems(i, files))

                ' The folder's entry is removed last, because the file filter above finds this
                ' folder's files through that entry.
                SaveDirs.Remove(sid)

            Catch
                Throw
            End Try
        End Sub

#End Region

#End Region

#Region "処理メソッド 表示系"

        ''' <summary>
        ''' データを一覧に表示する
        ''' </summary>
        ''' <param name="source">表示するデータ</param>
        ''' <remarks></remarks>
        Private Sub DisplayInfo(ByVal source As DataSet)
            Try
                ' Painting of all three controls is suspended while they are filled, and the
                ' Finally block resumes it even when a step throws.
                tvwDirectory.BeginUpdate()
                lvwDirectory.BeginUpdate()
                lvwShortCut.BeginUpdate()

                Dim table As DataTable
                ' Each row of the cabinet table only carries a cabinet SID and write flag into
                ' DisplayDirectoryTree; the node itself is not added, and the root node built from
                ' that cabinet's DirTree table goes at the current end of the tree.
                table = source.Tables.OfType(Of DataTable).FirstOrDefault(Function(t) t.TableName.Equals(InfoMode.Cabinet.ToString))
                If table IsNot Nothing Then
                    For Each rw As DataRow In table.Rows
                        Dim oItem As New TreeNodeEx With {
                            .CabinetSID = rw.Field(Of String)("FcbSid"),
                            .IsWritable = rw.Field(Of String)("WriteKbn").Equals("0")
                        }
                        ' Only the cabinet whose SID matches ActiveCabinet is expanded; with no
                        ' active cabinet the comparison is against an empty string.
                        DisplayDirectoryTree(source, oItem, tvwDirectory.Nodes.Count, oItem.CabinetSID.Equals(If(ActiveCabinet?.CabinetSID, String.Empty)))
                    Next

                    btnLock.Visible = IsLockable
                    btnUnLock.Visible = IsLockable
                End If

                ' The active cabinet is rebuilt at its stored index and expanded, so it keeps its
                ' place among the other cabinets.
                If ActiveCabinet IsNot Nothing Then DisplayDirectoryTree(source, ActiveCabinet, ActiveIndex, True)

                ' Only the first active directory SID is displayed: its node is selected, and its
                ' rows come from a table named like "DirList_S1" for SID "S1".
                If (If(ActiveDirSIDs?.Count, 0) > 0) Then
                    lvwDirectory.ShowItemToolTips = False
                    tvwDirectory.SelectedNode = FindDirNode(ActiveDirSIDs.FirstOrDefault)
                    ' A missing list table is replaced by an empty DataTable, so the loop adds
                    ' nothing and no exception is raised.
                    For Each rw As DataRow In If(source.Tables(String.Format("{0}_{1}", InfoMode.DirList, ActiveDirSIDs.FirstOrDefault)), New DataTable).Rows
                        lvwDirectory.Items.Add(CreateListViewItem(ActiveDirSIDs.FirstOrDefault, rw))
                    Next
                    ' The column-click handler runs only after every row is added, so it sees the
                    ' complete list.
                    LvwDirectory_ColumnClick(lvwDirectory, New ColumnClickEventArgs(-1))
                End If

                DisplayShortCutList(source)
                DisplaySearchResult(source)
                ' The address bar is built last, after the tree selection above has been set.
                CreateAddressLinks()
            Catch
                Throw
            Finally
                tvwDirectory.EndUpdate()
                lvwDirectory.EndUpdate()
                lvwShortCut.EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' ディレクトリ情報を表示する
        ''' </summary>
        ''' <param name="source">ディレクトリ情報を設定するデータテーブル</param>
        ''' <remarks></remarks>
        Private Sub DisplayDirectoryTree(ByVal source As DataSet,
                                         ByVal cabinet As TreeNodeEx,
                                         ByVal index As Integer,
                                         ByVal isExpanded As Boolean)
            Try
                ' A null cabinet or a missing DirTree table for its SID leaves the tree unchanged.
                If cabinet Is Nothing Then Exit Sub

                Dim table As DataTable
                table = source.Tables.OfType(Of DataTable).FirstOrDefault(Function(t) t.TableName.Equals(String.Format("{0}_{1}", InfoMode.DirTree, cabinet.CabinetSID)))
                If table Is Nothing Then Exit Sub

                ' FdrLevel is text, so a computed Int32 copy is added for sorting: as text "10"
                ' would sort before "2", as numbers it sorts after "9".
                table.Columns.Add("FdrLevel_i", GetType(Integer))
                table.Columns("FdrLevel_i").Expression = String.Format("Convert({0}, 'System.Int32')", "FdrLevel")

                ' Rows sorted by level then name add each parent before its children, so
                ' FindDirNode below finds the parent already in the tree, and siblings appear in
                ' FdrName order.
                For Each rw As DataRow In table.Select(String.Empty, String.Format("{0}, {1}", "FdrLevel_i", "FdrName"))
                    ' Level 0 is the cabinet root: it takes the cabinet icon, inherits the
                    ' cabinet's write flag and is inserted at the given index.
                    If rw.Field(Of Integer)("FdrLevel_i").Equals(0) Then
                        Dim oItem As New TreeNodeEx With {
                            .CabinetSID = cabinet.CabinetSID,
                            .Name = rw.Field(Of String)("FdrSid"),
                            .Text = rw.Field(Of String)("FdrName"),
                            .ImageIndex = ImageType.Cabinet,
                            .SelectedImageIndex = ImageType.Cabinet,
                            .IsWritable = cabinet.IsWritable
                        }
                        If isExpanded Then
                            oItem.Expand()
                        End If
                        tvwDirectory.Nodes.Insert(index, oItem)

                    Else
                        Dim oItem As New TreeNodeEx With {
                            .CabinetSID = cabinet.CabinetSID,
                            .Name = rw.Field(Of String)("FdrSid"),
                            .Text = rw.Field(Of String)("FdrName"),
                            .ImageIndex = ImageType.FolderClose,
                            .SelectedImageIndex = ImageType.FolderOpen,
                            .IsWritable = cabinet.IsWritable
                        }
                        Dim parent As TreeNodeEx = FindDirNode(rw.Field(Of String)("FdrParentSid"))
                        ' A row whose parent node is not found in the tree is skipped, together
                        ' with any rows below it.
                        If parent IsNot Nothing Then parent.Nodes.Add(oItem)
                    End If
                Next
            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' アドレスバー表示を生成する
        ''' </summary>
        Private Sub CreateAddressLinks()
            Dim current As TreeNodeEx = SelectedTreeNode
            Dim links As New List(Of LinkLabel)
            Try
                ' A non-blank keyword means search results are shown, so a single plain label
                ' names the search scope, falling back to all cabinets when no node is selected.
                If Not String.IsNullOrWhiteSpace(txbKeyword.Text) Then
                    flpAddress.Controls.Add(New Label With {
                                .AutoSize = True,
                                .Text = String.Format("検索場所: {0}", If(current?.Text, "すべてのキャビネット"))
                            })
                Else
                    txbKeyword.PlaceHolderText = String.Format("{0} を検索", If(current?.Text, "すべてのキャビネット"))
                    ' Walking from the current node up to the root and inserting at position 0
                    ' leaves the links in root-first order, for example "\", "Cabinet \", "Docs \"
                    ' with separator "\".
                    While current IsNot Nothing
                        links.Insert(0, New LinkLabel With {
                            .AutoSize = True,
                            .LinkBehavior = LinkBehavior.NeverUnderline,
                            .Name = current.Name,
                            .Text = String.Concat(current.Text, " ", tvwDirectory.PathSeparator),
                            .Margin = New Padding(0)
                            })
                        ' The link spans the whole label text and carries the tree node as its
                        ' data, so the click handler can tell which node was chosen.
                        links.First.Links.Add(0, links.First.Text.Length, current)

                        current = CTypeDynamic(Of TreeNodeEx)(current.Parent)
                    End While

                    ' A separator-only link with no Name and no node data is put first, ahead of
                    ' the root cabinet's link.
                    links.Insert(0, New LinkLabel With {.AutoSize = True, .LinkBehavior = LinkBehavior.NeverUnderline, .Text = tvwDirectory.PathSeparator, .Margin = New Padding(0)})
                    links.ForEach(Sub(l)
                                      ' Every link, including the leading separator, goes to the
                                      ' same click handler and is added to the panel in list
                                      ' order.
                                      AddHandler l.LinkClicked, AddressOf FlpAddress_Labels_LinkClicked
                                      flpAddress.Controls.Add(l)
                                  End Sub)
                End If

            Catch
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' ショートカットリストを表示する
        ''' </summary>
        ''' <param name="source">ショートカットリスト情報のデータテーブル</param>
        ''' <remarks></remarks>
        Private Sub DisplayShortCutList(ByVal source As DataSet)
            Try
                ' A missing DataSet or a DataSet without the shortcut table leaves the shortcut
                ' list as it is.
                If source Is Nothing OrElse Not source.Tables.Contains(InfoMode.ShortcutList.ToString) Then Exit Sub

                For Each rw As DataRow In source.Tables(InfoMode.ShortcutList.ToString).Rows
                    ' The full folder path is used both as the shown text and as ElementPath, and
                    ' FdrKbn 0 chooses the folder shortcut icon.
                    Dim oItem As New ListViewItemEx With {
                        .Name = rw.Field(Of String)("FdrSid"),
                        .Text = rw.Field(Of String)("FdrPath"),
                        .ParentSID = rw.Field(Of String)("FdrParentSid"),
                        .BinarySID = rw.Field(Of String)("BinSid"),
                        .ElementPath = rw.Field(Of String)("FdrPath"),
                        .IsWritable = CInt(rw.Field(Of String)("WriteKbn")).Equals(0),
                        .ImageIndex = If(CInt(rw.Field(Of String)("FdrKbn")).Equals(0), ImageType.ShortcutFolder, ImageType.ShortcutFile)
                    }
                    lvwShortCut.Items.Add(oItem)
                Next
                ' Columns are sized to their headers after all rows are added, and sorting runs
                ' last so the new items are included.
                lvwShortCut.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

                lvwShortCut.Sort()

            Catch
                Throw
            End Try
        End Sub

#End Region


    End Class

End Namespace
