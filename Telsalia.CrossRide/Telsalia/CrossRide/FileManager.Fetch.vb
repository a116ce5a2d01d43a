' Loads file-management data from the web API and feeds it to the form's cabinet tree, directory
' list and shortcut list. RefreshData works out which InfoMode flags to request from the area and
' the target node. It also updates the active cabinet, its tree index and the active directory SID
' path, and clears the affected controls. It then awaits GetFileManageData and passes the
' resulting DataSet to DisplayInfo. GetFileManageData makes its requests in a fixed order (basic
' info and cabinets, directory trees, directory list, shortcuts, search), so a directory SID found
' in the trees can drive the list or search call.
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports Telsalia.LibraryCR.GsApiConst
Imports Telsalia.LibraryCR
Imports System.Runtime.InteropServices
Imports System.Web

Namespace Telsalia.CrossRide

    ''' <summary>
    ''' フォルダー情報
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class FileManager
        Inherits System.Windows.Forms.Form

#Region "フォルダー情報取得"

        ''' <summary>
        ''' フォルダー情報を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Async Function RefreshData(target As TreeNodeEx, area As InfoMode, Optional resetSearch As Boolean = False) As Task(Of Boolean)
            ' The shortcut list is requested on every refresh; the other flags are OR-ed in below.
            Dim mode As InfoMode = InfoMode.ShortcutList
            ' Only an area equal to exactly one of these three values is handled; any other value,
            ' including a combination of flags, returns False without locking the form.
            If {InfoMode.DirTree, InfoMode.DirList, InfoMode.ShortcutList}.Contains(area) Then
                Try

                    LockForm()
                    ' Tree and list state are recalculated only when the area lacks the
                    ' ShortcutList flag; otherwise only the shortcuts are cleared and reloaded.
                    If Not area.HasFlag(InfoMode.ShortcutList) Then
                        If area.HasFlag(InfoMode.DirTree) Then
                            ' With no target every cabinet is reloaded: the active cabinet is
                            ' forgotten, the index is set to -1 and the tree is emptied, while the
                            ' selected node's SID path is kept so the same directory can be
                            ' reopened.
                            If target Is Nothing Then
                                Me.ActiveCabinet = Nothing
                                Me.ActiveIndex = -1
                                Me.ActiveDirSIDs = Me.SelectedTreeNode?.GetPrevSIDs()
                                tvwDirectory.Nodes.Clear()
                            Else
                                ' A clone is kept because the target node itself is removed from
                                ' the tree next; ActiveIndex records the position it held.
                                Me.ActiveCabinet = CTypeDynamic(Of TreeNodeEx)(target.Clone)
                                Me.ActiveIndex = tvwDirectory.Nodes.IndexOf(target)
                                Me.ActiveDirSIDs = Me.SelectedTreeNode?.GetPrevSIDs()
                                'アクティブなCabinet以外をTreeViewから除く
                                tvwDirectory.Nodes.Remove(target)
                            End If

                            ' Cabinet is added only for a full reload, so a single-cabinet refresh
                            ' skips the basic-info and cabinet-list calls and reuses
                            ' ActiveCabinet.CabinetSID.
                            If target Is Nothing Then mode = mode Or InfoMode.Cabinet
                            mode = mode Or InfoMode.DirTree

                        ElseIf area.HasFlag(InfoMode.DirList) Then
                            If target IsNot Nothing Then
                                'TreeNodeExのCabinetの情報をアクティブCabinetに設定
                                Me.ActiveCabinet = tvwDirectory.Nodes.Find(If(target.GetPrevSIDs.LastOrDefault, String.Empty), False).OfType(Of TreeNodeEx).FirstOrDefault
                                Me.ActiveIndex = tvwDirectory.Nodes.IndexOf(Me.ActiveCabinet)
                                Me.ActiveDirSIDs = target.GetPrevSIDs
                            End If
                        End If
                        lvwDirectory.Items.Clear()

                        '検索のキーワード初期化
                        If resetSearch OrElse String.IsNullOrWhiteSpace(txbKeyword.Text) Then
                            txbKeyword.PlaceHolderText = String.Empty
                            txbKeyword.Clear()
                        End If

                        If String.IsNullOrWhiteSpace(txbKeyword.Text) Then
                            ' With no active SID path, ActiveDirSIDs?.Count > 0 yields Nothing,
                            ' which If treats as False, so no DirList flag is added; a non-blank
                            ' keyword requests SearchList instead of DirList.
                            mode = mode Or If(Me.ActiveDirSIDs?.Count > 0, InfoMode.DirList, 0)
                        Else
                            mode = mode Or InfoMode.SearchList
                        End If
                    End If

                    'アドレスバーをクリア
                    flpAddress.Controls.Clear()
                    'ショートカットリストをクリア
                    lvwShortCut.Items.Clear()

                    ' The DataSet is disposed once DisplayInfo has consumed it.
                    Using ds As DataSet = Await GetFileManageData(mode)
                        DisplayInfo(ds)
                    End Using

                    Return True
                Catch ex As CrossRideException
                    ' GetFileManageData wraps its failures in CrossRideException, so the inner
                    ' exception carries the real cause for the error message.
                    DisplayConnectError(ex.InnerException, MSG_REFRESH_ERR, "")
                    Return False
                Catch ex As Exception
                    ' Exceptions from outside the fetch, such as the control updates or
                    ' DisplayInfo, are only logged.
                    WriteLog(ex, LogType.Error)
                    Return False
                End Try
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' フォルダー情報を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Async Function GetFileManageData(mode As InfoMode) As Task(Of DataSet)
            Dim ds As New DataSet
            Dim urlparam As New StringBuilder
            Dim cabinetSIDs As New List(Of String)
            Dim searchDirSID As String = String.Empty

            Dim argument As WebRequestArgument
            Dim logString As String
            Dim response As String

            Try
                ' Only a full reload asks for basic settings and the cabinet list; otherwise the
                ' active cabinet SID, or an empty string when there is none, is the sole tree
                ' target.
                If mode.HasFlag(InfoMode.Cabinet) Then

                    argument = TokenManager.CreateDefaultArgument("api/file/kihoninf.do?", "Getfile", "", False)
                    logString = TokenManager.ToLogString("ファイル管理(基本情報取得)", "api/file/kihoninf.do?", False)
                    response = Await TokenManager.GetResponseAsync(argument, logString, False, True, False)
                    Using dt As DataTable = Gs_Web.ConvertToDataTable(response, "Result", "")

                        'ドライブ(GDrive)単位のファイル最大サイズを設定
                        'ファイルサイズのデータを取得
                        For Each row As DataRow In dt.Rows
                            ' Each row overwrites these settings, so the last row wins; FileSize
                            ' is a count of megabytes, e.g. "10" becomes 10 times FileSizeUnit.MB.
                            Me.MaxFileSize = CLng(row.Field(Of String)("FileSize")) * FileSizeUnit.MB
                            Me.IsLockable = row.Field(Of String)("LockKbn").Equals("1")
                        Next
                    End Using

                    'キャビネット最新の一覧を取得する
                    argument = TokenManager.CreateDefaultArgument("api/file/cabinetl.do", "Getfile", "", False)
                    logString = TokenManager.ToLogString("ファイル管理(キャビネット一覧取得)", "api/file/cabinetl.do", False)
                    response = Await TokenManager.GetResponseAsync(argument, logString, False, True, False)
                    Using dt As DataTable = Gs_Web.ConvertToDataTable(response, "Result", InfoMode.Cabinet.ToString)
                        If dt IsNot Nothing Then
                            ' Tables are copied into the DataSet because the Using block disposes
                            ' the converted table; the copy keeps the name passed to
                            ' ConvertToDataTable.
                            ds.Tables.Add(dt.Copy)

                            cabinetSIDs.AddRange(dt.Rows.Cast(Of DataRow).Select(Function(rw) rw.Field(Of String)("FcbSid")))
                        End If
                    End Using

                Else
                    '現在アクティブのキャビネット情報だけを処理するように変更
                    cabinetSIDs.Add(If(Me.ActiveCabinet?.CabinetSID, String.Empty))
                End If

                ' One dirtree request is made per cabinet, each stored as a table named DirTree_
                ' plus the cabinet SID so that table names stay unique in the DataSet.
                If mode.HasFlag(InfoMode.DirTree) AndAlso cabinetSIDs.Count > 0 Then
                    For Each fcbSid As String In cabinetSIDs
                        urlparam.Clear()
                        urlparam.AppendFormat("fcbSid={0}", fcbSid)
                        argument = TokenManager.CreateDefaultArgument("api/file/dirtree.do?", "Getfile", urlparam.ToString, False)
                        logString = TokenManager.ToLogStringWithPOS("ファイル管理(ディレクトリツリー取得)", "api/file/dirtree.do?", urlparam.ToString, False)
                        response = Await TokenManager.GetResponseAsync(argument, logString, False, True, False)
                        Using dt As DataTable = Gs_Web.ConvertToDataTable(response, "Dir", String.Format("{0}_{1}", InfoMode.DirTree, fcbSid))
                            If dt Is Nothing Then Continue For
                            ds.Tables.Add(dt.Copy)
                            If If(Me.ActiveDirSIDs?.Count, 0).Equals(0) Then Continue For
                            '先頭行に移動したため、FdrSidに対応する値がきていたらそこのディレクトリを開く
                            If String.IsNullOrWhiteSpace(searchDirSID) Then
                                ' The first cabinet tree that contains any SID of the active path
                                ' fixes searchDirSID, and within that tree the path order decides;
                                ' e.g. with path {"12","3"} and both present, "12" is chosen and
                                ' later trees are not checked.
                                For Each dirSid As String In Me.ActiveDirSIDs
                                    If dt.Select(String.Format("{0}='{1}'", "FdrSid", dirSid)).Count > 0 Then
                                        searchDirSID = dirSid
                                        Exit For
                                    End If
                                Next
                            End If
                        End Using
                    Next
                Else
                    ' When the trees are not reloaded, or there is no cabinet to load, the first
                    ' SID of the active path is used directly.
                    If Me.ActiveDirSIDs?.Count > 0 Then searchDirSID = Me.ActiveDirSIDs?.FirstOrDefault
                End If

                ' The directory list is fetched only when a directory SID was resolved; a DirList
                ' flag with no resolved SID adds no table.
                If mode.HasFlag(InfoMode.DirList) AndAlso Not String.IsNullOrWhiteSpace(searchDirSID) Then
                    urlparam.Clear()
                    urlparam.AppendFormat("fdrSid={0}", searchDirSID)
                    argument = TokenManager.CreateDefaultArgument("api/file/dirlist.do?", "Getfile", urlparam.ToString, False)
                    logString = TokenManager.ToLogStringWithPOS("ファイル管理(ディレクトリリスト取得)", "api/file/dirlist.do?", urlparam.ToString, False)
                    response = Await TokenManager.GetResponseAsync(argument, logString, False, True, False)
                    Using dtGset As DataTable = Gs_Web.ConvertToDataTable(response, "ResultSet", "")
                        ' Writability comes from the first ResultSet row: only a parentWriteKbn of
                        ' "0" makes the folder writable, and any other value or Nothing makes it
                        ' read-only.
                        IsWritable = Object.Equals(dtGset.Rows(0).Field(Of String)("parentWriteKbn"), "0")
                    End Using
                    Using dt As DataTable = Gs_Web.ConvertToDataTable(response, "Result", String.Format("{0}_{1}", InfoMode.DirList, searchDirSID))
                        If dt IsNot Nothing Then
                            ' The lock user name column is added before copying, so the table
                            ' stored in the DataSet includes it.
                            Await AddLockUserNameColumn(dt)
                            ds.Tables.Add(dt.Copy)
                        End If
                    End Using
                End If


                ' RefreshData always starts its mode with ShortcutList, so this request runs on
                ' every refresh it triggers.
                If mode.HasFlag(InfoMode.ShortcutList) Then
                    argument = TokenManager.CreateDefaultArgument("api/file/shortcutlist.do?", "Getfile", "", False)
                    logString = TokenManager.ToLogString("ファイル管理(ショートカットリスト取得)", "api/file/shortcutlist.do?", False)
                    response = Await TokenManager.GetResponseAsync(argument, logString, False, True, False)
                    Using dt As DataTable = Gs_Web.ConvertToDataTable(response, "Result", InfoMode.ShortcutList.ToString)
                        If dt IsNot Nothing Then ds.Tables.Add(dt.Copy)
                    End Using
                End If

                If mode.HasFlag(InfoMode.SearchList) Then

                    urlparam.Clear()
                    ' The keyword is UTF-8 URL-encoded, and the search is narrowed to the active
                    ' cabinet and the resolved directory when those are known.
                    urlparam.AppendFormat("keyword={0}", HttpUtility.UrlEncode(txbKeyword.Text, Encoding.UTF8))
                    If ActiveCabinet IsNot Nothing Then urlparam.AppendFormat("&fcbSid={0}", ActiveCabinet.CabinetSID)
                    If Not String.IsNullOrWhiteSpace(searchDirSID) Then urlparam.AppendFormat("&fdrSid={0}", searchDirSID)
                    argument = TokenManager.CreateDefaultArgument("api/file/searchlist.do?", "Getfile", urlparam.ToString, False)
                    logString = TokenManager.ToLogStringWithPOS("ファイル管理(ディレクトリリスト取得)", "api/file/searchlist.do?", urlparam.ToString, False)
                    response = Await TokenManager.GetResponseAsync(argument, logString, False, True, False)
                    Using dt As DataTable = Gs_Web.ConvertToDataTable(response, "Result", InfoMode.SearchList.ToString)
                        If dt IsNot Nothing Then
                            Await AddLockUserNameColumn(dt)
                            ds.Tables.Add(dt.Copy)
                        End If
                    End Using
                End If
                Return ds

            Catch ex As GsApiTokenException
                WriteLog(ex, LogType.Warning)
                Throw New CrossRideException(ex)
            Catch ex As GsApiException
                WriteLog(ex.Message, LogType.Warning)
                Throw New CrossRideException(ex)
            Catch ex As Exception
                WriteLog(ex, LogType.Error)
                Throw New CrossRideException(ex)

            End Try
        End Function

#End Region

    End Class
End Namespace
