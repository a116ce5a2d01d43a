' Builds the list of remote files to download for the current selection, which is either the
' directory tree node or the selected list items, and asks the user how to handle local name
' clashes. CreateSelectedItemList expands each selected directory through GetInnerItems.
' GetInnerItems queries the server directory listing, recurses into subdirectories, returns only
' files and records each visited directory in the shared SaveDirs dictionary.
' CreateSelectedItemList then uses SaveDirs to ask about local folders that already exist, and
' checks each file's local target to ask about overwrites.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Web
Imports System.Web.UI.WebControls.WebControl
Imports System.Windows.Forms
Imports System.Windows.Forms.ListView
Imports System.Xml.XPath
Imports Telsalia.LibraryCR
Namespace Telsalia.CrossRide
Partial Public Class FileManager
    Inherits System.Windows.Forms.Form

    '***********************************************************************
    '
    '   List Views
    '
    '***********************************************************************
    ''' <summary>
    ''' 指定パスの子ディレクトリ、ファイル一覧を選択中リストビューアイテムから作成する
    ''' </summary>
    Private Async Function CreateSelectedItemList(path As String) As Task(Of IEnumerable(Of ListViewItemEx))
        ' This list collects the items to be downloaded and is the result.
        Dim downloadItems As List(Of ListViewItemEx) = New List(Of ListViewItemEx)()
        Dim files As New List(Of ListViewItemEx)
        Dim existItems As New Dictionary(Of ListViewItemEx, String)
        Dim applyToAll As Boolean = False
        Try
            ' GetInnerItems adds every visited directory to SaveDirs with Dictionary.Add, so
            ' entries from an earlier run must be removed first or they would make Add throw on a
            ' repeated sid.
            SaveDirs.Clear()

            If IsActivatedDirTree Then
                'ディレクトリツリーによる操作
                If SelectedTreeNode Is Nothing Then
                    Return downloadItems.AsEnumerable
                End If
                ' The tree node is wrapped in a list item so GetInnerItems can use its Name as the
                ' folder sid, exactly as for a directory picked in the list view.
                Dim itm As New ListViewItemEx With
                        {.Name = SelectedTreeNode.Name, .Text = SelectedTreeNode.Text,
                         .ParentSID = If(SelectedTreeNode.Parent?.Name, String.Empty),
                         .ElementPath = $"{SelectedTreeNode.FullPath}{tvwDirectory.PathSeparator}",
                         .ImageIndex = ImageType.FolderList, .IsWritable = SelectedTreeNode.IsWritable}
                files.AddRange(Await GetInnerItems(itm))
            Else
                'リストビューによる操作
                If SelectedListItems.Count.Equals(0) Then
                    Return downloadItems.AsEnumerable
                End If
                For Each item In SelectedListItems
                    If item.IsDirectory Then
                        files.AddRange(Await GetInnerItems(item))
                    Else
                        files.Add(item)
                    End If
                Next
            End If
            ' The loop runs over a snapshot of the keys so SaveDirs may change inside it. An empty
            ' path skips all folder checks, and the loop stops asking once applyToAll is true
            ' after a dialog call.
            For Each sid As String In SaveDirs.Keys.ToList
                If applyToAll OrElse String.IsNullOrWhiteSpace(path) Then
                    Exit For
                End If
                ' A sid taken from the snapshot may have left SaveDirs during an earlier pass of
                ' this loop; it is skipped.
                If Not SaveDirs.ContainsKey(sid) Then
                    Continue For
                End If
                Dim dirPath As String = CreatePath(SaveDirs(sid))
                If My.Computer.FileSystem.DirectoryExists(IO.Path.Combine(path, dirPath)) Then
                    Dim result As DialogResult = ShowMessageBoxEx(Me,
                                        String.Format(FMT_CONFIRM_OVERWRITE_DIR, dirPath),
                                        "確認", MessageBoxIcon.Question, MessageBoxButtons.YesNoCancel,
                                        "すべて統合する", applyToAll)
                    Select Case result
                        Case Windows.Forms.DialogResult.No
                            ' No keeps the existing local folder out of the download by dropping
                            ' the items that belong to this sid from files.
                            RemoveInnerItems(sid, files)
                        Case Windows.Forms.DialogResult.Cancel
                            ' Cancel empties both collections, so no file clash is checked and the
                            ' method returns an empty result.
                            SaveDirs.Clear()
                            files.Clear()
                            Exit For
                    End Select
                End If
            Next
            If Not String.IsNullOrWhiteSpace(path) Then
                ' The local path is the one Download writes: path + CreatePath(item).
                files.ToDictionary(
                        Function(i) i, Function(i) IO.Path.Combine(path, CreatePath(i))).
                        Where(Function(kvp) My.Computer.FileSystem.FileExists(kvp.Value)).ToList.
                        ForEach(Sub(kvp) existItems.Add(kvp.Key, kvp.Value))
            End If
            ' Zero clashes take every file. One clash gets a single Yes/No dialog. More clashes
            ' get one Yes/No/Cancel dialog per clashing file, in the order of files.
            Select Case existItems.Count
                Case 0
                    downloadItems.AddRange(files)
                Case 1
                    If ShowMessageBoxEx(Me, String.Format(FMT_CONFIRM_OVERWRITE_FIL, existItems.First.Value), "確認", MessageBoxIcon.Question, MessageBoxButtons.YesNo) _
                            .Equals(DialogResult.Yes) Then
                        downloadItems.AddRange(files)
                    Else
                        ' Answering No keeps all files except the single one that already exists
                        ' locally.
                        downloadItems.AddRange(files.Except(existItems.Select(Function(kvp) kvp.Key)))
                    End If
                Case Is > 1
                    ' This reset stops a "merge all" choice made in the folder loop from also
                    ' overwriting every clashing file. For example, with files A, B and C where A
                    ' and C exist locally, A is asked about, B is added, and C is asked about
                    ' unless A's dialog set applyToAll.
                    applyToAll = False
                    For Each itm In files
                        ' Once applyToAll is true, the remaining clashing files are added without
                        ' asking.
                        If applyToAll OrElse Not existItems.ContainsKey(itm) Then
                            downloadItems.Add(itm)
                        Else
                            Dim result As DialogResult = ShowMessageBoxEx(Me,
                                            String.Format(FMT_CONFIRM_OVERWRITE_FIL, existItems(itm)),
                                            "確認", MessageBoxIcon.Question, MessageBoxButtons.YesNoCancel, "全て上書きする", applyToAll)
                            Select Case result
                                Case Windows.Forms.DialogResult.Yes
                                    downloadItems.Add(itm)
                                Case Windows.Forms.DialogResult.Cancel
                                    ' Cancel discards files already accepted in this loop, so the
                                    ' method returns an empty list.
                                    downloadItems.Clear()
                                    Exit For
                            End Select
                        End If
                    Next
            End Select
            Return downloadItems.AsEnumerable
        Catch ex As Exception
            ' Exceptions, including failures of the server requests in GetInnerItems, reach the
            ' caller unchanged, and SaveDirs keeps the directories recorded up to that point.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 指定ディレクトリ以下の子ファイル一覧を作成する
    ''' </summary>
    Private Async Function GetInnerItems(dir As ListViewItemEx) As Task(Of IEnumerable(Of ListViewItemEx))
        Dim items As New List(Of ListViewItemEx)
        Dim sbSend As New StringBuilder
        Try
            ' The directory is recorded before its listing is requested. A sid met twice in one
            ' run makes Add throw.
            SaveDirs.Add(dir.Name, dir)
            sbSend.Clear()
            ' The folder is identified to the server only by its sid, the item's Name.
            sbSend.AppendFormat("fdrSid={0}", dir.Name)
            Dim webArgs As WebRequestArgument = TokenManager.CreateDefaultArgument("api/file/dirlist.do?",
                                                                         "Getfile", sbSend.ToString, False)
            Dim logText As String = TokenManager.ToLogStringWithPOS("ファイル管理(ディレクトリリスト取得)",
                                        "api/file/dirlist.do?", sbSend.ToString, False)
            Dim response As String = Await TokenManager.GetResponseAsync(webArgs, logText, False, True, False)
            Using dataTable As DataTable = ConvertToDataTable(response, "Result", $"{InfoMode.DirList}_{dir.Name}")
                ' A listing that yields no table adds nothing, so the directory contributes no
                ' files.
                If dataTable IsNot Nothing Then
                    Await AddLockUserNameColumn(dataTable)
                    For Each [dep] As DataRow In dataTable.Rows
                        Dim item As ListViewItemEx = CreateListViewItem(dir.Name, [dep])
                        ' Subdirectories are expanded depth first and are not returned themselves;
                        ' only their files are added to the result.
                        If item.IsDirectory Then
                            items.AddRange(Await GetInnerItems(item))
                        Else
                            items.Add(item)
                        End If
                    Next
                End If
            End Using
            Return items
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
