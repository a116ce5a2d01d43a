' A Windows Forms dialog that uploads local files and folders into a server folder through the
' file API behind TokenManager, asking at each name clash whether to add a new item or replace an
' existing one. PF_Init matches each dropped path by name against the server listing of the parent
' folder and fills dgvFileIf, whose columns also carry the path, parent SID, matching server rows,
' chosen update index, a sort key and an uploaded flag. m_enmDisplayMode drives LS_RefreshForm,
' which shows either the clash panel for the first row with matches or the plain add list. An
' upload copies the chosen rows into bgwUpload, whose progress reports flag finished rows so that
' the next refresh drops them; the form closes itself once a refresh finds no rows left.
Imports System.IO
Imports System.Xml
Imports System.Web

Namespace TELSALIA.CrossRide
''' <summary>
''' Callers pass the parent folder path, its SID and the dropped paths to the constructor, then call
''' PF_Init to fill the grid before the form is shown, because the Load handler lays out the rows
''' already present; the form also needs an Owner to centre on, and IsUpload reports afterwards what
''' kind of item went up.
''' </summary>
Public Class FILF0002

#Region "定数"

    ''' <summary>
    ''' TempInsert is what the code sets before a refresh; LS_DisplayInfo replaces it with
    ''' DragInsert or DragUpdate whenever the grid has rows, so Attach and Delete are offered only
    ''' while the grid is empty. The two Prog modes are set by a click on a clash entry and make
    ''' LS_RefreshForm keep the row visibility chosen there.
    ''' </summary>
    Private Enum DisplayMode

        ''' <summary>仮選択状態（ピックアップ処理中）</summary>
        TempInsert

        ''' <summary>ドラッグアンドドロップ中（登録）</summary>
        DragInsert

        ''' <summary>ドラッグアンドドロップ中（更新）</summary>
        DragUpdate

        ''' <summary>登録処理中</summary>
        DragUpdate_ProgIns

        ''' <summary>更新処理中</summary>
        DragUpdate_ProgUpd

    End Enum

#End Region

#Region "変数"

    ''' <summary>親フォルダパス</summary>
    Private m_strParentDirPath As String

    ''' <summary>親フォルダSID</summary>
    Private m_strParentDirSID As String

    ''' <summary>アップロード元ファイルパス</summary>
    Private m_strDragFilePath() As String

    ''' <summary>表示モード</summary>
    Private m_enmDisplayMode As DisplayMode

    ''' <summary>アップロード中の失敗情報</summary>
    Private m_strUpErrFilePath As String

    ''' <summary>情報閲覧処理中フラグ</summary>
    Private m_blnIsViewProc As Boolean = False

    ''' <summary>処理状態が中の場合のアイコン</summary>
    Private m_bitProcessing As Bitmap

    ' 2013/10 対応
    Private _TokenManager As New clsTokenManager With {.Owner = Me, .IsUpdateXML = True}
    ''' <summary>2013/10 ファイル操作API対応</summary>
    '''<remarks></remarks>
    Public ReadOnly Property TokenManager() As clsTokenManager
        Get
            ' Every server request in this form goes through this one instance; FormClosing
            ' disposes it.
            Return _TokenManager
        End Get
    End Property

    Protected ReadOnly Property GS_WEB() As clsGS_WEB
        Get
            ' Each request passes its relative API path through GetUrl of this object to get the
            ' address it posts to.
            Return _TokenManager.MainGsWeb
        End Get
    End Property

    ''' <summary>最大ファイルサイズ（バイト）</summary>
    Public MaxFileSizeByte As Long

    ''' <summary>
    ''' Written only in bgwUpload_DoWork after an item succeeds, so it stays 0 if nothing went up.
    ''' </summary>
    Dim _IsUpload As Integer = 0
    Public ReadOnly Property IsUpload() As Integer
        Get
            Return _IsUpload
        End Get
    End Property

#End Region

#Region "Form基本動作"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="p_strParentDirPath"><see cref="String"/> 親フォルダのパス</param>
    ''' <param name="p_strParentDirSID"><see cref="String"/> 親フォルダSID</param>
    ''' <param name="p_strDragFilePath"><see cref="String()"/> アップロード元ファイルパス</param>
    ''' <remarks></remarks>
    Public Sub New(p_strParentDirPath As String, p_strParentDirSID As String, p_strDragFilePath() As String)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_strParentDirPath = p_strParentDirPath
        ' Only stored here; PF_Init turns the paths into grid rows, and the Load handler shows the
        ' folder path in lblFolder.
        m_strParentDirSID = p_strParentDirSID
        m_strDragFilePath = p_strDragFilePath

    End Sub

    ''' <summary>
    ''' フォーム起動時処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="EventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub FILF0002_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Double buffering together with UserPaint and AllPaintingInWmPaint lets the Paint handler
        ' redraw the animated processing icon on every frame without flicker.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        lblFolder.Text = m_strParentDirPath & " /"
        ' LS_RefreshForm(True) shows the form even with an empty grid, whereas a later refresh
        ' that finds no rows closes it.
        m_enmDisplayMode = DisplayMode.TempInsert

        LS_RefreshForm(True)

    End Sub

    ''' <summary>
    ''' フォーム閉じる時
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="FormClosingEventArgs"/></param>
    ''' <remarks>2013/10 対応</remarks>
    Private Sub FILF0002_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path: the Cancel button, a refresh that finds the grid empty, or a
        ' cancelled worker.
        TokenManager.Dispose()
    End Sub

#End Region

#Region "ボタンイベント"

    ''' <summary>
    ''' ファイル追加またはファイル更新ボタン押下処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="EventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        ' In the add list each row keeps the GSUI value of -1 from LF_SetFileInfoRow, so the
        ' worker adds every row under the parent folder SID.
        If dgvFileIf.RowCount <= 0 Then
            clsCOMMON.ShowMessageBox(Me, "ファイルを選択してください。", "エラー", MessageBoxIcon.Error)
            Return
        End If
        Try
            For intLoop As Integer = 0 To dgvFileIf.RowCount - 1
                ' All rows are validated before anything is sent; the first file whose name is too
                ' long or whose size is too large shows its message and aborts the whole batch
                ' while the form is still unlocked.
                If Not LF_InitListProgress(intLoop) Then Return
            Next intLoop
            dgvFileIf.ClearSelection()
            LS_LockForm(True)
            ' Passing the last index makes LS_CallUpload copy rows 0 through RowCount - 1 to the
            ' worker.
            LS_CallUpload(dgvFileIf.RowCount - 1)
        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            ' Without this the form would stay disabled after a failure that happens before the
            ' worker starts.
            LS_LockForm(False)
        End Try

    End Sub

    ''' <summary>
    ''' アタッチボタン押下時処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="EventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub btnAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttach.Click
        Try
            ofdAttach.Title = "ファイルの追加"
            ofdAttach.FileName = ""
            ofdAttach.Filter = "すべてのファイル (*.*)|*.*"
            If ofdAttach.ShowDialog(Me) <> DialogResult.OK Then
                Return
            End If

            ' Rows added here get an empty match array, so they count as new items without
            ' consulting the server listing; because only PF_Init sorts the grid, they stay
            ' appended at the end.
            For Each strFile As String In ofdAttach.FileNames
                LF_SetFileInfoRow(strFile, New DataRow() {})
                ' LF_SetFileInfoRow adds each row hidden, and LS_DisplayInfo, which otherwise
                ' makes rows visible, does not run after an attach.
                dgvFileIf.Rows(dgvFileIf.RowCount - 1).Visible = True
            Next strFile
        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub

    ''' <summary>
    ''' ファイル削除ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="EventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeList.Click
        If dgvFileIf.SelectedRows.Count <= 0 Then
            Return
        End If
        Try
            ' The selection is walked from its end because each Remove shrinks SelectedRows and
            ' would shift the indices still to be visited.
            For intLoop As Integer = dgvFileIf.SelectedRows.Count - 1 To 0 Step -1
                dgvFileIf.Rows.Remove(dgvFileIf.SelectedRows(intLoop))
            Next intLoop
        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>
    ''' ファイル情報選択時
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="EventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub uclFileInfo_FileClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Raised by a UFileInfo entry in the clash panel; an entry with an empty SID stands for
        ' adding a new item, and any other SID names the server item to replace.
        Dim uclInfo As UFileInfo = DirectCast(sender, UFileInfo)
        Dim drwUpdTarget As DataRow()
        ' Starts at -1 so that the first row's lookup searches by SID; LF_GetUpdateGsIndex then
        ' stores the index it found here and reuses it for the later rows.
        Dim intUpdateIndex As Integer = -1
        ' Ends as the index of the last chosen row; rows 0 through this index are uploaded.
        Dim intUpEndIndex As Integer = 0

        Try
            For intLoop As Integer = 0 To dgvFileIf.RowCount - 1
                drwUpdTarget = DirectCast(dgvFileIf(dgcGSDT.Index, intLoop).Value, DataRow())

                ' 対象がドラッグ中の１行目またはすべてに適用選択ON
                If intLoop = 0 Or (cbxIsSame.Checked = True And drwUpdTarget.Length > 0) Then
                    ' Only row 0, whose clash is on screen, is prepared, plus every later row that
                    ' also has server matches when the apply-to-all box is checked; each prepared
                    ' row is validated first, and a failure stops the click.
                    If Not LF_InitListProgress(intLoop) Then Return

                    If uclInfo.SID.Length = 0 Then
                        ' -1 makes the worker add the item under the parent SID even though an
                        ' item with the same name exists.
                        dgvFileIf(dgcGSUI.Index, intLoop).Value = -1
                    Else
                        ' Example: the user clicks the server item at index 1 of row 0's matches;
                        ' a later row with three matches also uses index 1, while a row with only
                        ' one match uses index 0.
                        dgvFileIf(dgcGSUI.Index, intLoop).Value = LF_GetUpdateGsIndex(intUpdateIndex, drwUpdTarget, uclInfo.SID)
                    End If

                    dgvFileIf.Rows(intLoop).Visible = True
                    intUpEndIndex = intLoop
                Else
                    ' Matched rows sort ahead of unmatched ones, so the rows chosen here form the
                    ' block 0 to intUpEndIndex that LS_CallUpload copies, and the rows hidden here
                    ' lie after it.
                    dgvFileIf.Rows(intLoop).Visible = False
                End If
            Next intLoop

            If uclInfo.SID.Length = 0 Then
                ' The Prog modes stop LS_RefreshForm from rebuilding the clash panel, which would
                ' make every row visible again, and they label the insert button as add or update.
                m_enmDisplayMode = DisplayMode.DragUpdate_ProgIns
            Else
                m_enmDisplayMode = DisplayMode.DragUpdate_ProgUpd
            End If

            ' The refresh lays the form out as the progress list: pnlUpdate and pnlUpInfo are
            ' hidden and pnlInsert is shown.
            LS_RefreshForm(False)

            ' ClearSelection, together with the lock's matching selection colours, keeps rows from
            ' looking selected while ProgressChanged moves the current row.
            dgvFileIf.ClearSelection()
            LS_LockForm(True)
            LS_CallUpload(intUpEndIndex)

        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            LS_LockForm(False)
        End Try

    End Sub

    ''' <summary>
    ''' スキップボタン押下時処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="EventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub btnSkipOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkipOn.Click

        Try
            ' ドラッグ中の１行目の削除
            dgvFileIf.Rows.RemoveAt(0)
            ' Removing row 0 drops the clash on screen without uploading it; TempInsert makes the
            ' refresh recompute the mode, which shows the next row with matches or the add list,
            ' and the refresh closes the form if no rows are left.
            m_enmDisplayMode = DisplayMode.TempInsert

            LS_RefreshForm(False)

        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub

    ''' <summary>
    ''' キャンセルボタン押下時処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="EventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

#End Region

#Region "ドラッグアンドドロップイベント"

    ''' <summary>
    ''' グリッドにファイルをドラッグ時処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="DragEventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub dgvFileIf_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvFileIf.DragEnter

        ' Only FileDrop data gets the Copy effect; the DragDrop handler still filters the paths it
        ' receives.
        Try
            '送られてきているオブジェクトのフォーマットを取得
            'ドラッグされてきたデータがFileDrop形式か調べる
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                'ドラッグされてきたデータがファイルならばコピー操作とする
                e.Effect = DragDropEffects.Copy
            Else
                'ファイル以外は無効にする
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_Error)
        End Try

    End Sub

    ''' <summary>
    ''' グリッドにファイルドロップ時処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="DragEventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub dgvFileIf_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvFileIf.DragDrop

        Dim strFilePaths As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        Try
            For Each strFilePath As String In strFilePaths
                ' File.Exists is False for directories, so folders dropped on the open dialog are
                ' ignored; folders reach the grid only through the constructor's paths.
                If System.IO.File.Exists(strFilePath) Then
                    LF_SetFileInfoRow(strFilePath, New DataRow() {})
                    dgvFileIf.Rows(dgvFileIf.RowCount - 1).Visible = True
                End If
            Next
        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_Error)
        End Try

    End Sub

#End Region

#Region "描画関連"

    ''' <summary>
    ''' 再描画イベント時処理（右上アイコン処理中アニメーション設定）
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="PaintEventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub FILF0002_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        ' UpdateFrames moves the animated image to its current frame before drawing; the icon sits
        ' 10 pixels to the right of pnlUpdate at y 16. This handler is attached only while
        ' LS_SetProcessing has the animation running.
        ImageAnimator.UpdateFrames(m_bitProcessing)
        e.Graphics.DrawImage(m_bitProcessing, pnlUpdate.Location.X + pnlUpdate.Width + 10, 16)

    End Sub

    ''' <summary>
    ''' ImageAnimator calls this on each frame change, and Invalidate queues the repaint in which
    ''' FILF0002_Paint draws the new frame.
    ''' </summary>
    Private Sub m_bitProcessing_FrameChanged(ByVal o As Object, ByVal e As EventArgs)
        Invalidate()
    End Sub

#End Region

#Region "Web処理"

#Region "アップロード処理"

    ''' <summary>
    ''' アップロード処理
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="DoWorkEventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub bgwUpload_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUpload.DoWork

        ' The rows are detached copies made by LS_CallUpload. This handler runs on the worker
        ' thread and reads only those copies, and every change to the grid goes through
        ' ReportProgress to the UI thread.
        Dim aryUpRow As DataGridViewRow() = DirectCast(e.Argument, DataGridViewRow())
        Dim intUpKind As Integer = 0
        Dim blnIsResult As Boolean
        Dim drwGsData() As DataRow
        Dim intUpdateTgtIdx As Integer
        Dim strLocalPath As String
        Dim strUpdParentSID As String

        Try
            For intLoop As Integer = 0 To aryUpRow.Length - 1
                blnIsResult = False
                strLocalPath = aryUpRow(intLoop).Cells(dgcPATH.Index).Value.ToString
                drwGsData = DirectCast(aryUpRow(intLoop).Cells(dgcGSDT.Index).Value, DataRow())
                ' A GSUI value below 0 means add; otherwise it indexes drwGsData, the server items
                ' with the same name.
                intUpdateTgtIdx = DirectCast(aryUpRow(intLoop).Cells(dgcGSUI.Index).Value, Integer)

                ' Set before the call so that a failure or an exception leaves the failing path
                ' for LS_Server_Error_Upload; the folder helpers overwrite it with nested paths as
                ' they go.
                m_strUpErrFilePath = strLocalPath

                ' Progress 1 counts the item as started and 9 later marks it done. The user state
                ' is intLoop, which equals the grid row index because the copies keep the grid's
                ' row order.
                bgwUpload.ReportProgress(1, intLoop)

                ' 登録の場合
                If intUpdateTgtIdx < 0 Then
                    ' Adding goes under the parent folder SID stored with the row.
                    strUpdParentSID = aryUpRow(intLoop).Cells(dgcPSID.Index).Value.ToString
                Else
                    ' Updating uses the chosen server item's own FdrSid: update.do receives it as
                    ' fdrSid for a file, and LF_UpdateFolder lists its contents for a folder.
                    strUpdParentSID = drwGsData(intUpdateTgtIdx).Item("FdrSid").ToString
                End If

                ' Any path that is not an existing file is handled as a folder.
                If File.Exists(strLocalPath) Then
                    blnIsResult = LF_GSUpload(intUpdateTgtIdx < 0, strLocalPath, strUpdParentSID)
                    ' intUpKind keeps the highest kind seen: 1 for a file, 2 for a folder. It is
                    ' copied to IsUpload only after the item succeeds. IsUpload thus reads 0 when
                    ' nothing went up, 1 for files only and 2 once a folder went up.
                    If intUpKind < 1 Then
                        intUpKind = 1
                    End If
                Else
                    If intUpdateTgtIdx < 0 Then
                        blnIsResult = LF_InsertFolder(strUpdParentSID, strLocalPath, intLoop)
                    Else
                        blnIsResult = LF_UpdateFolder(strUpdParentSID, strLocalPath, intUpdateTgtIdx, intLoop)
                    End If
                    If intUpKind < 2 Then
                        intUpKind = 2
                    End If
                End If

                ' The first failed item ends the loop with Result False, and later rows are not
                ' tried; rows already reported with 9 stay flagged as uploaded.
                If blnIsResult Then
                    m_strUpErrFilePath = ""
                    _IsUpload = intUpKind
                    bgwUpload.ReportProgress(9, intLoop)
                Else
                    e.Result = False
                    Return
                End If
            Next intLoop

            e.Result = True

        Catch ex As Exception
            ' Rethrowing ends the worker, and BackgroundWorker hands the exception to
            ' RunWorkerCompleted as e.Error.
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' アップロード処理時
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="ProgressChangedEventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub bgwUpload_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwUpload.ProgressChanged

        ' UserState is the row index sent by DoWork or by the folder helpers; a negative index is
        ' ignored.
        Dim intTgtRow As Integer = Convert.ToInt32(e.UserState)

        If intTgtRow < 0 Then Return

        ' 9 sets the uploaded flag that LS_RefreshForm uses to remove the row.
        If e.ProgressPercentage = 9 Then
            dgvFileIf(dgcFGUP.Index, intTgtRow).Value = "1"
        End If

        ' STAT is a running total raised by each report's ProgressPercentage, which here is a step
        ' count rather than a percentage: 1 per started item or folder entry, and 9 at completion.
        ' Example: a new folder holding two files reports 1, 1, 1 and then 9, adding 12.
        dgvFileIf(dgcSTAT.Index, intTgtRow).Value = Convert.ToInt32(dgvFileIf(dgcSTAT.Index, intTgtRow).Value) + e.ProgressPercentage

        ' 更新処理状況行表示
        dgvFileIf.CurrentCell = dgvFileIf.CurrentCell.DataGridView(0, intTgtRow)
        ' Moves the current cell to the row in progress and selects it, which scrolls that row
        ' into view; LS_CallUpload sets a current cell first because CurrentCell must not be
        ' Nothing here.
        dgvFileIf.CurrentRow.Selected = True

    End Sub

    ''' <summary>
    ''' アップロード処理完了時
    ''' </summary>
    ''' <param name="sender"><see cref="Object"/></param>
    ''' <param name="e"><see cref="RunWorkerCompletedEventArgs"/></param>
    ''' <remarks></remarks>
    Private Sub bgwUpload_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUpload.RunWorkerCompleted

        Dim blnUploadError As Boolean = False

        Try

            ' キャンセル処理
            If e.Cancelled = True Then
                ' A cancelled run closes the dialog outright.
                Close()
                Return

                ' 例外処理
            ElseIf e.Error IsNot Nothing _
                    OrElse e.Result Is Nothing _
                    OrElse Convert.ToBoolean(e.Result) = False Then

                ' An exception, a missing result and a False result all end here, and e.Error is
                ' Nothing for a False result. Rows already uploaded keep their flag but stay
                ' listed until the next refresh.
                LS_Server_Error_Upload(e.Error)
                LS_LockForm(False)
                Return

            End If

            LS_LockForm(False)

            ' On success the mode is reset, so the refresh drops the uploaded rows, recomputes the
            ' mode from the rows left and closes the form when none remain.
            m_enmDisplayMode = DisplayMode.TempInsert
            LS_RefreshForm(False)

        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function PF_Init() As Boolean

        Dim drwSearchGS() As DataRow
        Dim strWork As String

        Try
            ' Clears any rows, then fetches the parent folder's listing once and matches each path
            ' against it by exact name.
            dgvFileIf.RowCount = 0
            Using dtbGsInfo As DataTable = LF_GSGetInfo(m_strParentDirSID)
                For Each strDragFilePath As String In m_strDragFilePath

                    ' Stays empty when the listing came back as Nothing, and each path then counts
                    ' as new.
                    drwSearchGS = New DataRow() {}
                    ' GSデータから情報を抽出
                    If dtbGsInfo IsNot Nothing Then
                        ' Single quotes are doubled for the DataTable.Select expression syntax;
                        ' example: a name it's.txt becomes FdrName='it''s.txt'.
                        strWork = "FdrName='" & System.IO.Path.GetFileName(strDragFilePath).Replace("'", "''") & "'"
                        drwSearchGS = dtbGsInfo.Select(strWork)
                    End If

                    LF_SetFileInfoRow(strDragFilePath, drwSearchGS)

                Next strDragFilePath
            End Using

            ' Sorts by the key built in LF_SetFileInfoRow so that rows with server matches come
            ' first; only this call sorts the grid, and rows added later are appended.
            dgvFileIf.Sort(dgvFileIf.Columns(dgcSORT.Index), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' フォーム表示に必要な情報の設定（テキストおよびウィンドウサイズなど）
    ''' </summary>
    ''' <param name="p_blnLoad"><see cref="Boolean"/> 起動時処理であれば <c>True</c></param>
    ''' <remarks></remarks>
    Private Sub LS_RefreshForm(ByVal p_blnLoad As Boolean)

        Try
            ' Walks backwards so that RemoveAt does not shift the rows still to be checked; rows
            ' whose uploaded flag is "1" are removed.
            For i As Integer = dgvFileIf.RowCount - 1 To 0 Step -1
                If dgvFileIf(dgcFGUP.Index, i).Value IsNot Nothing AndAlso dgvFileIf(dgcFGUP.Index, i).Value.Equals("1") Then
                    dgvFileIf.Rows.RemoveAt(i)
                End If
            Next i

            ' On load the form is shown even with no rows; on any later refresh an empty grid
            ' closes it.
            If p_blnLoad Or dgvFileIf.RowCount > 0 Then
                ' The form stays hidden while its panels are rebuilt and resized, then it is shown
                ' again.
                Me.Opacity = 0
                Me.Visible = False

                ' 2013/10 再描画処理
                Me.Refresh()

                ' The Prog modes skip LS_DisplayInfo, which would reset the mode and the row
                ' visibility chosen through the clicked clash entry.
                If m_enmDisplayMode <> DisplayMode.DragUpdate_ProgIns And m_enmDisplayMode <> DisplayMode.DragUpdate_ProgUpd Then
                    LS_DisplayInfo()
                End If

                LS_DisplayInfo_Visible()

                Me.Visible = True
                Me.Opacity = 100
                Me.Activate()

                ' 2013/10 再描画処理
                Me.Refresh()
            Else
                ' 閉じる
                Me.Close()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 情報をクリアします
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LS_ClearForm()

        ' Clears the previous clash entries and captions and unchecks apply-to-all, so each clash
        ' shown starts with that box off.
        pnlUpInfo.Controls.Clear()
        lblUpCap1.Text = ""
        lblUpCap2.Text = ""
        cbxIsSame.Checked = False

    End Sub

    ''' <summary>
    ''' フォルダ一覧を取得します
    ''' </summary>
    ''' <param name="p_strDirSid"><see cref="String"/> フォルダSID</param>
    ''' <returns><see cref="DataTable"/></returns>
    ''' <remarks></remarks>
    Private Function LF_GSGetInfo(ByVal p_strDirSid As String) As DataTable

        Dim strLogContent As String
        Dim strResponseBody As String
        Dim dtbResult As DataTable = Nothing

        strLogContent = String.Empty
        strResponseBody = String.Empty

        Try

            ' strLogContent holds the log's title, URL: and POS: lines.
            ' The address is the second argument.
            strLogContent = String.Format("{0}{1}URL:{2}{1}POS:fdrSid={3}{1}", "ファイル管理情報取得", Environment.NewLine, GS_WEB.GetUrl("api/file/dirlist.do?"), p_strDirSid)

            ' The body is fdrSid followed by the SID as given, sent as ASCII bytes; the response
            ' is XML text.
            strResponseBody = TokenManager.GetHttpWebResponse(strLogContent, GS_WEB.GetUrl("api/file/dirlist.do?"), "Getfile", System.Text.Encoding.ASCII.GetBytes(String.Format("fdrSid={0}", p_strDirSid)))

            Using dtsGsData As New DataSet
                Using sr As New System.IO.StringReader(strResponseBody)
                    ' InferSchema builds tables from the nesting of the XML elements; the listing
                    ' rows that callers read (FdrSid, FdrName, FdrKbn, FileSize, FdrEdate) come
                    ' from the second table.
                    dtsGsData.ReadXml(XmlReader.Create(sr, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Parse, .XmlResolver = Nothing}), XmlReadMode.InferSchema)
                    ' With fewer than two tables, Nothing is returned, and callers treat Nothing
                    ' as no matches.
                    If dtsGsData.Tables.Count > 1 Then
                        ' Copy keeps the table usable after the Using blocks dispose the DataSet;
                        ' LF_UpdateFolder disposes its copy itself.
                        dtbResult = dtsGsData.Tables(1).Copy
                    End If
                End Using
            End Using

        Catch ex As Exception
            Throw
        End Try

        Return dtbResult

    End Function

    ''' <summary>
    ''' ファイルの情報を追加します
    ''' </summary>
    ''' <param name="p_strPath"><see cref="String"/> ファイル/フォルダのパス</param>
    ''' <param name="p_drwGsData">p_drwGsData ファイル/フォルダ情報</param>
    ''' <remarks></remarks>
    Private Sub LF_SetFileInfoRow(ByVal p_strPath As String, ByVal p_drwGsData() As DataRow)
        Dim intRow As Integer
        Dim strSort As String
        Dim intValid As Integer
        Dim intSort As Integer
        ' The row is appended hidden, and callers set visibility: LS_DisplayInfo shows every row,
        ' while the attach and drop handlers show the new row.
        dgvFileIf.RowCount += 1
        intRow = dgvFileIf.RowCount - 1
        dgvFileIf.Rows(intRow).Visible = False

        ' アイコン取得
        If File.Exists(p_strPath) Then
            dgvFileIf(dgcICON.Index, intRow).Value = My.Resources.icon_file_list
        Else
            dgvFileIf(dgcICON.Index, intRow).Value = My.Resources.icon_folder_list
        End If
        DirectCast(dgvFileIf(dgcICON.Index, intRow), DataGridViewImageCell).ValueIsIcon = False

        dgvFileIf(dgcNAME.Index, intRow).Value = " " & System.IO.Path.GetFileName(p_strPath)
        dgvFileIf(dgcSTAT.Index, intRow).Value = Nothing
        ' Every row starts under the dialog's parent folder SID, and the GSUI value of -1 means
        ' add unless a click on a clash entry sets an index.
        dgvFileIf(dgcPSID.Index, intRow).Value = m_strParentDirSID
        dgvFileIf(dgcPATH.Index, intRow).Value = p_strPath
        dgvFileIf(dgcGSDT.Index, intRow).Value = p_drwGsData
        dgvFileIf(dgcGSUI.Index, intRow).Value = -1

        ' 表示順の決定
        strSort = ""
        ' The key is one digit, then ten digits, then the path. The digit is 0 for a folder with
        ' matches, 1 for a file with matches, 2 for a new folder and 3 for a new file. The ten
        ' digits are Integer.MaxValue minus the match count, so more matches sort first within the
        ' same digit. Example: a file with two matches gives "1" & "2147483645" & path.
        intValid = 0
        intSort = 0
        If p_drwGsData.Length = 0 Then
            intValid = 2
        End If
        If File.Exists(p_strPath) Then
            intSort = 1
        End If
        strSort &= (intValid + intSort).ToString

        strSort &= (Integer.MaxValue - p_drwGsData.Length).ToString.PadLeft(Integer.MaxValue.ToString.Length, "0"c)
        strSort &= p_strPath

        dgvFileIf(dgcSORT.Index, intRow).Value = strSort

    End Sub

    ''' <summary>
    ''' ドラッグ中の情報詳細を、情報表示パネルへ表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LS_DisplayInfo()

        Dim strDragPath As String
        Dim drwGsData As DataRow()
        Dim intTitleH As Integer
        Dim strTitle As String
        Dim drwSingle As DataRow

        Try
            ' 表示内容のクリア
            LS_ClearForm()

            ' Each row visited is made visible. The mode becomes DragInsert for each row without
            ' matches and DragUpdate at the first row with matches, where the loop stops.
            ' uclFileInfo_FileClicked and btnSkipOn act on row 0, which is this row as long as
            ' matched rows precede the others, as the sort in PF_Init arranges.
            For Each drTgtRow As DataGridViewRow In dgvFileIf.Rows
                drTgtRow.Visible = True
                strDragPath = drTgtRow.Cells(dgcPATH.Index).Value.ToString
                drwGsData = DirectCast(drTgtRow.Cells(dgcGSDT.Index).Value, DataRow())

                If drwGsData.Length = 0 Then
                    m_enmDisplayMode = DisplayMode.DragInsert
                Else
                    m_enmDisplayMode = DisplayMode.DragUpdate

                    strTitle = ""
                    intTitleH = 0
                    ' ドラッグ中のファイルがフォルダなのかファイルなのかを判定し表示
                    If File.Exists(strDragPath) Then
                        strTitle = "ファイル"
                    Else
                        strTitle = "フォルダ"
                    End If
                    lblUpCap1.Text = "このフォルダには同じ名前の" & strTitle & "が既にあります。"
                    lblUpCap2.Text = "更新する" & strTitle & "をクリックしてください。"

                    ' One add-new entry with an empty SID comes first, then one entry for each
                    ' server item of that name, stacked by intTitleH.
                    LF_AddUpdateFileInfo(strDragPath, strTitle, Nothing, intTitleH)
                    For Each drwSingle In drwGsData
                        LF_AddUpdateFileInfo(strDragPath, strTitle, drwSingle, intTitleH)
                    Next drwSingle
                    Exit For
                End If
            Next drTgtRow

            If m_enmDisplayMode = DisplayMode.DragUpdate Then
                Me.Text = "ファイル更新"
            Else
                Me.Text = "ファイル追加"
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' ドラッグ中のファイル詳細を、上部更新部分のパネルへ設定します。パネルサイズ<br/>
    ''' あわせてコントロールを表示します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LS_DisplayInfo_Visible()

        Dim intWidth As Integer
        Dim intHeight As Integer

        Try

            ' Anchors are reduced to Top and Left while the client size changes, so the panels
            ' keep their size; at the end they are widened again so that they follow later
            ' resizing by the user.
            pnlInsert.Anchor = AnchorStyles.Top Or AnchorStyles.Left
            pnlUpdate.Anchor = AnchorStyles.Top Or AnchorStyles.Left
            pnlUpInfo.Anchor = AnchorStyles.Top Or AnchorStyles.Left

            pnlInsert.Visible = False
            btnInsert.Visible = False
            btnAttach.Visible = False
            btnDeList.Visible = False
            pnlUpdate.Visible = False
            pnlUpInfo.Visible = False
            btnSkipOn.Visible = False
            cbxIsSame.Visible = False

            If m_enmDisplayMode = DisplayMode.DragUpdate Then
                ' Skip and apply-to-all appear only when row 1 also has server matches, that is,
                ' when another clash follows this one.
                If dgvFileIf.RowCount > 1 AndAlso DirectCast(dgvFileIf(dgcGSDT.Index, 1).Value, DataRow()).Length > 0 Then
                    cbxIsSame.Visible = True

                    btnSkipOn.Visible = True
                End If

                pnlUpdate.Visible = True
                pnlUpdate.Location = New System.Drawing.Point(12, 12)

                pnlUpInfo.Visible = True
                pnlUpInfo.Location = New System.Drawing.Point(12, pnlUpdate.Location.X + pnlUpdate.Height)

                ' The width is the panel width plus its left margin on both sides.
                intWidth = pnlUpInfo.Location.X * 2 + pnlUpInfo.Width
                intHeight = pnlUpdate.Location.Y + pnlUpdate.Height + pnlUpInfo.Height
            Else
                ' Menu表示
                If m_enmDisplayMode = DisplayMode.DragUpdate_ProgUpd Then
                    btnInsert.Text = "    ファイル更新"
                Else
                    btnInsert.Text = "    ファイル追加"
                End If

                btnInsert.Visible = True
                If m_enmDisplayMode = DisplayMode.TempInsert Then
                    btnAttach.Visible = True
                    btnDeList.Visible = True
                Else
                    ' 処理済み選択不可
                    dgvFileIf.Dock = DockStyle.Fill
                End If
                ' Menu表示
                pnlInsert.Visible = True
                pnlInsert.Location = New System.Drawing.Point(4, 4)

                intWidth = pnlInsert.Location.X * 2 + pnlInsert.Width
                intHeight = pnlInsert.Location.Y + pnlInsert.Height
            End If

            ' The height of pnlAction plus 20 pixels is added, and the total is capped at the
            ' working area of the form's screen minus 100.
            intHeight = intHeight + (pnlAction.Height + 20)
            If intHeight > (Screen.GetWorkingArea(Me).Height - 100) Then
                intHeight = Screen.GetWorkingArea(Me).Height - 100
            End If

            Me.ClientSize = New System.Drawing.Size(intWidth, intHeight)
            Me.StartPosition = FormStartPosition.Manual
            ' Centres the form over Owner using integer division; Owner must be set, or this line
            ' throws.
            Me.Location = New System.Drawing.Point(Owner.Location.X + (Owner.Width - Me.Width) \ 2, Owner.Location.Y + (Owner.Height - Me.Height) \ 2)

            ' アンカー設定の再構築
            pnlInsert.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            pnlUpdate.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            pnlUpInfo.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 情報を情報表示パネルへ追加表示します
    ''' </summary>
    ''' <param name="p_strPath"><see cref="String"/> ドラッグアンドドロップによるアップロードファイルのパス</param>
    ''' <param name="p_strTitle"><see cref="String"/> ドラッグアンドドロップファイルの種類（ファイル/フォルダ）</param>
    ''' <param name="p_drwInfo"><see cref="DataRow"/> 表示対象データ（表示ファイル情報）</param>
    ''' <param name="r_intHeight"><see cref="Integer"/> 高さ（ByRef）</param>
    ''' <remarks></remarks>
    Private Sub LF_AddUpdateFileInfo(ByVal p_strPath As String, ByVal p_strTitle As String, ByVal p_drwInfo As DataRow, ByRef r_intHeight As Integer)

        Dim uclInfo As New UFileInfo

        ' Nothing makes the add-new entry, described from the local item; a server row makes a
        ' replace entry that carries that item's FdrSid, which uclFileInfo_FileClicked later
        ' reads.
        If p_drwInfo Is Nothing Then

            uclInfo.Caption = "新規に追加する"
            uclInfo.Address = System.IO.Path.GetDirectoryName(p_strPath)
            If IO.File.Exists(p_strPath) Then
                Dim fiInfo As New FileInfo(p_strPath)
                uclInfo.FileSize = clsCOMMON.GetDisplayFileSize(fiInfo.Length)
                uclInfo.UpDayTime = fiInfo.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss")
            Else
                uclInfo.FileSize = ""
                uclInfo.UpDayTime = IO.Directory.GetLastWriteTime(p_strPath).ToString("yyyy/MM/dd HH:mm:ss")
            End If

        Else
            uclInfo.SID = p_drwInfo.Item("FdrSid").ToString
            uclInfo.Caption = "サーバー上の" & p_strTitle & "をコピー元の" & p_strTitle & "で置き換える"
            uclInfo.Address = m_strParentDirPath
            If Convert.ToInt32(p_drwInfo.Item("FdrKbn")) = 1 Then
                uclInfo.FileSize = clsCOMMON.GetDisplayFileSize(Convert.ToInt32(p_drwInfo.Item("FileSize")))
            Else
                uclInfo.FileSize = ""
            End If
            uclInfo.UpDayTime = p_drwInfo.Item("FdrEdate").ToString
        End If
        uclInfo.FilePath = p_strPath
        uclInfo.Size = New System.Drawing.Size(pnlUpInfo.Width, uclInfo.Height)
        ' r_intHeight is the running bottom edge: each entry is placed there, pnlUpInfo grows to
        ' include it, and the caller's counter advances by the entry's height.
        uclInfo.Location = New System.Drawing.Point(0, r_intHeight)
        ' A click on any entry starts the upload through uclFileInfo_FileClicked.
        AddHandler uclInfo.FileClicked, AddressOf uclFileInfo_FileClicked
        pnlUpInfo.Controls.Add(uclInfo)
        pnlUpInfo.Size = New System.Drawing.Size(pnlUpInfo.Width, r_intHeight + uclInfo.Height)
        r_intHeight = r_intHeight + uclInfo.Height

    End Sub

    ''' <summary>
    ''' アップロード処理開始前のタスク数をセットします
    ''' </summary>
    ''' <param name="p_intRow"><see cref="Integer"/> 対象行Index</param>
    ''' <returns><see cref="Boolean"/></returns>
    ''' <remarks></remarks>
    Private Function LF_InitListProgress(ByVal p_intRow As Integer) As Boolean

        Dim strTgtPath As String = dgvFileIf(dgcPATH.Index, p_intRow).Value.ToString
        Dim clmProgress As DataGridViewProgressBarCell

        ' The maximum is 2 as a base, plus 1 for a file or the result of LF_GetAllFileCount for a
        ' folder. Example: a folder holding two files and a subfolder with one file counts 1 + 2 +
        ' (1 + 1) = 5, so the maximum is 7.
        clmProgress = DirectCast(dgvFileIf(dgcSTAT.Index, p_intRow), DataGridViewProgressBarCell)
        clmProgress.Minimum = 0
        clmProgress.Maximum = 2
        clmProgress.Value = 0

        Dim intWork As Integer

        If File.Exists(strTgtPath) Then
            ' ファイルの処理数
            If Not LF_CheckFileInfo(strTgtPath) Then Return False
            clmProgress.Maximum += 1
        Else

            ' フォルダの処理数
            intWork = LF_GetAllFileCount(strTgtPath)
            ' -1 means that some file in the tree failed the check.
            If intWork < 0 Then Return False
            clmProgress.Maximum += intWork
        End If

        Return True

    End Function

    ''' <summary>
    ''' アップロード処理の呼び出し
    ''' </summary>
    ''' <param name="p_intUpEndIndex"><see cref="Integer"/> アップロード処理を行う最終列Index（=処理を行う件数）</param>
    ''' <remarks>startIndexはdgvFileIfが保証する</remarks>
    Private Sub LS_CallUpload(ByVal p_intUpEndIndex As Integer)


        Dim alsUpRow As New List(Of DataGridViewRow)
        Dim drwTgtRow As DataGridViewRow

        Try
            ' A current cell is set first because ProgressChanged reaches the grid through
            ' CurrentCell; this also needs the grid to have at least one row.
            dgvFileIf.CurrentCell = dgvFileIf(0, 0)
            dgvFileIf.CurrentRow.Selected = True

            For intLoop As Integer = 0 To p_intUpEndIndex
                ' A cloned row is detached from the grid, and the cell values are copied in one by
                ' one so that the worker sees each row's path, matches and GSUI value.
                drwTgtRow = DirectCast(dgvFileIf.Rows(intLoop).Clone, DataGridViewRow)
                For intLoop2 As Integer = 0 To drwTgtRow.Cells.Count - 1
                    drwTgtRow.Cells(intLoop2).Value = dgvFileIf(intLoop2, intLoop).Value
                Next
                alsUpRow.Add(drwTgtRow)
            Next intLoop

            m_strUpErrFilePath = ""

            ' The array keeps the grid's row order, so the worker's loop index also serves as the
            ' row index in progress reports.
            bgwUpload.RunWorkerAsync(alsUpRow.ToArray)

        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            LS_LockForm(False)
        End Try

    End Sub

    ''' <summary>
    ''' 更新対象のGSデーターベースインデックスの取得
    ''' </summary>
    ''' <param name="r_intBaseIndex"><see cref="Integer"/> 基本となるインデックス数</param>
    ''' <param name="p_drwGsData"><see cref="DataRow"/> GSのフォルダ一覧情報</param>
    ''' <param name="p_strDirSid"><see cref="String"/> 更新対象フォルダSID</param>
    ''' <returns><see cref="Integer"/></returns>
    ''' <remarks></remarks>
    Private Function LF_GetUpdateGsIndex(ByRef r_intBaseIndex As Integer, ByVal p_drwGsData As DataRow(), ByVal p_strDirSid As String) As Integer

        Dim intResult As Integer = 0

        ' On the first call, finds the position of the clicked SID among this row's matches, or 0
        ' when it is absent, and stores it in r_intBaseIndex for the later rows.
        If r_intBaseIndex < 0 Then
            For intLoopIndex As Integer = 0 To p_drwGsData.Length - 1
                If p_strDirSid.Equals(p_drwGsData(intLoopIndex).Item("FdrSid")) Then
                    intResult = intLoopIndex
                    Exit For
                End If
            Next intLoopIndex
            r_intBaseIndex = intResult

        Else
            ' Later calls ignore p_strDirSid. When the row has r_intBaseIndex matches or fewer,
            ' the last match is used; otherwise r_intBaseIndex itself is returned.
            If p_drwGsData.Length <= r_intBaseIndex Then
                ' Example: with a base index of 2, a row with two matches gives 1, and a row with
                ' five matches gives 2.
                intResult = p_drwGsData.Length - 1
            Else
                intResult = r_intBaseIndex
            End If
        End If

        Return intResult

    End Function

    ''' <summary>
    ''' フォルダの登録処理を行います
    ''' </summary>
    ''' <param name="p_strParentSID"><see cref="String"/> 更新先フォルダSID</param>
    ''' <param name="p_strLocalPath"><see cref="String"/> 更新元フォルダパス</param>
    ''' <param name="p_intExcuteRow"><see cref="Integer"/> 更新処理行Index</param>
    ''' <returns><see cref="Boolean"/></returns>
    ''' <remarks></remarks>
    Private Function LF_InsertFolder(ByVal p_strParentSID As String, ByVal p_strLocalPath As String, ByVal p_intExcuteRow As Integer) As Boolean

        Dim blnResult As Boolean = False
        Dim strGSFdrSid As String

        Try
            ' The folder is created on the server first, and its new SID becomes the parent of
            ' every entry below it; an empty SID fails the item.
            strGSFdrSid = LF_GSAddFolder(p_strParentSID, p_strLocalPath)
            If strGSFdrSid.Length = 0 Then Return False

            ' Files are added and subfolders recurse the same way, and each entry, file or folder,
            ' reports one progress step on the original grid row.
            For Each strLocalPath As String In System.IO.Directory.GetFileSystemEntries(p_strLocalPath)
                If File.Exists(strLocalPath) Then
                    ' A False result or a thrown error stops the walk; items already sent are not
                    ' undone here.
                    If Not LF_GSUpload(True, strLocalPath, strGSFdrSid) Then Return False
                Else
                    If Not LF_InsertFolder(strGSFdrSid, strLocalPath, p_intExcuteRow) Then Return False
                End If
                bgwUpload.ReportProgress(1, p_intExcuteRow)
            Next strLocalPath
            blnResult = True

        Catch ex As Exception
            Throw
        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' フォルダの更新処理を行います。
    ''' </summary>
    ''' <param name="p_strSID"><see cref="String"/> 更新フォルダSID</param>
    ''' <param name="p_strLocalPath"><see cref="String"/> 更新元フォルダパス</param>
    ''' <param name="p_intUpStndIdx"><see cref="Integer"/> フォルダ更新行Index</param>
    ''' <param name="p_intExcuteRow"><see cref="Integer"/> 実行行Index</param>
    ''' <returns><see cref="Boolean"/></returns>
    ''' <remarks></remarks>
    Private Function LF_UpdateFolder(ByVal p_strSID As String, ByVal p_strLocalPath As String, ByVal p_intUpStndIdx As Integer, ByVal p_intExcuteRow As Integer) As Boolean

        Dim blnResult As Boolean = False
        Dim dtbGsInfo As DataTable = Nothing
        Dim drwSearchGS() As DataRow
        Dim intTgtIndex As Integer
        Dim strUpdParentSID As String

        Try

            Try

                ' Lists the server folder's contents once and matches each local entry by exact
                ' name.
                dtbGsInfo = LF_GSGetInfo(p_strSID)
                ' ＳＩＤリストにより対象フォルダリストの作成
                For Each strLocalPath As String In System.IO.Directory.GetFileSystemEntries(p_strLocalPath)
                    ' GSデータから情報を抽出
                    drwSearchGS = New DataRow() {}
                    strUpdParentSID = ""
                    If dtbGsInfo IsNot Nothing Then
                        drwSearchGS = dtbGsInfo.Select("FdrName='" & System.IO.Path.GetFileName(strLocalPath).Replace("'", "''") & "'")
                    End If

                    ' 更新情報なし
                    If drwSearchGS.Length = 0 Then
                        ' With no match, the entry is added inside this server folder.
                        strUpdParentSID = p_strSID
                    Else
                        ' p_intUpStndIdx is never negative here, since this method is reached only
                        ' for rows with an update index, so the empty SID is never searched; the
                        ' index picks among the server items with the same name.
                        intTgtIndex = LF_GetUpdateGsIndex(p_intUpStndIdx, drwSearchGS, "")
                        ' With a match, strUpdParentSID holds the matched item's own SID:
                        ' update.do replaces that file, and the recursive call lists that folder.
                        strUpdParentSID = drwSearchGS(intTgtIndex).Item("FdrSid").ToString
                    End If

                    If File.Exists(strLocalPath) Then
                        ' A length of 0 selects add.do under this folder; otherwise update.do is
                        ' called on the matched file.
                        If Not LF_GSUpload(drwSearchGS.Length = 0, strLocalPath, strUpdParentSID) Then Return False
                    Else
                        If drwSearchGS.Length = 0 Then
                            If Not LF_InsertFolder(strUpdParentSID, strLocalPath, p_intExcuteRow) Then Return False
                        Else
                            If Not LF_UpdateFolder(strUpdParentSID, strLocalPath, p_intUpStndIdx, p_intExcuteRow) Then Return False
                        End If
                    End If
                    bgwUpload.ReportProgress(1, p_intExcuteRow)
                Next
                blnResult = True

            Catch ex As Exception
                Throw
            End Try

        Finally
            ' The listing copy from LF_GSGetInfo is disposed on every exit, including early False
            ' returns and exceptions.
            If dtbGsInfo IsNot Nothing Then
                dtbGsInfo.Dispose()
                dtbGsInfo = Nothing
            End If
        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' フォルダ追加処理を行います
    ''' </summary>
    ''' <param name="p_strParentSID"><see cref="String"/> 追加先フォルダSID</param>
    ''' <param name="p_strAddPath"><see cref="String"/> 追加フォルダパス</param>
    ''' <returns><see cref="String"/></returns>
    ''' <remarks></remarks>
    Private Function LF_GSAddFolder(ByVal p_strParentSID As String, ByVal p_strAddPath As String) As String

        Dim strWork As String = String.Empty
        Dim strLogContent As String
        Dim strXmlReturn As String
        Dim strPostdata As New System.Text.StringBuilder
        Dim doc As New System.Xml.XmlDocument

        strLogContent = String.Empty
        strXmlReturn = String.Empty

        Try
            ' The folder path is recorded before the request and cleared only once a SID comes
            ' back, so a failure reports this path.
            m_strUpErrFilePath = p_strAddPath

            ' The name is URL-encoded from UTF-8, which leaves only ASCII characters in it for the
            ' ASCII.GetBytes call below.
            strPostdata.AppendFormat("fdrParentSid={0}&fdrName={1}", p_strParentSID, HttpUtility.UrlEncode(Path.GetFileName(p_strAddPath), System.Text.Encoding.UTF8))
            strLogContent = String.Format("{0}{1}URL:{2}{1}POS:{3}", "ファイル管理フォルダ追加", Environment.NewLine, GS_WEB.GetUrl("api/file/addfolder.do?"), strPostdata.ToString)

            strXmlReturn = TokenManager.GetHttpWebResponse(strLogContent, GS_WEB.GetUrl("api/file/addfolder.do?"), "file", System.Text.Encoding.ASCII.GetBytes(strPostdata.ToString))

            If Not String.IsNullOrWhiteSpace(strXmlReturn) Then

                doc.XmlResolver = Nothing
                doc.LoadXml(strXmlReturn)

                ' The XPath starts with //, so it searches the whole document, and when several
                ' fdrSid nodes match, the last one wins. No match returns an empty string, which
                ' LF_InsertFolder treats as failure.
                For Each node As XmlNode In doc.DocumentElement.SelectNodes("//Result/fdrSid")
                    strWork = node.InnerText
                Next
            End If

            If Not String.IsNullOrWhiteSpace(strWork) Then m_strUpErrFilePath = String.Empty

        Catch ex As Exception
            Throw
        End Try

        Return strWork

    End Function

    ''' <summary>
    ''' ファイル登録処理を行います
    ''' </summary>
    ''' <param name="p_blnIsAdd"><see cref="Boolean"/> 追加であればTrueを、更新であればFalseを設定</param>
    ''' <param name="p_strUpPath"><see cref="String"/> アップロードファイルパス</param>
    ''' <param name="p_strUpdSid"><see cref="String"/> アップロード先フォルダSID</param>
    ''' <returns><see cref="Boolean"/></returns>
    ''' <remarks></remarks>
    Private Function LF_GSUpload(ByVal p_blnIsAdd As Boolean, ByVal p_strUpPath As String, ByVal p_strUpdSid As String) As Boolean

        Dim blnResult As Boolean = False
        Dim psdGSData As New System.Text.StringBuilder
        Dim strLogContent As String
        Dim strXmlReturn As String
        Dim strWork As String = String.Empty
        Dim doc As New System.Xml.XmlDocument

        strLogContent = String.Empty
        strXmlReturn = String.Empty

        Try
            m_strUpErrFilePath = p_strUpPath

            Using pdp As New PostDataMultiPart

                ' Add posts fdrParentSid, the folder that will hold the new file; update posts
                ' fdrSid, the server file being replaced. Both send the file as uploadFile.
                If p_blnIsAdd Then
                    pdp.Add("fdrParentSid", p_strUpdSid)
                    pdp.AddFile("uploadFile", p_strUpPath)
                Else
                    pdp.Add("fdrSid", p_strUpdSid)
                    pdp.AddFile("uploadFile", p_strUpPath)
                End If

                strLogContent = String.Format("{0}{1}URL:{2}{1}POS:{3}{1}", "ファイル管理ファイルアップロード", Environment.NewLine, GS_WEB.GetUrl(If(p_blnIsAdd, "api/file/add.do?", "api/file/update.do?")), pdp.ToString)

                ' The same flag picks add.do or update.do for both the log text and the request.
                strXmlReturn = TokenManager.Upload(strLogContent, GS_WEB.GetUrl(If(p_blnIsAdd, "api/file/add.do?", "api/file/update.do?")), "Uploadfile", pdp)

                If Not String.IsNullOrWhiteSpace(strXmlReturn) Then
                    doc.XmlResolver = Nothing
                    doc.LoadXml(strXmlReturn)

                    ' The second top-level node of the response must read OK; any other text, or
                    ' an empty response, is thrown instead of returned, so this method returns
                    ' True or throws, and the worker sees the error as e.Error.
                    If doc.ChildNodes(1).InnerText.Equals("OK") Then
                        blnResult = True
                    Else
                        Throw New ArgumentNullException(doc.ChildNodes(1).InnerText)
                    End If
                Else
                    Throw New ArgumentNullException
                End If
            End Using

            If blnResult Then m_strUpErrFilePath = String.Empty

        Catch ex As Exception
            Throw
        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' ファイルが仕様を満たしているか判定します。
    ''' </summary>
    ''' <param name="p_strPath"><see cref="String"/> 対象ファイルパス</param>
    ''' <returns><see cref="Boolean"/></returns>
    ''' <remarks></remarks>
    Private Function LF_CheckFileInfo(ByVal p_strPath As String) As Boolean

        ' ファイル名と容量の確認を行う
        If System.IO.Path.GetFileName(p_strPath).Length > clsGS_WEB.FILE_LABEL_MAXLENGTH Then
            ' The file name without its folder is compared with FILE_LABEL_MAXLENGTH, while the
            ' message shows the full path.
            clsCOMMON.ShowMessageBox(Me, String.Format("ファイル名の長さが{0}文字を超えているため、更新できません。{1}ファイルパス：{2}", clsGS_WEB.FILE_LABEL_MAXLENGTH, Environment.NewLine, p_strPath), "エラー", MessageBoxIcon.Error)
            Return False
        End If
        ' MaxFileSizeByte defaults to 0 and the test is strict, so with the default only a file
        ' reported as 0 bytes passes; the limit must be assigned before larger files can go up.
        If clsCOMMON.GetFileSizeByte(p_strPath) > Me.MaxFileSizeByte Then
            clsCOMMON.ShowMessageBox(Me, String.Format("ファイルの容量が{0}を超えているため、更新できません。{1}ファイルパス：{2}", clsCOMMON.GetDisplayFileSize(MaxFileSizeByte, clsCOMMON.FileSizeUnit.MB, False), Environment.NewLine, p_strPath), "エラー", MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' フォルダ内のファイル＋フォルダの数を取得します。
    ''' </summary>
    ''' <param name="p_strPath"><see cref="String"/> フォルダパス</param>
    ''' <returns><see cref="Integer"/></returns>
    ''' <remarks></remarks>
    Private Function LF_GetAllFileCount(ByVal p_strPath As String) As Integer

        ' Counts 1 for the folder itself, 1 for each file and the same kind of total for each
        ' subfolder. Files are checked as they are counted, and the first failure returns -1 at
        ' once after its message; folder names are not checked.
        Dim intFileCount As Integer = 0
        Dim intWorkFile As Integer
        intFileCount += 1
        For Each strPath As String In System.IO.Directory.GetFiles(p_strPath)
            If Not LF_CheckFileInfo(strPath) Then Return -1
            intFileCount += 1
        Next
        For Each strPath As String In System.IO.Directory.GetDirectories(p_strPath)
            intWorkFile = LF_GetAllFileCount(strPath)
            If intWorkFile < 0 Then Return -1
            intFileCount += intWorkFile
        Next
        Return intFileCount

    End Function

#End Region

#Region "画面制御処理"

    ''' <summary>
    ''' 画面ロック＆アンロック
    ''' </summary>
    ''' <param name="p_blnIsLock"><see cref="Boolean"/> ロックを行う</param>
    ''' <remarks></remarks>
    Private Sub LS_LockForm(ByVal p_blnIsLock As Boolean)

        ' Lock and unlock must be called in pairs, because SuspendLayout and ResumeLayout nest.
        If p_blnIsLock Then
            ' Selection colours equal to the normal ones hide the selection that ProgressChanged
            ' moves from row to row.
            dgvFileIf.DefaultCellStyle.SelectionBackColor = dgvFileIf.DefaultCellStyle.BackColor
            dgvFileIf.DefaultCellStyle.SelectionForeColor = dgvFileIf.DefaultCellStyle.ForeColor
            Me.SuspendLayout()
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Me.UseWaitCursor = True
        Else
            dgvFileIf.DefaultCellStyle.SelectionBackColor = SystemColors.Highlight
            dgvFileIf.DefaultCellStyle.SelectionForeColor = SystemColors.HighlightText

            ' Unlocking also stops the processing icon if it is running.
            LS_SetProcessing(False)
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            Me.UseWaitCursor = False
            Me.ResumeLayout()

            ' 2013/10 再描画処理
            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Starting attaches the Paint handler and animates the icon, whose frame changes invalidate
    ''' the form; stopping undoes both and does nothing when no animation runs, so it can be called
    ''' at any unlock.
    ''' </summary>
    Private Sub LS_SetProcessing(ByVal p_blnIsStart As Boolean)

        If p_blnIsStart Then
            m_bitProcessing = My.Resources.icon_processing
            AddHandler Me.Paint, AddressOf FILF0002_Paint
            ImageAnimator.Animate(m_bitProcessing, New EventHandler(AddressOf m_bitProcessing_FrameChanged))
        Else
            If m_bitProcessing IsNot Nothing Then
                ' The new delegate matches the one passed to Animate, because delegates compare by
                ' target and method.
                ImageAnimator.StopAnimate(m_bitProcessing, New EventHandler(AddressOf m_bitProcessing_FrameChanged))
                RemoveHandler Me.Paint, AddressOf FILF0002_Paint
                m_bitProcessing = Nothing
            End If
        End If

    End Sub

#End Region

#Region "エラー処理"

    ''' <summary>
    ''' サーバーエラー時
    ''' </summary>
    ''' <param name="p_expError"><see cref="Exception"/> エラー情報</param>
    ''' <remarks></remarks>
    Private Sub LS_Server_Error_Upload(ByVal p_expError As Exception)

        Dim strFilePath As String = ""
        Try
            ' m_strUpErrFilePath still holds the last path set by the worker or its helpers before
            ' the failure.
            If Not String.IsNullOrWhiteSpace(m_strUpErrFilePath) Then strFilePath = Environment.NewLine & "ファイルパス：" & m_strUpErrFilePath

            ' GSApiExceptionはメッセ―ジ内容を参照し、Warning表示する
            If p_expError IsNot Nothing AndAlso (TypeOf (p_expError) Is GSApiException OrElse TypeOf (p_expError) Is GSApiTokenException) Then
                ' Exceptions of the GSApi types show their own message as a warning and are not
                ' logged.
                clsCOMMON.ShowMessageBox(Me, p_expError.Message & strFilePath, "警告", MessageBoxIcon.Exclamation)
                Return
            End If

            ' Other exceptions, and a False result that came with no exception, fall through to
            ' here and are logged.
            Dim strErrMsg As String = clsCOMMON.GetServerErrorMsg(p_expError)
            If strErrMsg.Length = 0 Then strErrMsg = "ファイルアップロード時にエラーが発生しました。"

            clsCOMMON.WriteLog(p_expError, clsCOMMON.Log_Type.Output_EXCEPTION)
            clsCOMMON.ShowMessageBox(Me, strErrMsg & strFilePath, "エラー", MessageBoxIcon.Error)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
End Namespace
