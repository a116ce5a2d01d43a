' Builds a dialog that collects local files and folders and uploads them into a remote directory
' through the web API, after resolving name clashes against that directory's current listing.
' Items arrive through the constructor, drag and drop or the file dialog. Dropped and
' dialog-picked items first pass through OverwriteCheck. Every item is kept in UploadObjects and
' shown as a grid row, and that row's progress cell is indexed in ProgressIndex. The upload button
' validates names and sizes, locks the form, then walks UploadObjects in order through the
' recursive Upload. Upload creates folders, adds or updates files, and advances the shared
' progress cell. Failures come back as CrossRideException carrying the failing local path in
' Source, and Result records the strongest kind of success.
Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
Public Class UploadDialog

#Region "定数定義"
    Protected Const FMT_OVER_FILENAME As String = "ファイル名の長さが{0}文字を超えているため、アップロードできません。" & vbNewLine &
                                                  "ファイルパス：{1}"
    Protected Const FMT_OVER_FILESIZE As String = "ファイルの容量が{0}を超えているため、アップロードできません。" & vbNewLine &
                                                  "ファイルパス：{1}"
    Protected Const MSG_REFRESH_ERR As String = "データ取得時にエラーが発生しました。"
    Protected Const MSG_UPLOAD_ERR As String = "ファイルのアップロード時にエラーが発生しました。"
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Built with this form as Owner; every request in the file goes through its argument,
    ''' log-string and response helpers.
    ''' </summary>
    Private _TokenManager As New TokenManager With {.Owner = Me}
    Public ReadOnly Property TokenManager() As TokenManager
        Get
            Return _TokenManager
        End Get
    End Property

    ''' <summary>
    ''' Limit handed to FindOverSizeFiles in CheckBeforeUpload and shown, formatted in MB, in the
    ''' size error message.
    ''' </summary>
    Public Property MaxFileSize As Long = 0

    ''' <summary>
    ''' Taken from the parent tree node's Name in the constructor. It is the parent id for top-level
    ''' uploads and for the listing in OverwriteCheck, and a blank value makes DragEnter refuse
    ''' drops.
    ''' </summary>
    Private _ParentDirectorySID As String = String.Empty
    Protected ReadOnly Property ParentDirectorySID() As String
        Get
            Return _ParentDirectorySID
        End Get
    End Property

    Private _ParentDirectoryPath As String = String.Empty
    Protected ReadOnly Property ParentDirectoryPath() As String
        Get
            Return _ParentDirectoryPath
        End Get
    End Property

    ''' <summary>
    ''' Depth of the parent node; DragEnter adds it to a dropped folder's level and compares the sum
    ''' with FILE_ADDDIR_MAXLEVEL.
    ''' </summary>
    Private _ParentDirectoryLv As Integer = 0
    Protected ReadOnly Property ParentDirectoryLv() As Integer
        Get
            Return _ParentDirectoryLv
        End Get
    End Property

    ''' <summary>
    ''' Items in upload order; AddNewUploadInfo and BtnRemove_Click keep it in step with the grid
    ''' rows and ProgressIndex.
    ''' </summary>
    Private _UploadObjects As New List(Of UploadObjectInfo)
    Protected ReadOnly Property UploadObjects() As List(Of UploadObjectInfo)
        Get
            Return _UploadObjects
        End Get
    End Property

    ''' <summary>
    ''' Maps each item to its status cell, so the upload loop and PresetProgressBar can update bars
    ''' without searching the rows.
    ''' </summary>
    Private _ProgressIndex As New Dictionary(Of UploadObjectInfo, DataGridViewProgressBarCell)
    Protected ReadOnly Property ProgressIndex() As Dictionary(Of UploadObjectInfo, DataGridViewProgressBarCell)
        Get
            Return _ProgressIndex
        End Get
    End Property

    ''' <summary>
    ''' 0 when nothing has succeeded, 1 when the strongest success is a file, 2 when a folder
    ''' succeeded; set by RefreshStatus and lowered only by a forced reset.
    ''' </summary>
    Private _Result As Integer = 0
    Public ReadOnly Property Result() As Integer
        Get
            Return _Result
        End Get
    End Property

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' parent must not be Nothing. Items in source are shown as rows at once but, unlike added or
    ''' dropped items, are not passed through OverwriteCheck, so their Command and SID stay as the
    ''' caller set them.
    ''' </summary>
    Public Sub New(ByVal parent As TreeNodeEx, Optional source As IEnumerable(Of UploadObjectInfo) = Nothing)

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        If parent Is Nothing Then Throw New ArgumentNullException(NameOf(parent))
        _ParentDirectorySID = parent.Name
        _ParentDirectoryPath = parent.FullPath
        _ParentDirectoryLv = parent.Level
        If source IsNot Nothing Then UploadObjects.AddRange(source)

        '描画のチラツキを軽減するため、ダブルバッファリングの強制
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        lblDirectoryPath.Text = ParentDirectoryPath & "/"

        ofdAdd.Title = "ファイルの追加"
        ofdAdd.CheckFileExists = True
        ofdAdd.CheckPathExists = True
        ofdAdd.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ofdAdd.Multiselect = True
        ofdAdd.RestoreDirectory = True

        colICON.ValuesAreIcons = False

        ' Each preloaded item gets a row and a progress cell; an item already present as a key
        ' would make ProgressIndex.Add throw here.
        UploadObjects.ForEach(Sub(i) AddNewUploadInfo(i))

        'アップロード履歴
        If dgvUpload.Rows.Count > 0 Then
            ' When preloaded items produced rows, the tlpFunc_U panel is hidden.
            tlpFunc_U.Visible = False
        End If

    End Sub
#End Region

#Region "D&Dイベント"
    Private Sub DgvUpload_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvUpload.DragEnter
        Try
            ' Effect starts as None so that every early exit below refuses the drop; Copy is set
            ' only after all checks pass.
            e.Effect = DragDropEffects.None
            If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
            '格納先が存在しない場合はD&D出来ないようにする
            If String.IsNullOrWhiteSpace(Me.ParentDirectorySID) Then Exit Sub
            Dim dragSource As List(Of String) = CTypeDynamic(Of String())(e.Data.GetData(DataFormats.FileDrop, False)).ToList()
            '存在しないものは追加しない
            If dragSource.Any(Function(p) Not My.Computer.FileSystem.FileExists(p) AndAlso Not My.Computer.FileSystem.DirectoryExists(p)) Then Exit Sub
            '深さ制限を満たしていない場合は追加しない
            If dragSource.Where(Function(p) My.Computer.FileSystem.DirectoryExists(p)).Any(Function(p) Gs_Cmn.CountDirectoryLv(p) + Me.ParentDirectoryLv > FILE_ADDDIR_MAXLEVEL) Then Exit Sub
            e.Effect = DragDropEffects.Copy
        Catch ex As Exception
            ' Errors are only logged; Effect stays None, so the drop is refused.
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub

    Private Async Sub DgvUpload_DragDrop(sender As Object, e As DragEventArgs) Handles dgvUpload.DragDrop
        Try
            ' Dropped paths get the same clash check as the file dialog; a Cancel in the overwrite
            ' dialog yields an empty list, and nothing is added.
            Dim objectList As IEnumerable(Of UploadObjectInfo) = Await OverwriteCheck(CTypeDynamic(Of String())(e.Data.GetData(DataFormats.FileDrop)))
            If objectList.Count.Equals(0) Then Exit Try
            UploadObjects.AddRange(objectList)
            For Each info As UploadObjectInfo In objectList
                AddNewUploadInfo(info)
            Next
        Catch ex2 As CrossRideException
            ' A failed listing request arrives wrapped in CrossRideException; its inner error is
            ' shown with the data-fetch message.
            DisplayConnectError(ex2.InnerException, MSG_REFRESH_ERR)
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub

    Private Sub BtnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Try
            For Each row As DataGridViewRow In dgvUpload.SelectedRows
                ' The source column holds the UploadObjectInfo itself, so the same object is
                ' removed from the index, the grid and the list, keeping all three in step.
                Dim info As UploadObjectInfo = CTypeDynamic(Of UploadObjectInfo)(row.Cells(colSRCE.Index).Value)
                ProgressIndex.Remove(info)
                dgvUpload.Rows.Remove(row)
                UploadObjects.Remove(info)
            Next
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub
#End Region

#Region "画面制御"
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub LockForm()
        ' Setting the selection colors equal to the normal ones hides the highlight while the grid
        ' is disabled. UnlockForm restores the system colors, so the two methods must stay paired.
        dgvUpload.DefaultCellStyle.SelectionBackColor = dgvUpload.DefaultCellStyle.BackColor
        dgvUpload.DefaultCellStyle.SelectionForeColor = dgvUpload.DefaultCellStyle.ForeColor
        dgvUpload.Enabled = False
        tlpFunc_U.Enabled = False
        tlpFunc_D.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Me.UseWaitCursor = True
    End Sub

    Private Sub UnlockForm()
        dgvUpload.DefaultCellStyle.SelectionBackColor = Drawing.SystemColors.Highlight
        dgvUpload.DefaultCellStyle.SelectionForeColor = Drawing.SystemColors.HighlightText
        dgvUpload.Enabled = True
        tlpFunc_U.Enabled = True
        tlpFunc_D.Enabled = True
        Me.Cursor = Cursors.Default
        Me.UseWaitCursor = False
    End Sub

    Private Sub AddNewUploadInfo(ByVal info As UploadObjectInfo)
        Try
            dgvUpload.Rows.Add(1)
            ' The row is appended, so its index is Count - 1. Its cells are then filled, and the
            ' status cell is registered for the item.
            Dim lastIndex As Integer = dgvUpload.Rows.Count - 1
            dgvUpload(colICON.Index, lastIndex).Value = If(info.IsFile, My.Resources.icon_file_list, My.Resources.icon_folder_list)
            dgvUpload(colNAME.Index, lastIndex).Value = info.Name
            dgvUpload(colSTAT.Index, lastIndex).Value = Nothing
            dgvUpload(colSRCE.Index, lastIndex).Value = info
            ' Dictionary.Add throws if the item is already a key, and the Catch passes that to the
            ' caller.
            ProgressIndex.Add(info, CTypeDynamic(Of DataGridViewProgressBarCell)(dgvUpload(colSTAT.Index, lastIndex)))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub PresetProgressBar(ByVal initialize As Boolean)
        Try
            For Each pair In ProgressIndex
                Dim info As UploadObjectInfo = pair.Key
                Dim progBar As DataGridViewProgressBarCell = pair.Value
                ' Value is cleared and the range reset before each use; with initialize True the
                ' range is a neutral 0 to 100.
                progBar.Value = Nothing
                progBar.Minimum = 0
                If initialize Then
                    progBar.Maximum = 100
                Else
                    ' Otherwise the item is refreshed and Maximum becomes Count + 2. The upload
                    ' loop starts at 1, Upload adds 1 per file sent, and the loop sets Maximum on
                    ' completion; for example, Count 3 gives Maximum 5.
                    info.Refresh()
                    progBar.Maximum = info.Count + 2
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function CheckBeforeUpload() As Boolean
        Try
            For Each info As UploadObjectInfo In UploadObjects
                ' Refreshed before checking so the limits are judged against the current disk
                ' state; the first item with an overlong name or an oversized file stops the
                ' check.
                info.Refresh()
                Dim errFile1 = info.FindOverNameLength(FILE_LABEL_FIL_MAXLENGTH)
                If errFile1.Count > 0 Then
                    ' Only the first offending path is named in the message, together with the
                    ' limit.
                    Throw New CrossRideException(String.Format(FMT_OVER_FILENAME, FILE_LABEL_FIL_MAXLENGTH, errFile1.First.FullName))
                End If
                Dim errFile2 = info.FindOverSizeFiles(MaxFileSize)
                If errFile2.Count > 0 Then
                    Throw New CrossRideException(String.Format(FMT_OVER_FILESIZE, Gs_Cmn.GetDisplayFileSize(MaxFileSize, FileSizeUnit.MB, False), errFile2.First.FullName))
                End If
            Next
            Return True
        Catch ex As CrossRideException
            Gs_Cmn.ShowMessageBoxEx(Me, ex.Message, "エラー", MessageBoxIcon.Error)
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GetMaxSIDInSameName(ByVal parent As DataTable, ByVal info As UploadObjectInfo) As String
        Try
            If parent Is Nothing Then Return String.Empty
            ' Single quotes in the name are doubled so it stays one literal in the
            ' DataTable.Select filter. FdrKbn is 1 for files and 0 for folders, matching the
            ' filter used in OverwriteCheck.
            Dim sameNameRows = parent.Select(String.Format("{0} = '{1}' And {2} = '{3}'", "FdrKbn", If(info.IsFile, 1, 0), "FdrName", info.Name?.Replace("'", "''")))
            ' FdrSid is parsed to an integer before ordering, so "12" beats "9", where a string
            ' sort would pick "9". A non-numeric id would make CInt throw.
            Dim order = From rw In sameNameRows Select i = CInt(rw.Field(Of String)("FdrSid")) Order By i Descending
            If order.Count > 0 Then Return order.First.ToString()
            ' No match or no listing gives an empty id, which Upload treats as a new add.
            Return String.Empty
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub DisplayConnectError(ByVal err As Exception, ByVal message As String, Optional ByVal uploadPath As String = "")
        Dim errSvMsg As String = Gs_Web.GetSvErrMessage(err)
        Dim errPath As String = String.Empty
        Try
            If Not String.IsNullOrWhiteSpace(uploadPath) Then errPath = String.Format(vbNewLine & "ファイルパス：{0}", uploadPath)
            ' Token and API errors are shown as warnings with their own message. Anything else is
            ' an error showing the server's message when one can be extracted, otherwise the
            ' fallback message. The path, when given, follows on a new line.
            If TypeOf err Is GsApiTokenException OrElse TypeOf err Is GsApiException Then
                Gs_Cmn.ShowMessageBoxEx(Me, err.Message & errPath, "警告", MessageBoxIcon.Warning)
            Else
                Gs_Cmn.ShowMessageBoxEx(Me, If(String.IsNullOrWhiteSpace(errSvMsg), message, errSvMsg) & errPath, "エラー", MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub RefreshStatus(Optional forcedReset As Boolean = False)
        Try
            ' A forced reset only clears Result and skips the scoring.
            If forcedReset Then
                _Result = 0
                Exit Sub
            End If
            If Me.UploadObjects Is Nothing OrElse Me.UploadObjects.Count.Equals(0) Then Exit Sub
            ' Each item scores 0 if not uploaded, 1 for a finished file and 2 for a finished
            ' folder. The maximum is merged with the previous Result so a later run cannot lower
            ' it: a folder done earlier (2) and a file now (1) keep 2.
            Dim status As Integer = Me.UploadObjects.Max(Function(i) If(Not i.Result, 0, If(i.IsFile, 1, 2)))
            _Result = Math.Max(_Result, status)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "ボタンイベント"
    Private Async Sub BtnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        If dgvUpload.RowCount.Equals(0) Then
            Gs_Cmn.ShowMessageBoxEx(Me, "ファイルを選択してください。", "エラー", MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            ' Bars are reset to 0 to 100 before validation, so values from a failed run are
            ' cleared even if the check fails.
            PresetProgressBar(True)
            If Not CheckBeforeUpload() Then Exit Try
            dgvUpload.ClearSelection()
            LockForm()
            ' Ranges are recomputed only after validation has passed and the form is locked.
            PresetProgressBar(False)
            For Each info As UploadObjectInfo In UploadObjects
                Dim progBar As DataGridViewProgressBarCell = ProgressIndex(info)
                ' Items that succeeded in an earlier attempt are skipped and shown full, so
                ' pressing upload again after an error resends only unfinished items.
                If info.Result Then
                    progBar.Value = progBar.Maximum
                    Continue For
                End If
                progBar.Value = 1
                ' Items upload one after another; a thrown error leaves the loop, so later items
                ' wait for a retry.
                Await Upload(ParentDirectorySID, info, progBar)
                progBar.Value = progBar.Maximum
            Next
            ' The dialog closes only when every item has succeeded.
            Me.Close()
        Catch ex3 As CrossRideException
            ' Upload puts the failing local path in Source, and that path is appended to the
            ' message.
            DisplayConnectError(ex3.InnerException, MSG_UPLOAD_ERR, ex3.Source)
        Catch ex2 As Exception
            Gs_Cmn.WriteLog(ex2, LogType.Error)
        Finally
            ' Runs on success and failure alike, so Result counts items finished before an error,
            ' and the form is always unlocked.
            RefreshStatus()
            UnlockForm()
        End Try
    End Sub

    Private Async Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try
            ' FileName is cleared so the previous selection is not offered again.
            ofdAdd.FileName = String.Empty
            If Not ofdAdd.ShowDialog(Me).Equals(System.Windows.Forms.DialogResult.OK) Then Exit Try
            Dim objectList As IEnumerable(Of UploadObjectInfo) = Await OverwriteCheck(ofdAdd.FileNames)
            If objectList.Count.Equals(0) Then Exit Try
            UploadObjects.AddRange(objectList)
            For Each info As UploadObjectInfo In objectList
                AddNewUploadInfo(info)
            Next
        Catch ex2 As CrossRideException
            DisplayConnectError(ex2.InnerException, MSG_REFRESH_ERR)
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub

#End Region

#Region "アップロード処理"

    Private Async Function OverwriteCheck(ByVal source As IEnumerable(Of String)) As Task(Of IEnumerable(Of UploadObjectInfo))
        Try
            Dim uploadList As New List(Of UploadObjectInfo)
            Dim applyToRest As Boolean = False
            Dim rememberedCommand As UploadCommand = UploadCommand.None
            If source Is Nothing OrElse source.Count.Equals(0) Then
                Return New List(Of UploadObjectInfo)
            Else
                ' Each path becomes an item. Sorting on the "0_" or "1_" prefix puts folders
                ' before files, then orders by name, so conflicts are asked about in that order.
                uploadList = source.Select(Function(p) New UploadObjectInfo(p)).OrderBy(Function(i) $"{If(i.IsFile, 1, 0)}_{i.Name}").ToList()
                ' One listing request for the parent directory serves every item.
                Dim targetFolder As DataTable = Await GetDirectoryList(ParentDirectorySID)
                Try
                    If targetFolder Is Nothing Then
                        ' Without a listing, every item is added as new.
                        uploadList.ForEach(Sub(i) i.Command = UploadCommand.NewRegist)
                    Else
                        ' Counts the items whose kind and name already exist, minus one: the
                        ' conflicts still left after the current one, which the dialog receives.
                        ' With 3 conflicts, the first dialog gets 2 and the last gets 0.
                        Dim remainingConflicts As Integer = uploadList.Where(Function(f) targetFolder.Select(String.Format("{0} = '{1}' And {2} = '{3}'", "FdrKbn", If(f.IsFile, 1, 0), "FdrName", f.Name?.Replace("'", "''"))).Count > 0).Count - 1
                        Dim isSingle As Boolean = uploadList.Count.Equals(1)
                        For Each targetInfo As UploadObjectInfo In uploadList
                            Dim dr As DataRow() = targetFolder.Select(String.Format("{0} = '{1}' And {2} = '{3}'", "FdrKbn", If(targetInfo.IsFile, 1, 0), "FdrName", targetInfo.Name?.Replace("'", "''")))
                            If dr.Count.Equals(0) Then
                                'アップロード対象と同一名のデータが存在しない場合は新規追加
                                targetInfo.Command = UploadCommand.NewRegist
                                Continue For
                            ElseIf (applyToRest AndAlso dr.Count.Equals(1)) Then
                                '前のオプションに合わせる
                                targetInfo.Command = rememberedCommand
                                ' A remembered choice is reused only when exactly one row matches,
                                ' so several matches always prompt. A new-registration flag clears
                                ' the id so Upload adds; otherwise the existing row's id is
                                ' targeted.
                                targetInfo.SID = If(rememberedCommand.HasFlag(UploadCommand.NewRegist), String.Empty, dr.First.Field(Of String)("FdrSid"))
                                remainingConflicts -= 1
                                Continue For
                            End If
                            Using dlg As New OverwriteDialog(Me.ParentDirectoryPath, targetInfo, dr, isSingle, remainingConflicts)
                                ' The form is activated before the modal overwrite dialog is shown
                                ' over it.
                                Me.Activate()
                                Select Case dlg.ShowDialog(Me)
                                    Case System.Windows.Forms.DialogResult.OK
                                        ' OK stores the chosen command and target id;
                                        ' SelectedOption decides whether later single matches
                                        ' reuse that choice.
                                        rememberedCommand = dlg.Result
                                        targetInfo.Command = dlg.Result
                                        targetInfo.SID = dlg.OverwriteSID
                                        applyToRest = dlg.SelectedOption
                                    Case System.Windows.Forms.DialogResult.Cancel
                                        ' Cancel abandons the whole batch, so nothing from this
                                        ' call is added.
                                        Return New List(Of UploadObjectInfo)
                                    Case System.Windows.Forms.DialogResult.Ignore
                                        ' Ignore leaves Command as None, so the final filter drops
                                        ' the item, and it stops reuse of any remembered choice.
                                        applyToRest = False
                                End Select
                                remainingConflicts -= 1
                            End Using
                        Next
                    End If
                Finally
                    ' The listing is disposed on every path, including Cancel's early return.
                    targetFolder?.Dispose()
                End Try
            End If
            ' The result is a deferred query over the finished list; callers enumerate it several
            ' times and get the same item objects each time.
            Return uploadList.Where(Function(i) Not i.Command.Equals(UploadCommand.None))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Async Function GetDirectoryList(ByVal sid As String) As Task(Of DataTable)
        Dim argment As WebRequestArgument
        Dim logstr As String
        Dim resStr As String
        Dim table As DataTable = Nothing
        Dim writer As New Text.StringBuilder
        Try
            writer.Clear()
            ' The query string carries the directory id, and the same text goes into both the
            ' request and the log line.
            writer.AppendFormat("fdrSid={0}", sid)
            argment = TokenManager.CreateDefaultArgument("api/file/dirlist.do?", "Getfile", writer.ToString, False)
            logstr = TokenManager.ToLogStringWithPOS("ファイル管理(ディレクトリリスト取得)", "api/file/dirlist.do?", writer.ToString, False)
            '返却値の取得
            resStr = Await TokenManager.GetResponseAsync(argment, logstr, False, True, False)
            ' The "Result" part of the response becomes a table. A Nothing result is passed on as
            ' Nothing, which OverwriteCheck treats as "add everything" and GetMaxSIDInSameName as
            ' "no match".
            table = Gs_Web.ConvertToDataTable(resStr, "Result", "")
            ' A copy is returned because the Finally disposes the converted table.
            Return table?.Copy
        Catch ex As GsApiTokenException
            ' Every failure is wrapped in CrossRideException; token and API errors are logged as
            ' warnings, anything else as an error.
            Gs_Cmn.WriteLog(ex, LogType.Warning)
            Throw New CrossRideException(ex)
        Catch ex As GsApiException
            Gs_Cmn.WriteLog(ex.Message, LogType.Warning)
            Throw New CrossRideException(ex)
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
            Throw New CrossRideException(ex)
        Finally
            table?.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' A file is added or updated. A folder is created if needed, then its subfolders and then its
    ''' files are uploaded under its id. The method returns True or throws.
    ''' </summary>
    Private Async Function Upload(ByVal parentSID As String, ByVal info As UploadObjectInfo, ByVal progress As DataGridViewProgressBarCell) As Task(Of Boolean)
        Try
            If info.IsFile Then
                ' An empty SID means a new file under parentSID; otherwise the existing file with
                ' that id is updated.
                Dim additionalUrl As String = If(String.IsNullOrWhiteSpace(info.SID), "api/file/add.do?", "api/file/update.do?")
                Using request As New PostDataMultiPart
                    If String.IsNullOrWhiteSpace(info.SID) Then
                        request.Add("fdrParentSid", parentSID)
                    Else
                        request.Add("fdrSid", info.SID)
                    End If
                    request.AddFile("uploadFile", info.FullName)
                    Dim argment As WebRequestArgument = TokenManager.CreateUploadArgment(additionalUrl, "Uploadfile", request, False)
                    Dim logstr As String = TokenManager.ToLogStringWithPOS("ファイル管理(アップロード)", additionalUrl, request.ToString(), False)
                    '返却値の取得
                    Dim resStr As String = Await TokenManager.GetResponseAsync(argment, logstr, False, True, False)
                    Dim xmlDoc As New Xml.XmlDocument
                    xmlDoc.LoadXml(resStr)
                    ' The upload counts as successful only when the second top-level node of the
                    ' XML reply reads "OK". Any other text is raised as GsApiException and wrapped
                    ' with this file's path below.
                    If Not xmlDoc.ChildNodes(1).InnerText.Equals("OK") Then
                        Throw New GsApiException(xmlDoc.ChildNodes(1).InnerText)
                    End If
                End Using
                ' One step per file sent, on the cell shared by the whole top-level item.
                progress.Value = CInt(progress.Value) + 1
            Else
                If String.IsNullOrWhiteSpace(info.SID) Then
                    Dim argment As WebRequestArgument
                    Dim logstr As String
                    Dim resStr As String
                    Dim writer As New Text.StringBuilder
                    ' The folder name is URL-encoded as UTF-8 so any characters survive the query
                    ' string.
                    writer.AppendFormat("fdrParentSid={0}&fdrName={1}", parentSID, System.Web.HttpUtility.UrlEncode(info.Name, System.Text.Encoding.UTF8))
                    argment = TokenManager.CreateDefaultArgument("api/file/addfolder.do?", "file", writer.ToString, False)
                    logstr = TokenManager.ToLogStringWithPOS("ファイル管理(ディレクトリ追加)", "api/file/addfolder.do?", writer.ToString, False)
                    resStr = Await TokenManager.GetResponseAsync(argment, logstr, False, True, False)
                    Using resTable As DataTable = Gs_Web.ConvertToDataTable(resStr, "Result", "")
                        If resTable Is Nothing Then
                            '返却値が取得できなかった場合はエラー
                            Dim errInfo2 As New CrossRideException()
                            errInfo2.Source = info.FullName
                            Throw errInfo2
                        End If
                        '正常終了の場合、返却値としてFdrSidが返却される（Add時のみ）
                        For Each resRow As DataRow In resTable.Rows
                            ' Only the first row is read. Its FdrSid becomes this folder's id and
                            ' the parent id for its children, and because it stays on the item, a
                            ' retry after a later failure does not create the folder again.
                            info.SID = resRow.Field(Of String)("FdrSid")
                            Exit For
                        Next
                    End Using
                End If
                ' Children are fresh items inheriting this folder's Command, so an overwrite
                ' choice made for a top-level folder applies to everything beneath it.
                Dim folders As List(Of UploadObjectInfo) = info.GetSubDirectories().Select(Function(i) New UploadObjectInfo(i) With {.Command = info.Command}).ToList()
                Dim files As List(Of UploadObjectInfo) = info.GetSubFiles().Select(Function(i) New UploadObjectInfo(i) With {.Command = info.Command}).ToList()
                ' Children are matched against the folder's current listing only when the
                ' Overwrite flag is set. Each child gets the largest matching id or an empty one,
                ' so unmatched children are added and matched ones updated.
                If info.Command.HasFlag(UploadCommand.Overwrite) Then
                    Dim listing As DataTable
                    Try
                        listing = Await GetDirectoryList(info.SID)
                    Catch ex4 As CrossRideException
                        ' The listing error is tagged with this folder's path before being
                        ' rethrown.
                        ex4.Source = info.FullName
                        Throw
                    End Try
                    Using source As DataTable = listing
                        folders.ForEach(Sub(f) f.SID = GetMaxSIDInSameName(source, f))
                        files.ForEach(Sub(f) f.SID = GetMaxSIDInSameName(source, f))
                    End Using
                End If
                'アップロード処理
                'サブフォルダ
                For Each f As UploadObjectInfo In folders
                    ' Subfolders go first, then files, all sharing the same progress cell.
                    Await Upload(info.SID, f, progress)
                Next
                'ファイル
                For Each f As UploadObjectInfo In files
                    Await Upload(info.SID, f, progress)
                Next
            End If

            ' Set only after the item and all its children succeed; this is what lets
            ' BtnUpload_Click skip the item on a retry and RefreshStatus count it.
            info.Result = True
            Return True
        Catch ex As CrossRideException
            ' An already wrapped error keeps the path of the innermost failing item.
            Throw
        Catch ex2 As GsApiTokenException
            ' Other errors are wrapped with this item's path; token errors log the whole
            ' exception, API errors only their message.
            Gs_Cmn.WriteLog(ex2, LogType.Warning)
            Dim errorInfo2 As New CrossRideException(ex2)
            errorInfo2.Source = info.FullName
            Throw errorInfo2
        Catch ex3 As GsApiException
            Gs_Cmn.WriteLog(ex3.Message, LogType.Warning)
            Dim errorInfo3 As New CrossRideException(ex3)
            errorInfo3.Source = info.FullName
            Throw errorInfo3
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
            Dim errorInfo As New CrossRideException(ex)
            errorInfo.Source = info.FullName
            Throw errorInfo
        End Try
    End Function
#End Region

End Class
End Namespace
