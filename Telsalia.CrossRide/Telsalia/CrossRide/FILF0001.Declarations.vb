' Drives a file-cabinet browser form: a left panel that shows either a directory tree or a
' shortcut list, a directory list on the right, and context menus and buttons that hand each
' command to a background-worker starter or upload dialog kept in other parts of the class. The
' constructor stacks both left-hand views in one panel and applies the initial mode. Load must
' install the list sorters before it replays a column click, because that handler casts the
' sorter. The focus flags, IsUserEvent and the selected items are shared state that the Enter,
' selection and mode handlers update before they recompute which functions are enabled. Closing
' stops the file watcher, kills spawned processes, clears temp files and always disposes the token
' manager.
Imports System.IO

Namespace TELSALIA.CrossRide
Partial Public Class FILF0001
    Inherits Form

#Region "プロパティメソッド："

    Public Property RootForm As CMNF0001

    ''' <summary>
    ''' The manager is built as the form is constructed, with Owner set to this form; FormClosing
    ''' disposes it in its Finally block, so it must not be used after the form closes.
    ''' </summary>
    Public ReadOnly Property TokenManager As New clsTokenManager With {.Owner = Me, .IsUpdateXML = True}
    Protected ReadOnly Property GS_WEB As clsGS_WEB
        Get
            ' Reads through the token manager on every access, so callers always get the manager's
            ' current GsWeb instance rather than a cached copy.
            Return Me.TokenManager.GsWeb
        End Get
    End Property

#End Region

#Region "メンバー変数："

    ''' <summary>
    ''' Declared WithEvents so handlers can bind to it with Handles; it stays Nothing until the
    ''' watcher start routine assigns one.
    ''' </summary>
    Private WithEvents _FileWatcher As FileSystemWatcher = Nothing
    Protected Property FileWatcher As FileSystemWatcher
        Get
            Return _FileWatcher
        End Get
        Set(value As FileSystemWatcher)
            ' Assigning a WithEvents field unhooks the Handles-bound events from the old watcher
            ' and hooks them to the new one, so replacing the watcher moves its event wiring with
            ' it.
            _FileWatcher = value
        End Set
    End Property
    Protected Property WatcherInfo As New List(Of WatcherListInfo)
    Protected Property IsThrowUpload As Boolean = False

    ''' <summary>
    ''' FormClosing kills every process in this list that is still running and then empties it.
    ''' </summary>
    Protected Property FileProcess As New List(Of Process)

#End Region

#Region "メンバー変数、拡張プロパティ："

    Private _FGDSD_FIL As Integer = 0
    Private _FGUPD_FIL As Integer = 0

    ''' <summary>共通コードを設定する
    ''' </summary>
    Public Property FGDSD_FIL As Integer
        Get
            Return _FGDSD_FIL
        End Get
        Set(value As Integer)
            ' The value is stored before the watcher restarts, so LS_StartFileWatcher sees the new
            ' code; every assignment restarts the watcher, even when the value is unchanged.
            _FGDSD_FIL = value
            LS_StartFileWatcher()
        End Set
    End Property
    ''' <summary>上書きコードを設定する
    ''' </summary>
    Public Property FGUPD_FIL As Integer
        Get
            Return _FGUPD_FIL
        End Get
        Set(value As Integer)
            ' Same order as FGDSD_FIL: store first, then restart the watcher on every assignment.
            _FGUPD_FIL = value
            LS_StartFileWatcher()
        End Set
    End Property

    ''' <summary>リストビューがフォーカスの取得有無
    ''' </summary>
    Protected Property IsActivatedTree As New Boolean
    ''' <summary>
    ''' The Enter handlers keep these flags consistent: entering the tree clears the directory-list
    ''' flag, and entering a list sets exactly one of the two list flags and clears the tree flag.
    ''' </summary>
    Protected Property IsActivatedSCList As New Boolean
    Protected Property IsActivatedDrList As New Boolean

    Protected Property IsLockFunc As New Boolean
    ''' <summary>
    ''' While False, link clicks, searches, tree AfterSelect and list activation return early, so
    ''' code can change the selection without starting list loads.
    ''' </summary>
    Protected Property IsUserEvent As Boolean = True
    ''' <summary>
    ''' Starts with no value (HasValue False), which keeps "not yet known" apart from an explicit
    ''' False.
    ''' </summary>
    Protected Property IsWritable As New Nullable(Of Boolean)
    Protected Property MaxFileSizeByte As New Long

    Protected Property ActiveCabinet As UTreeNode = Nothing
    ''' <summary>
    ''' -1 together with a Nothing ActiveCabinet is the "no cabinet selected" state, which a link
    ''' click without LinkData restores.
    ''' </summary>
    Protected Property ActiveIndex As Integer = -1

    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so code can enumerate it before any directory
    ''' is chosen.
    ''' </summary>
    Protected Property ActiveDirSIDs As String() = {}
    Protected Property SearchKeyword As String = String.Empty

    Protected Property SaveDirs As New Dictionary(Of String, UListViewItem)
    Protected Property IsOnlyLoad As Boolean = False

    Protected Property SavePath As String = String.Empty

#End Region

#Region "メンバー変数、パブリックプロパティ："

    Public Property UserID As Integer
    Public Property UserNM As String

#End Region

#Region "プロパティ："

    ''' <summary>
    ''' OfType skips items that are not UListViewItem, and the query is lazy, so it reflects the
    ''' current selection each time it is enumerated.
    ''' </summary>
    Protected ReadOnly Property SelectedListItems As IEnumerable(Of UListViewItem)
        Get
            Return Me.lsvDirList.SelectedItems.OfType(Of UListViewItem)()
        End Get
    End Property
    Protected ReadOnly Property FocusedListItem As UListViewItem
        Get
            Return Me.lsvDirList.FocusedItem
        End Get
    End Property

#End Region

    Private Function Header_SetItem(ByVal hwnd As IntPtr, ByVal index As Integer, ByVal hdi As HDITEM) As Boolean
        ' Sends the message number shown to the header control with the column index and HDITEM,
        ' and converts the result to Boolean.
        Return SendMessage(hwnd, 4620, index, hdi)
    End Function
    Private Function ListView_GetHeader(ByVal hwnd As IntPtr) As IntPtr
        ' LVM_GETHEADER with zero arguments returns the handle of the list view's header control,
        ' which ColumnClick uses to read and write column formats.
        Return SendMessage(hwnd, LVM_GETHEADER, 0, IntPtr.Zero)
    End Function

#Region "コンストラクタ："

    Public Sub New()
        ' この呼び出しが必要です
        Me.InitializeComponent()

        ' Both left-hand views are placed in one panel, and the tab control is hidden; the mode
        ' radio buttons then decide which of the two is visible.
        Me.pnlLeftContent.Controls.AddRange(New Control() {Me.lsvSCList, Me.trvDirTree})
        Me.tabLeftContent.Visible = False
        ' Double buffering with user painting and all painting in WM_PAINT cuts the flicker of
        ' redraws.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        ' Calling the mode handler directly makes the initial visibility and enabled functions
        ' match rbn01_CB before the form is first shown.
        Me.rbnMode_CheckedChanged(Me.rbn01_CB, New EventArgs())
    End Sub

#End Region

#Region "フォームイベントメソッド："

    ''' <summary>　初期処理
    ''' </summary> 
    Private Sub FILF0001_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' This sorter must be in place first, because the column-click handler casts
            ' ListViewItemSorter to ListViewItemComparer; replaying a click on column 0 sorts the
            ' list and draws the header sort marks.
            Me.lsvDirList.ListViewItemSorter = New ListViewItemComparer()
            ''***** カラムヘッダーのソート状態表示処理の実行
            Me.lsvDirList_ColumnClick(Me.lsvDirList, New ColumnClickEventArgs(0))

            ''***** ソート方法を設定する
            Me.lsvSCList.ListViewItemSorter = New ListViewItemComparer(0, SortOrder.Ascending)
            ''***** シンボルリストに追加する
            imgDirFile.Images.Clear()

            ' GetValues returns the values in ascending order and one icon is added per matched
            ' value, so the image at index i is the icon of the i-th matched value; a value with
            ' no Case adds nothing and shifts every later index down by one.
            For Each tmpDirFileKbn As ImageType In [Enum].GetValues(GetType(ImageType))
                Select Case tmpDirFileKbn
                    Case ImageType.CABN_DIRT
                        imgDirFile.Images.Add(My.Resources.icon_cabinet)
                    Case ImageType.CLOD_DIRT
                        imgDirFile.Images.Add(My.Resources.icon_folder_close)
                    Case ImageType.OPEN_DIRT
                        imgDirFile.Images.Add(My.Resources.icon_folder_open)
                    Case ImageType.CLOD_DIRL
                        imgDirFile.Images.Add(My.Resources.icon_folder_list)
                    Case ImageType.NOML_FILE
                        imgDirFile.Images.Add(My.Resources.icon_file_list)
                    Case ImageType.LOCK_FILE
                        imgDirFile.Images.Add(My.Resources.icon_lock_list)
                    Case ImageType.CLOD_DIRS
                        imgDirFile.Images.Add(My.Resources.icon_folder_shortcut)
                    Case ImageType.SRTC_FILE
                        imgDirFile.Images.Add(My.Resources.icon_file_shortcut)
                End Select
            Next

            ''***** 一時フォルダ内ファイル、フォルダー削除処理 
            clsCOMMON.DeleteTempFileFolder()

            ' Loads the tree with no starting node once the temp folder is cleared and the image
            ' list is ready.
            LS_PreRunWorker_bgwGetInfo_ForTree(Nothing, True)

        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub
    ''' <summary>　終了処理
    ''' </summary>
    Private Sub FILF0001_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The watcher stops first so that no file events arrive while processes are killed and
            ' temp files are deleted.
            LS_StopFileWatcher()
            '***** プロセス終了
            If Me.FileProcess IsNot Nothing Then
                ' HasExited is checked because Kill throws InvalidOperationException on a process
                ' that has already exited.
                Me.FileProcess.ForEach(Sub(p) If Not p.HasExited Then p.Kill())
                Me.FileProcess.Clear()
            End If
            ''***** 一時フォルダ内ファイル、フォルダー削除処理 
            clsCOMMON.DeleteTempFileFolder()
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            ' In Finally, so the token manager is disposed even when cleanup raises an exception
            ' that the Catch logs.
            Me.TokenManager.Dispose()
        End Try
    End Sub

    ''' <summary>　コンテキストメニュー起動時の制御処理
    ''' </summary>
    Private Sub ctmDirTree_ctmDirList_ctmSCList_Opening(sender As Object, e As ComponentModel.CancelEventArgs) Handles cmsDirTree.Opening, cmsSctList.Opening, cmsDirList.Opening
        ' One handler serves all three context menus, so the sender decides which item set is
        ' checked.
        Dim ctmSender As ContextMenuStrip = Nothing
        Try
            ctmSender = DirectCast(sender, ContextMenuStrip)

            ''***** 使用可能なメニューが一つでも存在する場合のみ表示する
            LS_SetEnabledFunctions()
            ' Enabled states are refreshed just before this check; OfType ignores separators and
            ' other non-menu items, so a menu with only disabled commands never opens.
            If Not ctmSender.Items.OfType(Of ToolStripMenuItem)().Any(Function(tmi) tmi.Enabled) Then
                ''***** コンテキストメニューの表示を中止する
                e.Cancel = True
            End If

        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>　コンテキストメニュー選択時の制御処理
    ''' </summary>
    Private Sub cmsDirTree_cmsSctList_cmsDirList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmsDirTree.ItemClicked, cmsSctList.ItemClicked, cmsDirList.ItemClicked
        Try
            ' The menu that contains the clicked item picks the dispatch group; each group closes
            ' its menu before starting any work, and each branch exits after its first match.
            If Me.cmsDirTree.Items.Contains(e.ClickedItem) Then
                Me.cmsDirTree.Close()
                If e.ClickedItem Is tmiDTR_AddDir Then
                    Me.LS_PreRunWorker_bgwSetInfo_ForAddDir()
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDTR_SaveDir Then
                    Me.LS_PreRunWorker_bgwDownload_ForSave()
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDTR_AddFil Then
                    ' An empty array opens the upload form with no files preselected.
                    Me.LS_ShowForm_FileUpload(New String() {})
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDTR_AddSC Then
                    Me.LS_PreRunWorker_bgwSetInfo_RegistShortcut(True)
                    Exit Sub
                End If

            ElseIf Me.cmsDirList.Items.Contains(e.ClickedItem) Then
                Me.cmsDirList.Close()
                If e.ClickedItem Is tmiDLS_AddDir Then
                    Me.LS_PreRunWorker_bgwSetInfo_ForAddDir()
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_SaveDir Then
                    Me.LS_PreRunWorker_bgwDownload_ForSave()
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_AddFil Then
                    Me.LS_ShowForm_FileUpload(New String() {})
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_OpenFL Then
                    Me.LS_PreRunWorker_bgwDownload_ForOpen()
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_SaveFL Then
                    Me.LS_PreRunWorker_bgwDownload_ForSave()
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_EdtDir Then
                    ' Label editing stays on only for one edit; AfterLabelEdit turns it off again
                    ' in its Finally block.
                    Me.lsvDirList.LabelEdit = True
                    Me.lsvDirList.FocusedItem.BeginEdit()
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_OpenPT Then
                    ' Opens the location of the first selected item; FirstOrDefault passes Nothing
                    ' when nothing is selected.
                    Me.LS_PreRunWorker_bgwGetInfo_ForList(Me.LF_GetDirNode(Me.SelectedListItems.FirstOrDefault), True)
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_AddSC Then
                    Me.LS_PreRunWorker_bgwSetInfo_RegistShortcut(True)
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_Lock Then
                    ' Lock, unlock and delete share one worker starter and differ only in the API
                    ' path passed to it.
                    Me.LS_PreRunWorker_bgwSetInfo_ModifyFil("api/file/lock.do?")
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_UnLock Then
                    Me.LS_PreRunWorker_bgwSetInfo_ModifyFil("api/file/unlock.do?")
                    Exit Sub
                End If
                If e.ClickedItem Is tmiDLS_Delete Then
                    Me.LS_PreRunWorker_bgwSetInfo_ModifyFil("api/file/delete.do?")
                    Exit Sub
                End If

            ElseIf Me.cmsSctList.Items.Contains(e.ClickedItem) Then
                Me.cmsSctList.Close()
                If e.ClickedItem Is tmiSLS_OpenPT Then
                    ' Same as the directory list's open-location item, but it takes the first
                    ' selection of the shortcut list.
                    Me.LS_PreRunWorker_bgwGetInfo_ForList(Me.LF_GetDirNode(Me.lsvSCList.SelectedItems.OfType(Of UListViewItem)().FirstOrDefault), True)
                ElseIf e.ClickedItem Is tmiSLS_DelSC Then
                    Me.LS_PreRunWorker_bgwSetInfo_RegistShortcut(False)
                End If

            End If
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary> 　 ボタンコントロールクリック押下時の制御処理
    ''' </summary>
    Private Sub btnFunctions_Click(sender As Object, e As EventArgs) Handles btnAddDir.Click, btnAddFil.Click, _
            btnOpenFL.Click, btnSaveFL.Click, _
            btnOnLock.Click, btnUnLock.Click, btnDelete.Click, btnRefresh.Click, _
            btnDelSC.Click, btnAddSC.Click

        ' The buttons reuse the same starters as the context menus, so each command behaves the
        ' same whichever control triggers it.
        Try
            ''***** 動作のイベントハンドラに振り分ける 
            If sender Is btnAddDir Then
                Me.LS_PreRunWorker_bgwSetInfo_ForAddDir()
                Exit Sub
            End If
            If sender Is btnAddFil Then
                Me.LS_ShowForm_FileUpload(New String() {})
                Exit Sub
            End If

            If sender Is btnOpenFL Then
                Me.LS_PreRunWorker_bgwDownload_ForOpen()
                Exit Sub
            End If
            If sender Is btnSaveFL Then
                Me.LS_PreRunWorker_bgwDownload_ForSave()
                Exit Sub
            End If

            If sender Is btnAddSC Then
                Me.LS_PreRunWorker_bgwSetInfo_RegistShortcut(True)
                Exit Sub
            End If
            If sender Is btnDelSC Then
                Me.LS_PreRunWorker_bgwSetInfo_RegistShortcut(False)
                Exit Sub
            End If


            If sender Is btnOnLock Then
                Me.LS_PreRunWorker_bgwSetInfo_ModifyFil("api/file/lock.do?")
                Exit Sub
            End If
            If sender Is btnUnLock Then
                Me.LS_PreRunWorker_bgwSetInfo_ModifyFil("api/file/unlock.do?")
                Exit Sub
            End If
            If sender Is btnDelete Then
                Me.LS_PreRunWorker_bgwSetInfo_ModifyFil("api/file/delete.do?")
                Exit Sub
            End If

            If sender Is btnRefresh Then
                ' Refresh reloads the tree from the top, with only the node argument given.
                Me.LS_PreRunWorker_bgwGetInfo_ForTree(Nothing)
            End If

        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub
    Private Sub rbnMode_CheckedChanged(ByVal sender As Object, e As EventArgs) Handles rbn02_SC.CheckedChanged, rbn01_CB.CheckedChanged
        Try
            ' SuspendLayout is paired with ResumeLayout in Finally, so layout always resumes even
            ' if the switch fails.
            Me.pnlLeftContent.SuspendLayout()
            If Me.rbn01_CB.Checked Then
                Me.trvDirTree.Visible = True
                Me.lsvSCList.Visible = False
                ' Leaving shortcut mode clears its selection so that no hidden selection keeps
                ' shortcut commands enabled; the directory-list flag is cleared in both modes.
                Me.lsvSCList.SelectedItems.Clear()
                Me.IsActivatedSCList = False
                Me.IsActivatedDrList = False
            Else
                Me.lsvSCList.Visible = True
                Me.trvDirTree.Visible = False
                Me.IsActivatedTree = False
                Me.IsActivatedDrList = False
            End If
            ' Enabled states are recomputed after the flags change, because which commands apply
            ' depends on the active pane.
            LS_SetEnabledFunctions()
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            Me.pnlLeftContent.ResumeLayout()
        End Try
    End Sub

    ''' <summary>　ディレクトリリンクボタン押下時処理
    '''　　　     URLリンクラベル押下時処理メソッド
    ''' </summary>
    Private Sub lklAddress_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Try
            If Me.IsUserEvent = False Then Exit Sub

            ' A link with no LinkData is the root link: it clears the tree selection and the
            ' active cabinet, then loads the list with no node.
            If e.Link.LinkData Is Nothing Then
                Me.trvDirTree.SelectedNode = Nothing
                Me.ActiveCabinet = Nothing
                Me.ActiveIndex = -1
                Me.LS_PreRunWorker_bgwGetInfo_ForList(Nothing, True)
            Else
                ' DirectCast expects a UTreeNode in LinkData; any other type raises
                ' InvalidCastException, which the Catch logs.
                Me.LS_PreRunWorker_bgwGetInfo_ForList(DirectCast(e.Link.LinkData, UTreeNode), True)
            End If
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>[検索] テキストボックスのキー押下イベントメソッド
    ''' </summary>
    Private Sub wtbSearchWord_KeyDown(sender As Object, e As KeyEventArgs) Handles wtbSearchWord.KeyDown
        Try
            ' Enter goes through the same path as the Search button, including its IsUserEvent
            ' guard.
            If e.KeyCode.Equals(Keys.Enter) Then
                Me.btnSearch_Click(Me.btnSearch, New EventArgs())
            End If
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>[検索] フォルダーボタン押下時処理
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim tmpSelectedNode As UTreeNode

        Try
            If Me.IsUserEvent = False Then
                Return
            End If

            ' The search is scoped to the selected tree node if one exists, otherwise it runs with
            ' no directory; unlike navigation, it passes no second argument.
            If Me.trvDirTree.SelectedNode IsNot Nothing Then
                tmpSelectedNode = CType(Me.trvDirTree.SelectedNode, UTreeNode)

                ''***** ディレクトリ別、カスタム項目別にファイルの検索処理
                Me.LS_PreRunWorker_bgwGetInfo_ForList(tmpSelectedNode)
            Else
                ''***** ディレクトリー選択無しで検索
                Me.LS_PreRunWorker_bgwGetInfo_ForList(Nothing)
            End If

        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>　ディレクトリツリービューフォーカス取得処理
    ''' </summary>
    Private Sub trvDirTree_Enter(sender As Object, e As EventArgs) Handles trvDirTree.Enter
        Try
            ' Entering the tree clears the directory-list flag but leaves the shortcut flag as it
            ' is.
            Me.IsActivatedTree = True
            Me.IsActivatedDrList = False
            ''***** コンテキストメニュー使用不可設定処理
            Me.LS_SetEnabledFunctions()
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>　ディレクトリツリー選択行変更時処理
    ''' </summary>
    Private Sub trvDirTree_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvDirTree.AfterSelect
        Try
            ''***** リストビューのデータ取得処理
            If Me.IsUserEvent Then Me.LS_PreRunWorker_bgwGetInfo_ForList(DirectCast(e.Node, UTreeNode), True)
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>　ショートカットリストビューフォーカス取得処理
    '''　　　      フォルダーリストビューフォーカス取得処理
    ''' </summary>
    Private Sub lsvSCList_lsvDirList_Enter(sender As Object, e As EventArgs) Handles lsvSCList.Enter, lsvDirList.Enter
        Try
            Me.IsActivatedTree = False
            ' Exactly one list flag ends up True, matching the list that raised Enter.
            Me.IsActivatedSCList = (sender Is lsvSCList)
            Me.IsActivatedDrList = (sender Is lsvDirList)
            ''***** コンテキストメニュー使用不可設定処理
            Me.LS_SetEnabledFunctions()
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>　フォルダーリストビューソートアイコン変更処理
    ''' </summary>
    Private Sub lsvDirList_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lsvDirList.ColumnClick
        ' The header handle and the HDITEM are prepared once, and each column reuses the struct.
        Dim ptrHeader As IntPtr = Me.ListView_GetHeader(Me.lsvDirList.Handle)
        Dim tmpColumnItem As New HDITEM
        Dim column As ColumnHeader
        Dim comparer As ListViewItemComparer
        Try
            comparer = CType(Me.lsvDirList.ListViewItemSorter, ListViewItemComparer)
            ' A negative column keeps the comparer's current column; Load passes 0.
            If e.Column >= 0 Then comparer.Column = e.Column
            ''**** ソートを実行する
            Me.lsvDirList.Sort()

            ''**** ヘッダーの見栄え(ソートの向き) をセットする
            For Each column In Me.lsvDirList.Columns
                tmpColumnItem.mask = 4
                Header_GetItem(ptrHeader, column.Index, tmpColumnItem)
                ' Every column other than the sorted one, and every column when the order is None,
                ' has both bits cleared; for example, sorting column 2 ascending clears columns 0,
                ' 1 and 3, while column 2 loses one bit and gains HDF_SORTUP.
                If Not column.Index.Equals(comparer.Column) OrElse comparer.Order.Equals(SortOrder.None) Then
                    tmpColumnItem.fmt = tmpColumnItem.fmt And -1025 And -513
                ElseIf comparer.Order.Equals(SortOrder.Ascending) Then
                    tmpColumnItem.fmt = (tmpColumnItem.fmt And -513) Or HDF_SORTUP
                ElseIf comparer.Order.Equals(SortOrder.Descending) Then
                    ' Descending clears the other bit and sets HDF_SORTDOWN, so a column never has
                    ' both sort flags set.
                    tmpColumnItem.fmt = (tmpColumnItem.fmt And -1025) Or HDF_SORTDOWN
                End If
                Me.Header_SetItem(ptrHeader, column.Index, tmpColumnItem)
            Next
            comparer = Nothing

        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            ' In Finally, so the form repaints even when the sort or header update fails.
            Me.Refresh()
        End Try
    End Sub
    ''' <summary>　選択フォルダー、ショートカット項目変更時処理
    ''' </summary>
    Private Sub lsvSCList_lsvDirList_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lsvSCList.ItemSelectionChanged, lsvDirList.ItemSelectionChanged
        Try
            ''***** コンテキストメニュー使用不可設定処理
            Me.LS_SetEnabledFunctions()
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>　フォルダー元のダブルクリック時処理
    ''' </summary>
    Private Sub lsvDirList_ItemActivate(sender As Object, e As EventArgs) Handles lsvDirList.ItemActivate
        Try
            If Me.IsUserEvent = False Then Exit Sub
            ' Activation with no selection does nothing.
            If Me.lsvDirList.SelectedItems.Count.Equals(0) Then Exit Sub

            ' In a mixed selection, folders win: the first selected folder is looked up by Name in
            ' the whole tree, with all children searched, and FirstOrDefault yields Nothing when
            ' no node matches.
            If Me.SelectedListItems.Any(Function(i) i.UListItemType = FileListType.FOLD) Then
                Me.LS_PreRunWorker_bgwGetInfo_ForList(Me.trvDirTree.Nodes.Find(Me.SelectedListItems.First(Function(jj) jj.UListItemType = FileListType.FOLD).Name, True).OfType(Of UTreeNode)().FirstOrDefault(), True)
            Else
                ' With only files selected, activation opens them through the download worker.
                Me.LS_PreRunWorker_bgwDownload_ForOpen()
            End If

        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>　フォルダー選択行の変更時処理
    ''' </summary>
    Private Sub lsvDirList_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles lsvDirList.PreviewKeyDown
        Try
            ' Only a bare F2 starts renaming, and only when the rename menu item is enabled, so
            ' the key follows the same rules as the menu.
            If e.Modifiers.Equals(Keys.None) AndAlso e.KeyCode.Equals(Keys.F2) Then
                If Me.tmiDLS_EdtDir.Enabled Then
                    Me.lsvDirList.LabelEdit = True
                    Me.lsvDirList.FocusedItem.BeginEdit()
                End If
            End If
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>　ラベル編集終了時処理
    ''' </summary>
    Private Sub lsvDirList_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles lsvDirList.AfterLabelEdit

        ''***** フォルダー名称変更処理
        Try
            ' An unchanged name sends nothing; the Finally block still turns label editing off.
            If Equals(Me.lsvDirList.Items(e.Item).Text, e.Label) Then
                Return
            End If
            ' A cancelled edit gives a Nothing label and an empty edit gives an empty one, and
            ' both are rejected so that the old name remains.
            If String.IsNullOrEmpty(e.Label) Then
                e.CancelEdit = True
            Else
                ' Names longer than 50 characters are refused; for example, a 51-character name
                ' shows the error and keeps the old text.
                If e.Label.Length > 50 Then
                    clsCOMMON.ShowMessageBox(Me, String.Format("{0}文字以内で入力してください。", 50), "エラー", MessageBoxIcon.Error)
                    e.CancelEdit = True
                Else
                    ' The form is locked before the worker starts, and the worker receives the API
                    ' path, the item's Name key and the new label; if starting fails (for example,
                    ' RunWorkerAsync throws when the worker is busy), the Catch unlocks the form
                    ' so that it does not stay locked.
                    Me.LS_LockForm(True)
                    Me.bgwSetInfo.RunWorkerAsync(New String() {"api/file/editfolder.do?", Me.lsvDirList.Items(e.Item).Name, e.Label})
                End If
            End If
        Catch ex As Exception
            ''***** ログファイル書き込み処理
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            Me.LS_LockForm(False)
        Finally
            ''***** ラベル編集機能終了
            Me.lsvDirList.LabelEdit = False
        End Try

    End Sub

#End Region

End Class
End Namespace
