' Downloads selected server items to local paths, and uploads a watched local file back to the
' server when it is edited. Download fetches each item through TokenManager into a temporary file,
' lets the user retry or skip failures, then copies the file to a path built from basePath and the
' item. It returns a map from item to saved path. FileWatcher_Changed looks up the changed path in
' WatchList, hands writable edits to UploadChangedFile and then refreshes the list.
' UploadChangedFile locks the form, and the handler's Finally unlocks it. Upload failures come
' back as CrossRideException with the file path as Source, which the handler displays.
#Region "Imports 参照"

Imports System.IO
Imports System.Text
Imports System.Xml
Imports Telsalia.LibraryCR

#End Region

Namespace Telsalia.CrossRide
Partial Public Class FileManager
    Inherits Form

#Region "列挙体の定義"

    ''' <summary>
    ''' ファイル一覧情報の内容指定
    ''' </summary>
    ''' <remarks></remarks>
    <Flags>
    Private Enum InfoMode As Integer
        ''' <summary>
        ''' None is zero and the other members are distinct bits, so several list parts can be
        ''' combined with Or and tested with HasFlag.
        ''' </summary>
        None
        Cabinet = 1
        DirTree = 2
        DirList = 4
        ShortcutList = 8
        SearchList = 16
    End Enum

    ''' <summary>
    ''' ファイル処理種別
    ''' </summary>
    ''' <remarks></remarks>
    <Flags>
    Private Enum Command As Integer
        ''' <summary>
        ''' The members are distinct bits, so an action and a target can be combined; Download tests
        ''' only Open, to decide whether the item's name becomes an extra folder level.
        ''' </summary>
        None
        Add = 1
        [Mod] = 2
        Del = 4
        Open = 8
        Save = 16
        Directory = 32
        File = 64
        Shortcut = 128
        Lock = 256
    End Enum

    ''' <summary>
    ''' imgDirFile のイメージ種別(インデックス順)
    ''' </summary>
    Private Enum ImageType As Integer
        ''' <summary>
        ''' Each member's numeric value is meant to equal an image index in imgDirFile, so the
        ''' member order must match the image order.
        ''' </summary>
        Cabinet
        FolderClose
        FolderOpen
        FolderList
        FileList
        LockList
        ShortcutFolder
        ShortcutFile
    End Enum

#End Region

#Region "Win32API構造体宣言"

    ''' <summary>
    ''' HDITEMのタイプ情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure HDITEM
        ''' <summary>
        ''' Field order and types follow the Win32 header-control item structure; structures use
        ''' sequential layout by default, so reordering or retyping fields changes what native code
        ''' reads.
        ''' </summary>
        Public mask As Integer
        Public cxy As Integer
        Public pszText As String
        Public hbm As IntPtr
        Public cchTextMax As Integer
        Public fmt As Integer
        Public lParam As IntPtr
        Public iImage As Integer
        Public iOrder As Integer
        Public type As Integer
        Public pvFilter As IntPtr
    End Structure

#End Region

#Region "ファイル操作(ダウンロード処理)"

    ''' <summary>
    ''' サーバからダウンロード
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Async Function Download(mode As Command, basePath As String, items As IEnumerable(Of ListViewItemEx)) As Task(Of Dictionary(Of ListViewItemEx, String))

        '返却用辞書
        Dim savedPaths = New Dictionary(Of ListViewItemEx, String)

        '重複防止用
        Dim saved = New List(Of String)

        '「すべて無視」選択フラグ
        Dim bIgnoreAll As Boolean = False

        'ログ出力文字列生成用StringBuilder
        Dim sb = New Text.StringBuilder()

        ' An exception escaping the loop clears the partly filled map and rethrows; leaving by
        ' Exit For instead returns whatever was saved so far.
        Try

            '選択数分繰り返し -------------------------------------------------------------------
            For Each itm As ListViewItemEx In items

                '再処理判断区分
                Dim reProcDiv = DialogResult.Retry

                'ダウンロード先パス生成
                Dim destPath As String = Path.Combine(basePath,
                            If(mode.HasFlag(Command.Open), itm.Name, String.Empty),
                            CreatePath(itm))

                ' Reset for each item; it stays empty when every attempt fails or is ignored, so
                ' the copy step below is skipped and the item is left out of the result.
                Dim tempName As String = String.Empty

                ' Repeats only while the state is Retry: success sets None, and Ignore or Abort
                ' from the dialog also end the loop.
                Do While reProcDiv.Equals(DialogResult.Retry)

                    Try

                        ' The builder is shared across items and retries, so it is cleared before
                        ' each request parameter is written.
                        sb.Clear()
                        sb.AppendFormat("binSid={0}", itm.BinarySID)
                        'API用WEBリクエスト生成
                        Dim rqst As WebRequestArgument = TokenManager.CreateDownloadArgument("api/file/download.do?", "Downloadfile", sb.ToString, False)
                        'WEBリクエストログ文字行生成（ファイル管理(ダウンロード)で呼び出された）
                        Dim reqStr As String = TokenManager.ToLogStringWithPOS("ファイル管理(ダウンロード)", "api/file/download.do?", sb.ToString, False)
                        'ダウンロード 
                        tempName = Await TokenManager.GetResponseAsync(rqst, reqStr, False, True, False)
                        '再処理判断区分設定　成功時は強制脱出
                        reProcDiv = DialogResult.None

                    Catch ex As GsApiTokenException

                        ' A token error is not retried: after the message, Exit For skips all
                        ' remaining items and the method returns the items saved so far.
                        Gs_Cmn.WriteLog(ex.Message, LogType.ERROR)
                        Gs_Cmn.ShowMessageBoxEx(Me, ex.Message, "通信エラー", MessageBoxIcon.Error, MessageBoxButtons.OK)

                        '強制脱出
                        Exit For

                    Catch ex As Exception

                        ' Other failures are logged, then either skipped without asking once
                        ' "ignore all" is set, or offered to the user as Abort, Retry or Ignore.
                        Gs_Cmn.WriteLog(ex, LogType.ERROR)

                        'ex. ダウンロード先にテンポラリがある場合（MSOffice図形作成時に発生）
                        If bIgnoreAll Then
                            '既に「すべて無視」選択済の場合は次へ進む
                            reProcDiv = DialogResult.Ignore
                            ' With Ignore set, Continue Do re-tests the condition and leaves the
                            ' loop with tempName still empty for this item.
                            Continue Do

                        Else
                            'ダウンロード失敗時の再処理選択ダイアログ表示
                            reProcDiv = Gs_Cmn.ShowMessageBoxEx(Me,
                                                            String.Format("ファイル {0} は削除されたかアクセスできません。", itm.ElementName),
                                               "確認", MessageBoxIcon.Question, MessageBoxButtons.AbortRetryIgnore,
                                               "すべて無視", bIgnoreAll)
                            '「すべて無視」未選択の場合はフラグをリセット
                            If Not reProcDiv.Equals(DialogResult.Ignore) Then
                                ' bIgnoreAll is passed to the dialog as its check-box state, and
                                ' it is kept only together with Ignore; Retry or Abort clears it.
                                bIgnoreAll = False
                            End If

                            '再処理選択ダイアログで「中止」が選択された場合に強制脱出
                            If reProcDiv.Equals(DialogResult.Abort) Then
                                ' Abort stops the whole item loop, not just this item.
                                Exit For
                            End If

                        End If

                    End Try

                Loop

                'ダウンロードファイル存在チェック
                If Not String.IsNullOrWhiteSpace(tempName) AndAlso _
                    My.Computer.FileSystem.FileExists(tempName) Then

                    'コピー元データが存在する場合
                    Try
                        'ダウンロード先DIR不在時の作成
                        If Not My.Computer.FileSystem.DirectoryExists(Path.GetDirectoryName(destPath)) Then
                            ' Creates the missing parent folder, for example the extra level that
                            ' Open mode adds with the item name.
                            My.Computer.FileSystem.CreateDirectory(Path.GetDirectoryName(destPath))
                        End If

                        'ダウンロード先ファイルの存在チェック
                        If saved.Contains(destPath) Then
                            'ファイルが既に同名である場合、重複防止のためにファイル名を変更する
                            destPath = Gs_Cmn.CreateUniquePath(destPath)
                        End If

                        'ファイルコピー処理
                        Try
                            ' Overwrite is on, so a file left from an earlier call is replaced.
                            ' Only paths repeated within this call get renamed: if two items both
                            ' map to a\b.txt, the first is copied there and the second goes to the
                            ' path from CreateUniquePath.
                            My.Computer.FileSystem.CopyFile(tempName, destPath, True)
                            'ダウンロードしたファイル名を記録
                            saved.Add(destPath)

                        Catch ioex As IOException
                            '(Exception)対象ファイルは既にロック中のため上書きコピーできない場合
                            Gs_Cmn.WriteLog(ioex, LogType.Warning)
                            ' After this message, execution goes on, so the item is still added to
                            ' the returned map with this destination path.
                            Gs_Cmn.ShowMessageBoxEx(Me, String.Format("{0} は既に開いています。", Path.GetFileName(destPath)), "エラー", MessageBoxIcon.Error)

                        Catch ex As Exception
                            Throw
                        End Try

                    Catch ex As Exception
                        ' Rethrown errors reach the outer handler, but the Finally below still
                        ' deletes the temporary file first.
                        Throw
                    Finally
                        'ダウンロードファイルの削除
                        If My.Computer.FileSystem.FileExists(tempName) Then
                            ' The temporary download is removed whether or not the copy succeeded.
                            My.Computer.FileSystem.DeleteFile(tempName)
                        End If
                    End Try

                    'コピー元データが存在する場合、処理済リストに追加
                    savedPaths.Add(itm, destPath)

                End If

            Next

            '正常終了時、処理済リストを戻り値として返却
            Return savedPaths

        Catch ex As Exception
            savedPaths.Clear()
            Throw
        End Try

    End Function

#End Region

#Region "ファイル操作(同期処理)"

    ''' <summary>
    ''' サーバ更新同期用FileSystemWatcher
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Async Sub FileWatcher_Changed(sender As Object, e As FileSystemEventArgs) Handles _FileWatcher.Changed, _FileWatcher.Deleted, _FileWatcher.Renamed

        ' Renamed events also arrive here, but no Case matches them, so they only reach the
        ' Finally.
        Try
            ' Directory events are skipped; for a deleted file the path no longer exists, so
            ' DirectoryExists is False and the lookup still runs.
            If Not My.Computer.FileSystem.DirectoryExists(e.FullPath) Then

                ' The match is plain string equality on the full path, so differences in case or
                ' form give no entry.
                Dim inf As WatcherListInfo = WatchList.FirstOrDefault(Function(i) i.FilePath.Equals(e.FullPath))

                ' Handles only entries that exist and carry a non-blank SID.
                If Not String.IsNullOrWhiteSpace(If(inf IsNot Nothing, inf.SID, Nothing)) Then

                    Select Case e.ChangeType
                        Case IO.WatcherChangeTypes.Changed
                            ' For a read-only entry, the message is shown and Exit Select skips
                            ' the list refresh.
                            If inf.IsWritable Then
                                'アップロード
                                Await UploadChangedFile(inf)
                            Else
                                Gs_Cmn.ShowMessageBoxEx(Me,
                                                        "編集権限がないためサーバへ更新できません。",
                                                        "更新エラー", MessageBoxIcon.Error)
                                Exit Select
                            End If
                            '一覧更新
                            Await RefreshData(SelectedTreeNode, InfoMode.DirList, False)
                        ' The deleted file is dropped from WatchList and SwitchFileWatcher(True)
                        ' is called.
                        Case IO.WatcherChangeTypes.Deleted
                            WatchList.Remove(inf)
                            SwitchFileWatcher(True)
                    End Select

                End If

            End If

        Catch ex As CrossRideException
            ' The exception's InnerException and Source, set by UploadChangedFile, supply the
            ' original error and the file path.
            DisplayConnectError(ex.InnerException, MSG_UPLOAD_ERR, ex.Source)
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Warning)
        Finally
            ' Runs for every event, including those that never reached LockForm in
            ' UploadChangedFile.
            UnLockForm()
        End Try

    End Sub

    ''' <summary>
    ''' ファイル更新時アップロード
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Async Function UploadChangedFile(inf As WatcherListInfo) As Task(Of Boolean)

        Dim data As New XmlDocument

        ' Returns True when the file is unchanged or the user declines, and False when it is too
        ' large, the response is blank or the result is not OK. Any exception is rethrown as
        ' CrossRideException.
        Try

            'バックアップと更新ファイル比較
            If Gs_Cmn.CompareFile(inf.FilePath, inf.BackupPath) Then
                '更新なし
                Return True
            End If

            'ファイル更新時のバックアップ
            inf.Backup()

            ' A value of 1 means the user is asked before each upload.
            If FGDSD_FIL.Equals(1) Then
                Dim bMessageFlag As Boolean = False
                'ファイル更新時にオプションでダイアログを表示する場合
                Dim rst As DialogResult = Gs_Cmn.ShowMessageBoxEx(Me,
                                              String.Format(FMT_CONFIRM_MODIFIED_FIL,
                                                            IO.Path.GetFileName(inf.FilePath)),
                                   "確認", MessageBoxIcon.Question, "今後、このダイアログボックスを表示しない", bMessageFlag)
                ' With "don't show again" checked, the answer becomes the saved default: Yes sets
                ' FGUPD_FIL to 1, and any other answer sets it to 0 and turns the watcher off.
                ' SaveOnlyToken then stores the options.
                If bMessageFlag Then
                    FGDSD_FIL = 0
                    If rst.Equals(DialogResult.Yes) Then
                        FGUPD_FIL = 1
                    Else
                        '更新しない場合
                        FGUPD_FIL = 0
                        'サーバ更新同期をOFFに設定
                        SwitchFileWatcher(False)
                    End If
                    'オプション情報を保存
                    MainWindow.SaveOnlyToken()
                End If

                ' The backup was already refreshed above, so a declined edit compares equal on the
                ' next change and is not offered again.
                If Not rst.Equals(DialogResult.Yes) Then
                    'ダイアログから「いいえ」選択
                    Return True
                End If

            End If

            ' The size check runs before LockForm.
            If MaxFileSize < Gs_Cmn.GetFileSize(inf.FilePath) Then 'ファイルサイズが大きい場合
                'アップロードしない
                Gs_Cmn.ShowMessageBoxEx(Me, String.Format(FMT_ERROR_OVERFLOW_FIL, Gs_Cmn.GetDisplayFileSize(MaxFileSize, FileSizeUnit.MB, False)), "エラー", MessageBoxIcon.Exclamation)
                Return False

            Else
                ' The caller's Finally calls UnLockForm.
                LockForm()

            End If

            'WEBリクエスト用POSTパラメータ jsonモード
            Dim prm As New PostDataMultiPart()

            ' Using disposes the parameters on every exit from the block, including the early
            ' Returns.
            Using prm

                '追加用パラメータ設定
                prm.Add("fdrSid", inf.SID)
                prm.AddFile("uploadFile", inf.FilePath)

                'WEBリクエスト生成
                Dim rqst As WebRequestArgument =
                    TokenManager.CreateUploadArgment("api/file/update.do?",
                                                        "Uploadfile", prm, False)
                'WEBリクエストログ文字行生成（ファイル管理(アップロード)で呼び出された）
                Dim reqStr As String = TokenManager.ToLogStringWithPOS("ファイル管理(アップロード)", "api/file/update.do?", prm.ToString, False)
                'レスポンス取得
                Dim rslt As String = Await TokenManager.GetResponseAsync(rqst, reqStr, False, True, False)

                '※resultコードによる分岐なし（正常時にのみ呼び出されるため）
                If String.IsNullOrWhiteSpace(rslt) Then
                    'レスポンス取得失敗
                    Return False
                End If

                'Xmlドキュメントロード
                data.LoadXml(rslt)

                ' The second top-level node (index 1, for example the root element when an XML
                ' declaration comes first) must have inner text exactly "OK".
                If Not data.ChildNodes(1).InnerText.Equals("OK") Then
                    '更新失敗
                    Gs_Cmn.WriteLog(data.ChildNodes(1).InnerText, LogType.ERROR)
                    Return False
                End If

            End Using

            Return True

        Catch ex As GsApiTokenException
            Gs_Cmn.WriteLog(ex, LogType.ERROR)
            ' Every failure is rewrapped with the file path as Source so the handler can name the
            ' file; GsApiException logs only its message.
            Throw New CrossRideException(ex) With {.Source = inf.FilePath}

        Catch ex As GsApiException
            Gs_Cmn.WriteLog(ex.Message, LogType.ERROR)
            Throw New CrossRideException(ex) With {.Source = inf.FilePath}

        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Warning)
            Throw New CrossRideException(ex) With {.Source = inf.FilePath}

        End Try
    End Function

#End Region

End Class
End Namespace
