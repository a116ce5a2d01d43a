' Builds the data behind a file-manager form from a web API and prepares selections for download.
' The pre-run methods lock the form, clear the views and set ActiveCabinet, ActiveIndex,
' ActiveDirSIDs and SearchKeyword, then start bgwGetInfo with a combined GetInfoMode flag set.
' LF_GSGetInfo reads those same fields to choose endpoints and returns a DataSet whose table names
' ("Cabinet", "DirTree_{sid}", "DirList_{sid}", "ShortcutList", "SearchList") LS_DisplayInfo and
' LS_DisplayDirTree look up. For downloads, LF_GetSelectedItems resets SaveDirs and
' LF_GetInnerItems fills it while walking folders, and LF_GetPath later reads it to rebuild
' relative paths.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Web
Imports TELSALIA.CrossRide.clsCOMMON

Namespace TELSALIA.CrossRide
Partial Public Class FILF0001
    Inherits System.Windows.Forms.Form

#Region "| ファイル追加 |"
    ''' <summary>
    ''' Builds a local relative path by walking ParentSID links through SaveDirs, putting each
    ''' ancestor's sanitized name in front. For example, a file "a.txt" whose parent "D2" is named
    ''' "sub", and whose grandparent "D1" is named "top" and has a parent not in SaveDirs, gives
    ''' "top\sub\a.txt".
    ''' </summary>
    Private Function LF_GetPath(itm As UListViewItem) As String
        Dim lstItemPath As New List(Of String)
        lstItemPath.Add(LF_ReplaceInvalidObjectName(itm.ElementName))

        Dim itmLoop As UListViewItem = itm
        Try
            ' The walk stops at the first parent SID missing from SaveDirs, so the topmost folder
            ' registered during the walk becomes the root of the path.
            While SaveDirs.ContainsKey(itmLoop.ParentSID)
                itmLoop = SaveDirs(itmLoop.ParentSID)
                lstItemPath.Insert(0, LF_ReplaceInvalidObjectName(itmLoop.ElementName))
            End While

            Return Path.Combine(lstItemPath.ToArray)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "| ファイルダウンロード |"
    ''' <summary>
    ''' Returns the items to download: all folders registered in SaveDirs first, then every file
    ''' found beneath the selection. The selection comes from the tree when it is active and from
    ''' the list otherwise. Files that already exist under pathSave are counted so that the user can
    ''' be asked about overwriting.
    ''' </summary>
    Private Function LF_GetSelectedItems(pathSave As String) As UListViewItem()
        Dim lstSelectedItems As New List(Of UListViewItem)
        Dim lstSelectedItem As New List(Of UListViewItem)
        Dim lstDirectories As New List(Of UListViewItem)
        Dim lstFileNames As New List(Of String)
        Dim lstFiles As New List(Of String)
        Dim isExecAll As Boolean = False

        Try
            If IsActivatedTree Then
                If trvDirTree.SelectedNode IsNot Nothing Then
                    ' A selected tree node is wrapped as a folder item. Its ElementPath ends with
                    ' the separator and it uses image 3, which matches the way LF_GetInnerItems
                    ' builds folder items.
                    lstSelectedItem.Add(New UListViewItem With {
                        .Name = trvDirTree.SelectedNode.Name,
                        .Text = trvDirTree.SelectedNode.Text,
                        .ParentSID = If(trvDirTree.SelectedNode.Parent, New UTreeNode).Name,
                        .ElementName = trvDirTree.SelectedNode.Text,
                        .ElementPath = trvDirTree.SelectedNode.FullPath & trvDirTree.PathSeparator,
                        .ImageIndex = 3,
                        .IsWrite = DirectCast(trvDirTree.SelectedNode, UTreeNode).IsWrite
                    })
                End If
            Else
                lstSelectedItem.AddRange(lsvDirList.SelectedItems.OfType(Of UListViewItem))
            End If
            ' SaveDirs must be fresh because LF_GetInnerItems uses Dictionary.Add. Selecting a
            ' folder together with one of its own subfolders registers the same SID twice, and Add
            ' then throws.
            SaveDirs = New Dictionary(Of String, UListViewItem)
            lstSelectedItem.ForEach(Sub(item) lstDirectories.AddRange(LF_GetInnerItems(item)))
            SaveDirs.Keys.ToList().ForEach(Sub(key) lstSelectedItems.Add(SaveDirs(key)))
            lstDirectories.ForEach(Sub(itm)
                                       lstSelectedItems.Add(itm)
                                       ' Only files are checked here. Folders were already added
                                       ' to the result above and are never tested for existence.
                                       If File.Exists(Path.Combine(pathSave, LF_GetPath(itm))) Then
                                           lstFileNames.Add(itm.ElementName)
                                       End If
                                   End Sub)

            ' With no existing file the result is returned unchanged. With exactly one, the user
            ' is asked whether to overwrite, and answering No empties the result so nothing is
            ' downloaded.
            Select Case lstFileNames.Count
                Case 1
                    If ShowMessageBox(Me, String.Format("{0} は既に存在します。" & Environment.NewLine & "上書きしますか？", lstFileNames.First), "確認", MessageBoxIcon.Question, MessageBoxButtons.YesNo).Equals(DialogResult.No) Then
                        lstSelectedItems.Clear()
                    End If
                Case Is > 1
                    isExecAll = False
                    lstSelectedItems.Clear()
                    lstSelectedItem.ForEach(Sub(itm)
                                                Dim pathFile As String = Path.Combine(pathSave, LF_ReplaceInvalidObjectName(itm.ElementName))

                                            End Sub)
            End Select
            Return lstSelectedItems.ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Depth-first walk of one folder: registers it in SaveDirs, lists it through
    ''' LF_GSGetInfo(DirList) and recurses into subfolders. Only file items are returned; folders
    ''' appear only in SaveDirs.
    ''' </summary>
    Private Function LF_GetInnerItems(itmDir As UListViewItem) As UListViewItem()
        Dim lstInnerFileItem As New List(Of UListViewItem)

        ' The first active SID is saved here because it is overwritten below to aim the DirList
        ' request at itmDir. The Finally block puts it back.
        Dim sidTopDir As String = ActiveDirSIDs.FirstOrDefault()
        Dim fdrLv As String = String.Empty
        Dim tblDirList As DataTable = Nothing

        Try
            SaveDirs.Add(itmDir.Name, itmDir)
            ' LF_GSGetInfo takes its target folder from ActiveDirSIDs(0). When ActiveDirSIDs is
            ' empty, no DirList table comes back, and the method returns an empty array at the
            ' next check.
            If ActiveDirSIDs.Count > 0 Then
                ActiveDirSIDs(0) = itmDir.Name
            End If

            Using dsInfo As DataSet = LF_GSGetInfo(GetInfoMode.DirList)
                tblDirList = dsInfo.Tables.OfType(Of DataTable)().FirstOrDefault(Function(dt) dt.TableName.StartsWith(GetInfoMode.DirList.ToString()))
                If tblDirList Is Nothing Then Return lstInnerFileItem.ToArray()
                ' Takes the digits right after "DirList_" in the table name. For example,
                ' "DirList_123" gives "123". That value is used as ParentSID, which lets
                ' LF_GetPath link each child to the folder registered in SaveDirs, and it also
                ' locates the tree node that gives the display path.
                fdrLv = Regex.Match(tblDirList.TableName, $"(?<=^{GetInfoMode.DirList}_)\d*").Value
                For Each drDirList As DataRow In tblDirList.Rows
                    Dim item As New UListViewItem With {
                        .Name = drDirList.Field(Of String)("FdrSid"),
                        .Text = drDirList.Field(Of String)("FdrName"),
                        .ParentSID = fdrLv,
                        .BinarySID = drDirList.Field(Of String)("BinSid"),
                        .ElementName = drDirList.Field(Of String)("FdrName"),
                        .ElementPath = LF_GetDirNode(fdrLv).FullPath & trvDirTree.PathSeparator & drDirList.Field(Of String)("FdrName"),
                        .IsWrite = CInt(drDirList.Field(Of String)("WriteKbn")).Equals(0)
                    }
                    With item
                        ' FdrKbn "0" marks a folder: image 3, a trailing separator on ElementPath
                        ' and an empty size column. Any other value is a file. A file shows red
                        ' with image 5 only when the lock feature is on and LockKbn is "1".
                        If CInt(drDirList.Field(Of String)("FdrKbn")).Equals(0) Then
                            .ImageIndex = 3
                            .ForeColor = Color.Black
                            .ElementPath &= trvDirTree.PathSeparator
                            .SubItems.Add(String.Empty)
                        Else
                            If IsLockFunc AndAlso CInt(drDirList.Field(Of String)("LockKbn")).Equals(1) Then
                                .ImageIndex = 5
                                .ForeColor = Color.Red
                                .SubItems.Add(clsCOMMON.GetDisplayFileSize(CLng(drDirList.Field(Of String)("FileSize"))))
                            Else
                                .ImageIndex = 4
                                .ForeColor = Color.Black
                                .SubItems.Add(clsCOMMON.GetDisplayFileSize(CLng(drDirList.Field(Of String)("FileSize"))))
                            End If
                        End If

                        ' Sub-items are added in a fixed order after the name: size, edit date,
                        ' then the LockUsrName column that LS_SetLockUserName added.
                        .SubItems.Add(drDirList.Field(Of String)("FdrEdate"))
                        .SubItems.Add(drDirList.Field(Of String)("LockUsrName"))

                        If .IsDirectory Then
                            lstInnerFileItem.AddRange(LF_GetInnerItems(item))
                        Else
                            lstInnerFileItem.Add(item)
                        End If
                    End With
                Next
            End Using

            Return lstInnerFileItem.ToArray
        Catch ex As Exception
            Throw
        Finally
            ' Restoring in Finally keeps the caller's current folder intact even when a nested
            ' request throws midway through the recursion.
            If ActiveDirSIDs.Count > 0 Then
                ActiveDirSIDs(0) = sidTopDir
            End If
        End Try
    End Function

    ''' <summary>
    ''' The same string is matched as an ElementPath prefix in lstFil and as a key prefix in
    ''' SaveDirs. The list match requires the separator after it, while the key match is a plain
    ''' StartsWith, so a key "X2" also matches "X".
    ''' </summary>
    Private Sub LS_RemoveDirItems(sidDir As String, lstFil As List(Of UListViewItem))
        Dim lstDirs As New List(Of UListViewItem)
        Try
            lstFil.RemoveAll(Function(fil) fil.ElementPath.Equals(sidDir) OrElse fil.ElementPath.StartsWith(sidDir & trvDirTree.PathSeparator))
            SaveDirs.Where(Function(keyPath) keyPath.Key.StartsWith(sidDir)).
                Select(Function(keyPath) keyPath.Key).ToList().ForEach(Sub(key) SaveDirs.Remove(key))
            SaveDirs.Remove(sidDir)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "| ディレクトリのレベル |"
    ''' <summary>
    ''' Counts folder depth by following only the first subdirectory at each level, counting pathDir
    ''' itself as 1. Example: for C:\a with subfolders b and c, where b contains d, it descends
    ''' through b to d and returns 3. When it meets c, the parent path already equals pathParent, so
    ''' c is skipped.
    ''' </summary>
    Private Function LF_GetDirLv(pathDir As String, ByRef pathParent As String) As Integer
        Dim dirLv As Integer = 1

        Try
            For Each dir As String In Directory.GetDirectories(pathDir)
                If Not Directory.GetParent(dir).FullName.Equals(pathParent) Then
                    dirLv += LF_GetDirLv(dir, Directory.GetParent(dir).FullName)
                    ' After the first subdirectory, pathParent equals pathDir, so later siblings
                    ' fail the test and are not counted. The caller's variable is also left set to
                    ' pathDir.
                    pathParent = Directory.GetParent(dir).FullName
                End If
            Next
            Return dirLv
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "| 情報取得 |"
    Private Sub LS_PreRunWorker_bgwGetInfo_ForTree(nodCab As UTreeNode)
        LS_PreRunWorker_bgwGetInfo_ForTree(nodCab, False)
    End Sub
    ''' <summary>
    ''' Refreshes the tree for one cabinet, or for all cabinets when nodCab is Nothing. The selected
    ''' node's SID chain is kept so that the same folder can be listed again. isForced ignores the
    ''' search box and clears it.
    ''' </summary>
    Private Sub LS_PreRunWorker_bgwGetInfo_ForTree(nodCab As UTreeNode, isForced As Boolean)
        Dim prevDirSIDs As String() = {}
        Dim infoMode As GetInfoMode = GetInfoMode.None
        Dim nodClone As UTreeNode = Nothing
        Dim dirIndex As Integer = -1

        Try
            LS_LockForm(True)
            If trvDirTree.SelectedNode IsNot Nothing Then
                prevDirSIDs = DirectCast(trvDirTree.SelectedNode, UTreeNode).GetPrevSIDs()
            End If

            ' Example: with nodCab Nothing, an empty search box and a selected node, the mode is
            ' Cabinet|DirTree|DirList|ShortcutList. Text in the search box replaces DirList with
            ' SearchList unless isForced is set.
            infoMode = (If(nodCab Is Nothing, GetInfoMode.Cabinet, GetInfoMode.None) Or
                        GetInfoMode.DirTree Or
                        If(Not isForced AndAlso Not String.IsNullOrWhiteSpace(wtbSearchWord.Text), GetInfoMode.SearchList, If(prevDirSIDs.Length > 0, GetInfoMode.DirList, GetInfoMode.None)) Or
                        GetInfoMode.ShortcutList
                       )

            If nodCab Is Nothing Then
                trvDirTree.Nodes.Clear()
            Else
                ' The cabinet node is taken out here, and its clone and position are stored so
                ' that LS_DisplayInfo can rebuild the cabinet at the same index.
                nodClone = nodCab.Clone()
                dirIndex = trvDirTree.Nodes.IndexOf(nodCab)
                trvDirTree.Nodes.Remove(nodCab)
            End If

            lsvDirList.Items.Clear()
            flpAddress.Controls.Clear()
            lsvSCList.Items.Clear()

            If isForced OrElse String.IsNullOrWhiteSpace(wtbSearchWord.Text) Then
                wtbSearchWord.WatermarkText = String.Empty
                SearchKeyword = String.Empty
                wtbSearchWord.Clear()
            Else
                SearchKeyword = wtbSearchWord.Text
            End If

            ' These fields must be set before the worker starts, because LF_GSGetInfo and
            ' LS_DisplayInfo read them rather than taking parameters.
            ActiveCabinet = nodClone
            ActiveIndex = dirIndex
            ActiveDirSIDs = prevDirSIDs

            ' RunWorkerAsync throws if the worker is still busy. The Catch then logs the error and
            ' unlocks the form, since no completion will follow.
            bgwGetInfo.RunWorkerAsync(infoMode)
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
            LS_LockForm(False)
        End Try
    End Sub

    Private Sub LS_PreRunWorker_bgwGetInfo_ForList(nodDir As UTreeNode)
        LS_PreRunWorker_bgwGetInfo_ForList(nodDir, False)
    End Sub
    ''' <summary>
    ''' Refreshes only the list. Without the Cabinet or DirTree flags, LF_GSGetInfo falls back to
    ''' ActiveCabinet and ActiveDirSIDs(0). When nodDir is Nothing, ActiveDirSIDs stays empty, so no
    ''' folder listing is requested and ActiveCabinet keeps its earlier value.
    ''' </summary>
    Private Sub LS_PreRunWorker_bgwGetInfo_ForList(nodDir As UTreeNode, isForced As Boolean)
        Dim infoMode As GetInfoMode = GetInfoMode.None
        Try
            LS_LockForm(True)
            infoMode = (If(Not isForced AndAlso Not String.IsNullOrWhiteSpace(wtbSearchWord.Text), GetInfoMode.SearchList, GetInfoMode.DirList) Or
                        GetInfoMode.ShortcutList
                       )
            ActiveDirSIDs = {}

            lsvDirList.Items.Clear()
            flpAddress.Controls.Clear()
            lsvSCList.Items.Clear()

            If isForced OrElse String.IsNullOrWhiteSpace(wtbSearchWord.Text) Then
                wtbSearchWord.WatermarkText = String.Empty
                SearchKeyword = String.Empty
                wtbSearchWord.Clear()
            Else
                SearchKeyword = wtbSearchWord.Text
            End If

            If nodDir IsNot Nothing Then
                ActiveDirSIDs = nodDir.GetPrevSIDs()
                ' The last SID in the chain is looked up among the root nodes only
                ' (searchAllChildren is False) to find the owning cabinet node. The first SID is
                ' the folder that gets listed.
                ActiveCabinet = trvDirTree.Nodes.Find(ActiveDirSIDs.LastOrDefault(), False).OfType(Of UTreeNode).FirstOrDefault()
                ActiveIndex = trvDirTree.Nodes.IndexOf(ActiveCabinet)
            End If

            bgwGetInfo.RunWorkerAsync(infoMode)
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
            LS_LockForm(False)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes only the shortcut list and the address bar. The folder list is left as it is.
    ''' </summary>
    Private Sub LS_PreRunWorker_bgwGetInfo_ForShortCut()
        Try
            LS_LockForm(True)

            flpAddress.Controls.Clear()
            lsvSCList.Items.Clear()

            bgwGetInfo.RunWorkerAsync(GetInfoMode.ShortcutList)
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
            LS_LockForm(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one DataSet from several endpoints chosen by mode flags. Each table is renamed so
    ''' that the display code can find it. Tables that are disposed by Using are copied first; the
    ''' DirTree tables are added as they are.
    ''' </summary>
    Private Function LF_GSGetInfo(mode As GetInfoMode) As DataSet
        Dim dstInfo As New DataSet
        Dim lstCabinet As New List(Of String)
        Dim sidTargetDir As String = String.Empty

        Try
            If mode.HasFlag(GetInfoMode.Cabinet) Then
                Using tblKihonjoho As DataTable = LF_GSGetInfo("api/file/kihoninf.do?", "Kihon", 0, String.Empty)
                    If tblKihonjoho IsNot Nothing Then
                        ' Row 0 of the basic-info table sets the upload limit, which is the
                        ' FileSize value multiplied by GetUnit(FileSizeUnit.MB), and whether the
                        ' lock feature is on ("1").
                        MaxFileSizeByte = CLng(tblKihonjoho.Rows(0)("FileSize")) * GetUnit(FileSizeUnit.MB)
                        IsLockFunc = Equals(tblKihonjoho.Rows(0)("LockKbn"), "1")
                    End If
                End Using

                Using tblCabinetList As DataTable = LF_GSGetInfo("api/file/cabinetl.do", GetInfoMode.Cabinet.ToString(), 1, String.Empty)
                    If tblCabinetList IsNot Nothing Then
                        dstInfo.Tables.Add(tblCabinetList.Copy())
                        For Each drCabinet As DataRow In tblCabinetList.Rows
                            lstCabinet.Add(drCabinet.Field(Of String)("FcbSid"))
                        Next
                    End If
                End Using
            Else
                If ActiveCabinet IsNot Nothing Then
                    lstCabinet.Add(ActiveCabinet.CabSID)
                End If
            End If

            ' When the DirTree tables are fetched for at least one cabinet, sidTargetDir stays
            ' empty. As a result, the DirList block below is skipped and the search is sent
            ' without fdrSid in that call.
            If mode.HasFlag(GetInfoMode.DirTree) AndAlso lstCabinet.Count > 0 Then
                lstCabinet.ForEach(Sub(sidCab)
                                       Dim tblDirTree As DataTable = LF_GSGetInfo("api/file/dirtreel.do?", $"{GetInfoMode.DirTree}_{sidCab}", 1, $"fcbSid={sidCab}")
                                       If tblDirTree IsNot Nothing Then
                                           dstInfo.Tables.Add(tblDirTree)
                                       End If
                                   End Sub)
            Else
                If ActiveDirSIDs.Count > 0 Then
                    sidTargetDir = ActiveDirSIDs.FirstOrDefault()
                End If
            End If

            If mode.HasFlag(GetInfoMode.DirList) AndAlso Not String.IsNullOrWhiteSpace(sidTargetDir) Then
                Using tblDirList As DataTable = LF_GSGetInfo("api/file/dirlist.do?", $"{GetInfoMode.DirList}_{sidTargetDir}", 1, $"fdrSid={sidTargetDir}")
                    If tblDirList IsNot Nothing Then
                        LS_SetLockUserName(tblDirList)
                        dstInfo.Tables.Add(tblDirList)
                    End If
                End Using
            End If

            If mode.HasFlag(GetInfoMode.ShortcutList) Then
                Using tblShortcutList As DataTable = LF_GSGetInfo("api/file/shortcutlist.do?", GetInfoMode.ShortcutList.ToString(), 1, String.Empty)
                    If tblShortcutList IsNot Nothing Then
                        dstInfo.Tables.Add(tblShortcutList.Copy())
                    End If
                End Using
            End If

            If mode.HasFlag(GetInfoMode.SearchList) Then
                Using tblSearchList As DataTable = LF_GSGetInfo("api/file/searchlist.do?",
                                                                GetInfoMode.SearchList.ToString(),
                                                                1,
                                                                $"keyword={HttpUtility.UrlEncode(SearchKeyword, Encoding.UTF8)}{If(ActiveCabinet Is Nothing, String.Empty, $"&fcbSid={ActiveCabinet.CabSID}")}{If(String.IsNullOrEmpty(sidTargetDir), String.Empty, $"&fdrSid={sidTargetDir}")}")
                    If tblSearchList IsNot Nothing Then
                        LS_SetLockUserName(tblSearchList)
                        dstInfo.Tables.Add(tblSearchList.Copy())
                    End If
                End Using
            End If
            Return dstInfo
        Catch ex As Exception
            ' The error is logged here and still rethrown, so the caller on the worker must handle
            ' it.
            WriteLog(ex, Log_Type.Output_EXCEPTION)
            Throw
        End Try
    End Function


    ''' <summary>
    ''' POSTs postData as ASCII bytes, or an empty body when it is blank, then parses the XML reply
    ''' with an inferred schema. It returns a copy of the table at retIndex under tableName, or
    ''' Nothing when the reply has too few tables. For example, retIndex 1 needs at least two
    ''' tables.
    ''' </summary>
    Private Function LF_GSGetInfo(apiUrl As String, tableName As String, retIndex As Integer, postData As String) As DataTable
        Dim tblInfo As DataTable = Nothing
        Dim dataPost As Byte() = {}
        Dim xmlResponse As String = String.Empty

        Try
            If Not String.IsNullOrWhiteSpace(postData) Then
                dataPost = Encoding.ASCII.GetBytes(postData)
            End If

            xmlResponse = TokenManager.GetHttpWebResponse(String.Format("{0}" & Environment.NewLine & "URL:{1}" & Environment.NewLine & "POS:{2}" & Environment.NewLine, _
                                                                        "ファイル管理（情報取得）",
                                                                        GS_WEB.GetUrl(apiUrl),
                                                                        postData),
                                                          GS_WEB.GetUrl(apiUrl),
                                                          "Getfile",
                                                          dataPost)

            Using dstInfo As New DataSet
                Using srInfo As New StringReader(xmlResponse)
                    dstInfo.ReadXml(srInfo, XmlReadMode.InferSchema)
                    ' Only the dirlist endpoint updates IsWritable, from the ResultSet's
                    ' parentWriteKbn. Other calls leave IsWritable unchanged.
                    If dstInfo.Tables.Contains("ResultSet") AndAlso apiUrl.Equals("api/file/dirlist.do?") Then
                        IsWritable = Equals(dstInfo.Tables("ResultSet").Rows(0).Field(Of String)("parentWriteKbn"), "0")
                    End If
                    If dstInfo.Tables.Count > retIndex Then
                        ' Copied because the parsed DataSet is disposed when the Using block ends.
                        tblInfo = dstInfo.Tables(retIndex).Copy()
                        tblInfo.TableName = tableName
                    End If
                End Using
            End Using

            Return tblInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds and fills the LockUsrName column. Rows locked by the current user get UserNM without a
    ''' request. Each other non-empty LockUsrSid is resolved through the user API, and the surname
    ''' and given name are joined with no separator. Calling this twice on the same table throws,
    ''' because the column already exists.
    ''' </summary>
    Private Sub LS_SetLockUserName(ByRef tblList As DataTable)
        Try
            tblList.Columns.Add("LockUsrName", GetType(String))

            For Each drLock As DataRow In tblList.Select($"{"LockUsrSid"}='{UserID}'")
                drLock.SetField("LockUsrName", UserNM)
            Next

            For Each sidLock As String In tblList.OfType(Of DataRow)().Where(
                                                Function(dr) dr.Field(Of String)("LockUsrSid").Length > 0 AndAlso
                                                             Not dr.Field(Of String)("LockUsrSid").Equals(UserID.ToString())).
                                                     Select(Function(dr) dr.Field(Of String)("LockUsrSid")).
                                                     OrderBy(Function(sid) sid)

                Using tblUser As DataTable = LF_GSGetInfo("api/user/inf.do?", "User", 1, $"usrSid={sidLock}")
                    ' If a user lookup fails or returns no rows, that SID's rows keep an empty
                    ' LockUsrName.
                    If tblUser Is Nothing OrElse tblUser.Rows.Count.Equals(0) Then
                        Continue For
                    End If
                    For Each drLock As DataRow In tblList.Select($"{"LockUsrSid"}='{sidLock}'")
                        drLock.SetField("LockUsrName", tblUser.Rows(0).Field(Of String)("Usisei") & tblUser.Rows(0).Field(Of String)("Usimei"))
                    Next
                End Using
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies a fetched DataSet to every view while redraw is suspended. Each part is skipped when
    ''' its table is missing, so a list-only refresh leaves the tree untouched. Errors are logged
    ''' and not rethrown, and EndUpdate always runs.
    ''' </summary>
    Private Sub LS_DisplayInfo(dstInfo As DataSet)
        Dim tblCabinetList As DataTable = Nothing

        Try
            trvDirTree.BeginUpdate()
            lsvDirList.BeginUpdate()

            If dstInfo IsNot Nothing Then
                tblCabinetList = dstInfo.Tables.OfType(Of DataTable).FirstOrDefault(Function(tbl) tbl.TableName.Equals(GetInfoMode.Cabinet.ToString()))
            End If

            If tblCabinetList IsNot Nothing Then
                For Each drCab As DataRow In tblCabinetList.Rows
                    Dim nodCab As UTreeNode = New UTreeNode With {
                        .CabSID = drCab.Field(Of String)("FcbSid"),
                        .IsWrite = drCab.Field(Of String)("WriteKbn").Equals("0")
                    }
                    ' Cabinets are appended in table order at the current end of the tree. Only
                    ' the cabinet whose CabSID matches ActiveCabinet is expanded.
                    LS_DisplayDirTree(dstInfo, nodCab, trvDirTree.Nodes.Count, nodCab.CabSID.Equals(If(ActiveCabinet, New UTreeNode).CabSID))
                Next
                LS_SwitchLockFunc()
            End If

            If ActiveCabinet IsNot Nothing Then
                ' This branch is reached after a single-cabinet refresh, when ActiveCabinet holds
                ' the removed node's clone. It reinserts the rebuilt cabinet at its former index.
                LS_DisplayDirTree(dstInfo, ActiveCabinet, ActiveIndex, True)
            End If

            If ActiveDirSIDs.Count > 0 Then
                LS_DisplayDirList(dstInfo, ActiveDirSIDs)
                lsvDirList_ColumnClick(lsvDirList, New ColumnClickEventArgs(-1))
            End If
            LS_DisplayShortCutList(dstInfo)
            LS_DisplaySearchList(dstInfo)
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        Finally
            trvDirTree.EndUpdate()
            lsvDirList.EndUpdate()
        End Try
    End Sub

#End Region

#Region "| ディレクトリツリー表示 |"
    ''' <summary>
    ''' Rebuilds one cabinet's folder tree from its "DirTree_{CabSID}" table. The level-0 row
    ''' becomes a root node inserted at index, and every other row is attached under the node found
    ''' for FdrParentSid. Rows whose parent cannot be found are dropped without error.
    ''' </summary>
    Private Sub LS_DisplayDirTree(dstInfo As DataSet, nodCab As UTreeNode, index As Integer, isExpanded As Boolean)
        Dim tblFileList As DataTable = Nothing
        Dim nodRoot As UTreeNode = Nothing
        Dim nodNew As UTreeNode = Nothing
        Dim nodParent As UTreeNode = Nothing

        Try
            If nodCab Is Nothing Then Exit Sub
            tblFileList = dstInfo.Tables.OfType(Of DataTable).FirstOrDefault(Function(tbl) tbl.TableName.Equals($"{GetInfoMode.DirTree}_{nodCab.CabSID}"))
            If tblFileList Is Nothing Then Exit Sub

            tblFileList.Columns.Add("FdrLevel_i", GetType(Integer))
            ' The level arrives as text, so a computed integer column is added to sort by number.
            ' For example, level "10" then sorts after level "2" instead of before it.
            tblFileList.Columns("FdrLevel_i").Expression = $"Convert({"FdrLevel"}, 'System.Int32')"

            ' Sorting by level and then by name creates each parent before its children, which the
            ' parent lookup below depends on. Siblings end up in name order.
            For Each drFil As DataRow In tblFileList.Select(String.Empty, $"FdrLevel_i, {"FdrName"}")
                Select Case CInt(drFil.Field(Of String)("FdrLevel"))
                    Case 0
                        nodRoot = New UTreeNode With {
                            .CabSID = nodCab.CabSID,
                            .Name = drFil.Field(Of String)("FdrSid"),
                            .Text = drFil.Field(Of String)("FdrName"),
                            .ImageIndex = 0,
                            .SelectedImageIndex = 0,
                            .IsWrite = nodCab.IsWrite
                        }
                        If isExpanded Then
                            nodRoot.Expand()
                        End If
                        trvDirTree.Nodes.Insert(index, nodRoot)
                    Case Else
                        ' Every non-root folder inherits IsWrite from the cabinet. Its own
                        ' WriteKbn is not consulted.
                        nodNew = New UTreeNode With {
                            .CabSID = nodCab.CabSID,
                            .Name = drFil.Field(Of String)("FdrSid"),
                            .Text = drFil.Field(Of String)("FdrName"),
                            .ImageIndex = 1,
                            .SelectedImageIndex = 2,
                            .IsWrite = nodCab.IsWrite
                        }
                        nodParent = LF_GetDirNode(drFil.Field(Of String)("FdrParentSid"))
                        If nodParent IsNot Nothing Then
                            nodParent.Nodes.Add(nodNew)
                        End If
                End Select
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
End Namespace
