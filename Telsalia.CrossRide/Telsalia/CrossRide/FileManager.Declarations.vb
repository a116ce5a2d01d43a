' Provides the declarations, startup and shared view handling of a file-manager form with a
' directory tree, a shortcut list and a directory list. The three views report focus through three
' activation flags, and setting any one of them to True clears the other two, so at most one view
' counts as active when SetEnabledFunctions recomputes which commands are available. Selection
' changes, focus changes, mode switches and context-menu openings all call SetEnabledFunctions so
' that command states stay current. Sorting of the directory list goes through the
' ListViewItemExComparer set at load, and the column-header arrows are redrawn with Win32 header
' messages. Closing stops the file watcher before the temporary directory is deleted.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Toolkit.Uwp.Notifications
Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
Partial Public Class FileManager
    Inherits Form

#Region "宣言"

    ''' <summary>
    ''' Reads one header item's settings into phdi, with the message sent through SendMessage;
    ''' phdi.mask must be set first to choose which fields are filled.
    ''' </summary>
    Private Function Header_GetItem(hwnd As IntPtr, index As Integer, ByRef phdi As HDITEM) As Boolean
        Return SendMessage(hwnd, &H120B, index, phdi)
    End Function
    ''' <summary>
    ''' Writes the header item's settings back, applying only the fields named in hdi.mask.
    ''' </summary>
    Private Function Header_SetItem(hwnd As IntPtr, index As Integer, hdi As HDITEM) As Boolean
        Return SendMessage(hwnd, &H120C, index, hdi)
    End Function
    ''' <summary>
    ''' LVM_GETHEADER returns the handle of the list view's column-header control, which the two
    ''' helpers above need.
    ''' </summary>
    Private Function ListView_GetHeader(hwnd As IntPtr) As IntPtr
        Return SendMessage(hwnd, LVM_GETHEADER, 0, IntPtr.Zero)
    End Function

    Public Property MainWindow As Main = Nothing
    ''' <summary>
    ''' The manager is created with this form as its owner, together with the form itself.
    ''' </summary>
    Public ReadOnly Property TokenManager As New TokenManager With {.Owner = Me}
    Private WithEvents _FileWatcher As FileSystemWatcher = Nothing
    Protected Property FileWatcher As FileSystemWatcher
        Get
            Return _FileWatcher
        End Get
        Set(value As FileSystemWatcher)
            _FileWatcher = value
        End Set
    End Property
    Protected ReadOnly Property WatchList As New List(Of WatcherListInfo)
    Private _FGDSD_FIL As Integer = 0
    ''' <summary>
    ''' Changing this value calls SwitchFileWatcher(True), so the watcher is switched on again with
    ''' the new setting.
    ''' </summary>
    Public Property FGDSD_FIL As Integer
        Get
            Return _FGDSD_FIL
        End Get
        Set(value As Integer)
            _FGDSD_FIL = value
            SwitchFileWatcher(True)
        End Set
    End Property
    Private _FGUPD_FIL As Integer = 0
    ''' <summary>
    ''' Like FGDSD_FIL, every assignment calls SwitchFileWatcher(True), even when the value has not
    ''' changed.
    ''' </summary>
    Public Property FGUPD_FIL As Integer
        Get
            Return _FGUPD_FIL
        End Get
        Set(value As Integer)
            _FGUPD_FIL = value
            SwitchFileWatcher(True)
        End Set
    End Property
    Private _IsActivatedDirTree As Boolean = False
    ''' <summary>
    ''' Setting True clears the other two activation flags; setting False leaves them alone, so no
    ''' recursion follows because those nested setters receive False.
    ''' </summary>
    Protected Property IsActivatedDirTree As Boolean
        Get
            Return _IsActivatedDirTree
        End Get
        Set(value As Boolean)
            _IsActivatedDirTree = value
            If value Then
                IsActivatedDirList = False
                IsActivatedShortCutList = False
            End If
        End Set
    End Property
    Private _IsActivatedDirList As Boolean = False
    Protected Property IsActivatedDirList As Boolean
        Get
            Return _IsActivatedDirList
        End Get
        Set(value As Boolean)
            _IsActivatedDirList = value
            If value Then
                IsActivatedDirTree = False
                IsActivatedShortCutList = False
            End If
        End Set
    End Property
    Private _IsActivatedShortCutList As Boolean = False
    Protected Property IsActivatedShortCutList As Boolean
        Get
            Return _IsActivatedShortCutList
        End Get
        Set(value As Boolean)
            _IsActivatedShortCutList = value
            If value Then
                IsActivatedDirTree = False
                IsActivatedDirList = False
            End If
        End Set
    End Property
    Private _IsLockable As Boolean = False
    ''' <summary>
    ''' The lock and unlock buttons are always shown or hidden together with this flag.
    ''' </summary>
    Protected Property IsLockable As Boolean
        Get
            Return _IsLockable
        End Get
        Set(value As Boolean)
            _IsLockable = value
            btnLock.Visible = value
            btnUnLock.Visible = value
        End Set
    End Property
    Protected Property IsUserEvent As Boolean = True
    ''' <summary>
    ''' Nothing means writability is unknown; the drag-enter check treats Nothing the same as True.
    ''' </summary>
    Protected Property IsWritable As Boolean? = Nothing
    Protected Property MaxFileSize As Long = 0
    Protected Property ActiveCabinet As TreeNodeEx = Nothing
    Protected Property ActiveIndex As Integer = -1
    Protected Property ActiveDirSIDs As List(Of String) = Nothing
    ''' <summary>
    ''' Returns Nothing when no node is selected; otherwise the selected node is converted to
    ''' TreeNodeEx.
    ''' </summary>
    Protected ReadOnly Property SelectedTreeNode As TreeNodeEx
        Get
            If tvwDirectory.SelectedNode Is Nothing Then
                Return Nothing
            Else
                Return CTypeDynamic(Of TreeNodeEx)(tvwDirectory.SelectedNode)
            End If
        End Get
    End Property
    Protected ReadOnly Property SaveDirs As New Dictionary(Of String, ListViewItemEx)
    Protected Property SavePath As String = String.Empty

    ''' <summary>
    ''' OfType skips any selected item that is not a ListViewItemEx, so the result may hold fewer
    ''' items than SelectedItems.
    ''' </summary>
    Protected ReadOnly Property SelectedListItems As IEnumerable(Of ListViewItemEx)
        Get
            Return lvwDirectory.SelectedItems.OfType(Of ListViewItemEx)()
        End Get
    End Property
    Protected ReadOnly Property FocusedListItem As ListViewItemEx
        Get
            If lvwDirectory.FocusedItem Is Nothing Then
                Return Nothing
            Else
                Return CTypeDynamic(Of ListViewItemEx)(lvwDirectory.FocusedItem)
            End If
        End Get
    End Property
    Protected ReadOnly Property SelectedShortCutItems As IEnumerable(Of ListViewItemEx)
        Get
            Return lvwShortCut.SelectedItems.OfType(Of ListViewItemEx)()
        End Get
    End Property
    Protected ReadOnly Property FocusedShortCutItem As ListViewItemEx
        Get
            If lvwShortCut.FocusedItem Is Nothing Then
                Return Nothing
            Else
                Return CTypeDynamic(Of ListViewItemEx)(lvwShortCut.FocusedItem)
            End If
        End Get
    End Property
#End Region

#Region "デリゲート/イベント"

#End Region

#Region "コンストラクタ"

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        pnlLeftContent.Controls.AddRange({lvwShortCut, tvwDirectory})
        tabLeftContent.Visible = False

        ' Double buffering with user painting reduces flicker while the form repaints.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)

        ' Applies the initial mode from whichever radio button is checked, so the view visibility
        ' and activation flags start consistent.
        CrbMode_CheckedChanged(crb01_DTR, New EventArgs)
    End Sub

    Private Sub FileManager_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The sorter must exist before the column-click handler runs, because that handler
            ' reads it back from ListViewItemSorter.
            lvwDirectory.ListViewItemSorter = New ListViewItemExComparer
            ' A simulated click on column 0 sorts by the first column and draws its header arrow.
            LvwDirectory_ColumnClick(lvwDirectory,
                                     New ColumnClickEventArgs(0))
            lvwShortCut.ListViewItemSorter = New ListViewItemExComparer With {
                .Column = 0,
                .Order = SortOrder.Ascending
                }

            tvwDirectory.Nodes.Clear()
            lvwDirectory.Items.Clear()
            lvwShortCut.Items.Clear()
            flpAddress.Controls.Clear()

            imgDirFile.Images.Clear()
            ' Images are added in the order GetValues returns the enum members, so an image's
            ' index is its member's position; a member with no case here would shift the indices
            ' of all later images.
            For Each item In [Enum].GetValues(GetType(ImageType))
                Select Case CType(item, ImageType)
                    Case ImageType.Cabinet
                        imgDirFile.Images.Add(My.Resources.icon_cabinet)
                    Case ImageType.FolderClose
                        imgDirFile.Images.Add(My.Resources.icon_folder_close)
                    Case ImageType.FolderOpen
                        imgDirFile.Images.Add(My.Resources.icon_folder_open)
                    Case ImageType.FolderList
                        imgDirFile.Images.Add(My.Resources.icon_folder_list)
                    Case ImageType.FileList
                        imgDirFile.Images.Add(My.Resources.icon_file_list)
                    Case ImageType.LockList
                        imgDirFile.Images.Add(My.Resources.icon_lock_list)
                    Case ImageType.ShortcutFolder
                        imgDirFile.Images.Add(My.Resources.icon_folder_shortcut)
                    Case ImageType.ShortcutFile
                        imgDirFile.Images.Add(My.Resources.icon_file_shortcut)
                End Select
            Next

            ' Clears leftover temporary files at startup, and again when the form closes.
            DeleteTempDir()

            txbKeyword.Visible = False
            btnSearch.Visible = False

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        End Try
    End Sub

    Private Sub FileManager_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The watcher is stopped before the temporary directory is removed.
            SwitchFileWatcher(False)
            DeleteTempDir()

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        End Try
    End Sub

    Private Sub CmsXXX_Opening(sender As Object, e As CancelEventArgs) Handles cmsDTR.Opening, cmsSLS.Opening, cmsDLS.Opening
        Dim cms = CTypeDynamic(Of ContextMenuStrip)(sender)
        Try
            SetEnabledFunctions()
            ' Only ToolStripMenuItem entries are checked, so separators are ignored; the menu is
            ' cancelled when none of its items is enabled after SetEnabledFunctions.
            e.Cancel = Not cms.Items.OfType(Of ToolStripMenuItem).Any(Function(i) i.Enabled)

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        End Try
    End Sub

    Private Sub CrbMode_CheckedChanged(sender As Object, e As EventArgs) _
        Handles crb01_DTR.CheckedChanged, crb02_SLS.CheckedChanged
        Try
            ' Layout is suspended while visibility changes; the Finally block resumes it even when
            ' an exception is logged.
            pnlLeftContent.SuspendLayout()

            If crb01_DTR.Checked Then
                tvwDirectory.Visible = True
                lvwShortCut.Visible = False
                ' The hidden shortcut list loses its selection, so its items no longer count
                ' toward enabled commands.
                lvwShortCut.SelectedItems.Clear()
                IsActivatedShortCutList = False
                IsActivatedDirList = False
            Else
                tvwDirectory.Visible = False
                lvwShortCut.Visible = True
                IsActivatedDirTree = False
                IsActivatedDirList = False
            End If
            SetEnabledFunctions()

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        Finally
            pnlLeftContent.ResumeLayout()

        End Try
    End Sub

    Private Sub DataViews_Enter(sender As Object, e As EventArgs) _
        Handles tvwDirectory.Enter, lvwShortCut.Enter, lvwDirectory.Enter
        Try
            ' The view that received focus sets its own flag, and the setter clears the flags of
            ' the other two views.
            If Object.ReferenceEquals(sender, tvwDirectory) Then IsActivatedDirTree = True
            If Object.ReferenceEquals(sender, lvwDirectory) Then IsActivatedDirList = True
            If Object.ReferenceEquals(sender, lvwShortCut) Then IsActivatedShortCutList = True
            SetEnabledFunctions()

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        End Try
    End Sub

    Private Sub TxbKeyword_KeyDown(sender As Object, e As KeyEventArgs) Handles txbKeyword.KeyDown
        Try
            ' Pressing Enter runs the same path as clicking the search button.
            If e.KeyCode.Equals(Keys.Enter) Then
                BtnSearch_Click(btnSearch, New EventArgs)
            End If

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        End Try
    End Sub

    Private Sub LvwDirectory_ColumnClick(sender As Object, e As ColumnClickEventArgs) _
        Handles lvwDirectory.ColumnClick
        Dim hwnd As IntPtr
        Dim hdi As New HDITEM
        Dim lsc As ListViewItemExComparer

        Try
            ' Column indexes below zero leave the sort column unchanged, and the list is still
            ' re-sorted.
            lsc = CTypeDynamic(Of ListViewItemExComparer)(lvwDirectory.ListViewItemSorter)
            If e.Column >= 0 Then lsc.Column = e.Column
            lvwDirectory.Sort()

            hwnd = ListView_GetHeader(lvwDirectory.Handle)
            For Each header As ColumnHeader In lvwDirectory.Columns
                ' The mask is reset before each read so only the format field is fetched and
                ' written back.
                hdi.mask = HDI_FORMAT
                Header_GetItem(hwnd, header.Index, hdi)
                ' Columns other than the sort column, or any column when the order is None, lose
                ' both arrow bits.
                If Not header.Index.Equals(lsc.Column) OrElse lsc.Order.Equals(SortOrder.None) Then
                    hdi.fmt = hdi.fmt And Not HDF_SORTUP And Not HDF_SORTDOWN
                ElseIf lsc.Order.Equals(SortOrder.Ascending) Then
                    ' Not binds tighter than And, and And tighter than Or, so this reads (fmt And
                    ' Not SORTDOWN) Or SORTUP: a header showing a down arrow ends with only the up
                    ' arrow.
                    hdi.fmt = hdi.fmt And Not HDF_SORTDOWN Or HDF_SORTUP
                ElseIf lsc.Order.Equals(SortOrder.Descending) Then
                    hdi.fmt = hdi.fmt And Not HDF_SORTUP Or HDF_SORTDOWN
                End If
                Header_SetItem(hwnd, header.Index, hdi)
            Next

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        Finally
            ' Repaints the form whether or not the header update succeeded.
            Refresh()

        End Try
    End Sub

    Private Sub LvwXXX_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) _
        Handles lvwDirectory.ItemSelectionChanged, lvwShortCut.ItemSelectionChanged
        Try
            SetEnabledFunctions()

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        End Try
    End Sub

    Private Sub LvwDirectory_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) _
        Handles lvwDirectory.PreviewKeyDown
        Try
            ' F2 with no modifier keys starts renaming only when the rename command is enabled;
            ' LabelEdit is switched on just before BeginEdit.
            If e.Modifiers.Equals(Keys.None) AndAlso e.KeyCode.Equals(Keys.F2) Then
                If Not tsmDLS_RenameDir.Enabled Then Exit Sub
                lvwDirectory.LabelEdit = True
                lvwDirectory.FocusedItem.BeginEdit()
            End If

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        End Try
    End Sub

    Private Sub LvwDirectory_DragEnter(sender As Object, e As DragEventArgs) Handles lvwDirectory.DragEnter
        Try
            ' Starts at None so the drop is refused unless every check below passes.
            e.Effect = DragDropEffects.None
            ' Accepts only file-drop data, and only when a tree node is selected, the address bar
            ' holds at least one link, and the target is writable or its writability is unknown.
            If e.Data.GetDataPresent(DataFormats.FileDrop) AndAlso
                Not SelectedTreeNode Is Nothing AndAlso
                Not flpAddress.Controls.OfType(Of LinkLabel).Count.Equals(0) AndAlso
                If(IsWritable, True) Then
                Dim Paths = CTypeDynamic(Of String())(e.Data.GetData(DataFormats.FileDrop, False)).ToList

                ' Any dropped path that is neither an existing file nor an existing directory
                ' rejects the whole drop.
                If Paths.Any(Function(p) (Not My.Computer.FileSystem.FileExists(p) AndAlso
                                          Not My.Computer.FileSystem.DirectoryExists(p))) Then Exit Sub
                ' Each dropped directory's CountDirectoryLv value is added to the selected node's
                ' Level. For example, Level 2 plus a value of 4 gives 6, which a
                ' FILE_ADDDIR_MAXLEVEL of 5 would reject.
                If Paths.Where(Function(p) My.Computer.FileSystem.DirectoryExists(p)) _
                        .Any(Function(p) CountDirectoryLv(p) + SelectedTreeNode.Level > FILE_ADDDIR_MAXLEVEL) Then Exit Sub
                e.Effect = DragDropEffects.Copy
            End If

        Catch ex As Exception
            WriteLog(ex, LogType.Error)

        End Try
    End Sub

#End Region

End Class
End Namespace
