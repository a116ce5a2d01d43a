' Holds the settings form's working state and the helpers that turn it into menu, timer, proxy and
' validation behaviour. LF_ContextMenu and LF_Menu_Browser enable and show menu items from flags,
' the plugin table in m_dtbPLUGIN and a file check. LF_UpdateCheck validates the tabs in order
' and, when re-authentication is flagged, fills the TokenManager's True-indexed slots before
' committing them. LF_LockForm brackets modal work in LF_LicenseCheck and LF_Server_Error, and
' LF_TimerAdmin starts or stops the two timers from m_drwMainInfo. Several helpers read
' m_drwMainInfo, and LF_TimerAdmin and LF_GetBaseBrowserPath return early when it is Nothing.
Option Strict On
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading.Tasks

Namespace TELSALIA.CrossRide
Partial Public Class CMNF0001
    Inherits System.Windows.Forms.Form

#Region " プロパティ定義 "

    '入力項目に変更があった時True

    '認証が必要な場合True

    'OSに設定されているプロキシー

    '共通管理マスタ　DataRow

    'サーバから応答されたエラーメッセージ
    Private m_strServerMsg As String

    'Form表示/非表示
    Private m_blnIsShowForm As Boolean

    'プラグインテーブル
    Private m_dtbPLUGIN As DataTable

    'focus用のオブジェクト
    Private m_frmFILF0001 As FILF0001

    ''' <summary>
    ''' Kept in a field so that LF_LicenseCheck can close and dispose an earlier license dialog
    ''' before it shows a new one.
    ''' </summary>
    Private m_frmLICINFO As LICINFO

    ''' <summary>
    ''' Passed to clsCOMMON.ShowMessageBox by LF_Server_Error along with the owner form.
    ''' </summary>
    Private m_frmMSGINFO As MSGINFO

    'VBGのプロパティファイルパス

#End Region

#Region " enumeration "

    ''' <summary>
    ''' Values run from 0 for KIHON up to 10 for [EOF], in declaration order.
    ''' </summary>
    Private Enum TabOrder
        KIHON = 0
        ZAISE
        SCHED
        SMAIL
        CIRCL
        KEIJI
        RINGI
        IPKNR
        WMAIL
        FILES
        [EOF]
    End Enum

    Private Enum TaskToolMode
        None
        Create
        Delete
        Query
    End Enum

#End Region

#Region " DataType "

    ''' <summary>
    ''' A holder for a status, a flag and a comment, with defaults of 0, 0 and an empty string.
    ''' </summary>
    Private Class argZaiseki

        Public Property Status As Integer = 0
        Public Property FgComm As Integer = 0
        Public Property Comment As String = String.Empty

    End Class

#End Region

#Region "メニューの更新"

    ''' <summary>
    ''' コンテキストメニューの有効無効を設定する
    ''' </summary>
    ''' <param name="p_blnEnabled">True：各メニューを有効にする（終了メニューを除く）</param>
    ''' <param name="p_blnSetteiFlg">設定メニューを閉じる時True</param>
    Private Sub LF_ContextMenu(ByVal p_blnEnabled As Boolean, ByVal p_blnSetteiFlg As Boolean)
        ' The End item is enabled on every path. Settings is enabled when p_blnSetteiFlg is True,
        ' and otherwise falls to the last branch. For example, (False, True) leaves only End and
        ' Settings enabled and disables everything else, including the browser item.
        For Each item As ToolStripItem In Me.ContextMenuStrip2.Items

            If item.Equals(Me.MenuItem_End) Then
                item.Enabled = True
            ElseIf item.Equals(Me.MenuItem_Settei) AndAlso p_blnSetteiFlg Then
                item.Enabled = True
            ElseIf item.Equals(Me.MenuItem_GSAccess) AndAlso p_blnEnabled Then
                ' When enabling, the browser item is not set from the flag. LF_Menu_Browser
                ' decides it from whether the file at m_strDatFilePath exists, and it also sets
                ' which sub-items are visible.
                LF_Menu_Browser()
            Else
                item.Enabled = p_blnEnabled
            End If

        Next
    End Sub

    ''' <summary>
    ''' 「ブラウザで開く」のメニュー有効無効設定
    ''' </summary>
    Private Sub LF_Menu_Browser()

        Me.MenuItem_GSAccess.Enabled = File.Exists(m_strDatFilePath)

        'ブラウザで開くのメニューのvisible
        Me.MenuItem_Brow_Sched.Visible = LF_PluginCheck("schedule")
        Me.MenuItem_Brow_Smail.Visible = LF_PluginCheck("smail")
        Me.MenuItem_Brow_Kaira.Visible = LF_PluginCheck("circular")
        Me.MenuItem_Brow_Keiji.Visible = LF_PluginCheck("bulletin")
        Me.MenuItem_Brow_Ringi.Visible = LF_PluginCheck("ringi")
        Me.MenuItem_Brow_Wmail.Visible = LF_PluginCheck("webmail")
        Me.MenuItem_File.Visible = LF_PluginCheck("file")

    End Sub

    ''' <summary>
    ''' Returns True only when m_dtbPLUGIN has a row whose Plgid matches and whose PlgKbn is
    ''' non-null and non-zero. Only the first matching row is checked. A table that is Nothing or
    ''' empty gives False.
    ''' </summary>
    Private Function LF_PluginCheck(ByVal p_strPLGID As String) As Boolean

        Dim rtn As Boolean = False

        Try

            If m_dtbPLUGIN IsNot Nothing AndAlso m_dtbPLUGIN.Rows.Count > 0 Then

                Dim drwPlugin() As DataRow = m_dtbPLUGIN.Select("Plgid='" & p_strPLGID & "'")

                If drwPlugin.Length > 0 AndAlso _
                    Not drwPlugin(0).IsNull("PlgKbn") AndAlso _
                    Not Convert.ToInt32(drwPlugin(0)("PlgKbn")).Equals(0) Then
                    rtn = True
                End If

            End If

            Return rtn

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region " クラス変数の更新 "

    Private Sub LF_GetOSProxy()

        Dim registryKey As Microsoft.Win32.RegistryKey = Nothing
        Dim keyValue As String = String.Empty
        Dim adrValue As String
        Dim arrProxy() As String

        Try
            keyValue = "Software\Microsoft\Windows\CurrentVersion\Internet Settings"
            registryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keyValue, False)

            ' m_strOSProxy is set whenever ProxyServer exists, but the address and port labels are
            ' set only when splitting on ':' gives exactly two parts. For example, "proxy:8080"
            ' fills both labels, while a per-scheme list such as "http=a:1;https=b:2" gives five
            ' parts and leaves the labels as they were.
            If registryKey.GetValue("ProxyServer") IsNot Nothing Then

                m_strOSProxy = registryKey.GetValue("ProxyServer").ToString

                adrValue = m_strOSProxy
                arrProxy = adrValue.Split(CType(":", Char))

                If arrProxy.Length = 2 Then
                    Me.lblOSProxy_Add.Text = arrProxy(0)
                    Me.lblOSProxy_Port.Text = arrProxy(1)
                End If

            End If

        Catch ex As Exception
            Throw

        Finally

            ' The registry key is closed here whether the read succeeded or threw.
            If registryKey IsNot Nothing Then
                registryKey.Close()
                registryKey = Nothing
            End If

        End Try

    End Sub

    ''' <summary>
    ''' DMA_PROXY selects the source. 0 uses the OS proxy read by LF_GetOSProxy, 1 means no proxy,
    ''' and any other value joins the row's address and port with ':'.
    ''' </summary>
    Private Function LF_GetProxyAddress(ByVal p_drwMainRow As dstCMNF0001.DT_MAINRow) As String

        Dim rtn As String = String.Empty

        Select Case p_drwMainRow.DMA_PROXY

            Case 0
                'OSのプロキシー値
                rtn = m_strOSProxy
            Case 1
                'プロキシー無し
            Case Else
                '任意
                rtn = p_drwMainRow.DMA_PRADD & ":" & p_drwMainRow.DMA_PRPOR

        End Select

        ' Only a non-empty result gets the prefix from clsCOMMON.GetProtcol(0). Choosing no proxy,
        ' or an OS proxy that was never found, therefore returns an empty string.
        If rtn.Length > 0 Then
            rtn = clsCOMMON.GetProtcol(0) & rtn
        End If

        Return rtn

    End Function

    ''' <summary>
    ''' 更新時に入力チェック
    ''' </summary>
    Private Function LF_UpdateCheck() As Boolean

        Dim rtn As Boolean = False
        Dim strErrMSG As String = String.Empty

        Dim ctl As Control = Nothing
        Dim tabIndx As TabPage = Nothing

        Try

            ' tabIndx is reassigned before each group of checks, so that the Finally block selects
            ' the tab holding the failing control before focusing it.
            tabIndx = Me.tbpKIHON

            '基本
            '　認証方式がプロキシの時 
            '　各プロキシのIPアドレスとポートに値が入っていること
            If Me.rbnPROX3.Checked Then

                If Me.txtPRADD.Text.Length <= 0 Then
                    strErrMSG = "プロキシのアドレスを設定してください"
                    ctl = Me.txtPRADD
                    ' Exit Try skips the remaining checks with rtn still False, so Finally shows
                    ' strErrMSG and focuses ctl.
                    Exit Try
                ElseIf Me.txtPRPOR.Text.Length <= 0 Then
                    strErrMSG = "プロキシのポートを設定してください"
                    ctl = Me.txtPRPOR
                    Exit Try
                End If

            End If


            tabIndx = Me.tbpSCHED


            ' The reminder times are compared as text. For example, with times 1 and 2 both
            ' checked and both "10", this branch reports a duplicate and focuses txtDTTUT2. Each
            ' time is compared only with the later ones.
            If Me.rbnREMON.Checked AndAlso Me.chkFGTUT1.Checked Then

                '予定通知時間1から入力チェック
                If Me.txtDTTUT1.Text.Length <= 0 Then

                    strErrMSG = "リマインダーの通知時間を設定してください"
                    ctl = Me.txtDTTUT1
                    Exit Try

                    '予定通知時間にチェックが入または予定通知時間重複なし
                ElseIf Me.chkFGTUT2.Checked AndAlso Me.txtDTTUT1.Text.Equals(Me.txtDTTUT2.Text) Then

                    strErrMSG = "リマインダーの通知時間が重複しています"
                    ctl = Me.txtDTTUT2
                    Exit Try

                ElseIf Me.chkFGTUT3.Checked AndAlso Me.txtDTTUT1.Text.Equals(Me.txtDTTUT3.Text) Then

                    strErrMSG = "リマインダーの通知時間が重複しています"
                    ctl = Me.txtDTTUT3
                    Exit Try

                End If

            End If

            If Me.rbnREMON.Checked AndAlso Me.chkFGTUT2.Checked Then

                '予定通知時間1が空欄の場合は予定通知時間2は空白
                '予定通知時間1が空欄以外の場合で
                If Me.txtDTTUT2.Text.Length <= 0 Then

                    strErrMSG = "リマインダーの通知時間を設定してください"
                    ctl = Me.txtDTTUT2
                    Exit Try

                ElseIf Me.chkFGTUT3.Checked AndAlso Me.txtDTTUT2.Text.Equals(Me.txtDTTUT3.Text) Then

                    strErrMSG = "リマインダーの通知時間が重複しています"
                    ctl = Me.txtDTTUT3
                    Exit Try

                End If

            End If

            If Me.rbnREMON.Checked AndAlso Me.chkFGTUT3.Checked AndAlso Me.txtDTTUT3.Text.Length <= 0 Then

                '予定通知時間2が空欄の場合は予定通知時間3は空白
                '予定通知時間2が空欄以外の場合
                strErrMSG = "リマインダーの通知時間を設定してください"
                ctl = Me.txtDTTUT3
                Exit Try

            End If

            '認証が必要な場合
            If m_blnRequireAuth Then

                ' The candidate URL, proxy and credentials go into the True-indexed slots first.
                ' They are copied into the live slots only after GetAuthenticationToken(True)
                ' succeeds, so a failed login leaves the live settings unchanged.
                Me.TokenManager.GSessionURL(True) = Me.TokenManager(True).GetUrl(Me.cmbURL1.Text, Me.txtURL2.Text)
                Me.TokenManager.ProxyAddress(True) = LF_GetProxyAddress_Test()
                Me.TokenManager.IDUSR(True) = Me.txtIDUSR.Text
                Me.TokenManager.PSWRD(True) = Me.txtPSWRD.Text
                Me.TokenManager.TOKEN(True) = String.Empty

                'ここでログインして認証する
                If Not Me.TokenManager.GetAuthenticationToken(True) Then
                    strErrMSG = "ワンタイムパスワードの認証に失敗したため、更新を中止します"
                    ' No control is set on this path, so Finally shows the message but does not
                    ' change the tab or the focus.
                    Exit Try
                End If

                Me.TokenManager.GSessionURL = Me.TokenManager.GSessionURL(True)
                Me.TokenManager.ProxyAddress = Me.TokenManager.ProxyAddress(True)
                Me.TokenManager.IDUSR = Me.TokenManager.IDUSR(True)
                Me.TokenManager.PSWRD = Me.TokenManager.PSWRD(True)
                Me.TokenManager.TOKEN = Me.TokenManager.TOKEN(True)

            End If

            rtn = True

        Catch ex As Exception
            ' The message is captured before rethrowing, because Finally still runs and shows it
            ' while the exception propagates.
            strErrMSG = clsCOMMON.GetServerErrorMsg(ex)
            Throw

        Finally

            If Not rtn Then
                clsCOMMON.ShowMessageBox(Me, strErrMSG, "更新エラー", MessageBoxIcon.Error)
            End If

            If ctl IsNot Nothing Then
                Me.tbcSETTEI.SelectedTab = tabIndx
                ctl.Select()
                ctl.Focus()
            End If

        End Try

        Return rtn

    End Function

#End Region

#Region "ログ出力関連"

    ''' <summary>
    ''' A license flag of 0 means the license has expired or is not registered. The method then
    ''' shows the LICINFO dialog modally, logs the failure and returns False; any other value
    ''' returns True. With p_blnTest True, the form is neither locked nor unlocked and the menu is
    ''' left alone, but the dialog is still shown.
    ''' </summary>
    Private Function LF_LicenseCheck(ByVal p_intLicenseFLG As Integer, ByVal p_blnTest As Boolean) As Boolean

        Dim rtn As Boolean = False

        Try

            '有効期間が過ぎている
            If p_intLicenseFLG.Equals(0) Then

                If Not p_blnTest Then
                    'プロパティ・コンテキストメニューを無効にする
                    LF_LockForm(True)
                    ' This leaves only the End and Settings menu items usable while the license is
                    ' invalid.
                    LF_ContextMenu(False, True)
                    LF_FormActive(True)
                End If

                If m_frmLICINFO IsNot Nothing Then
                    m_frmLICINFO.Close()
                    m_frmLICINFO.Dispose()
                    m_frmLICINFO = Nothing
                End If

                m_frmLICINFO = New LICINFO
                m_frmLICINFO.ShowDialog(Me)
                clsCOMMON.WriteLog("ライセンスの有効期限が切れているか、登録されていません", clsCOMMON.Log_Type.Output_Error)
                Exit Try

            Else
                rtn = True
                Exit Try
            End If

        Catch ex As Exception
            Throw

        Finally

            ' This unlock pairs with the lock taken above, and it runs on the success path too,
            ' where nothing was locked.
            If Not p_blnTest Then
                LF_LockForm(False)
            End If

        End Try

        Return rtn

    End Function

#End Region

#Region " タイマー "

    ''' <summary>
    ''' The data timer runs while any of the six feature flags equals 1, using the interval in
    ''' milliseconds selected in cmbKBDAT. The schedule timer depends only on DMA_RMIND. When
    ''' m_drwMainInfo is Nothing, both timers are left as they are.
    ''' </summary>
    Private Sub LF_TimerAdmin()

        If m_drwMainInfo Is Nothing Then
            Return
        End If

        'タイマー実行monitorの開始停止
        '全ての機能がOFFの場合、monitorしない
        If Not m_drwMainInfo.DMA_RMIND.Equals(1) _
            AndAlso Not m_drwMainInfo.DMA_SMAIL.Equals(1) _
            AndAlso Not m_drwMainInfo.DMA_KAIRA.Equals(1) _
            AndAlso Not m_drwMainInfo.DMA_KEIJI.Equals(1) _
            AndAlso Not m_drwMainInfo.DMA_RINGI.Equals(1) _
            AndAlso Not m_drwMainInfo.DMA_WMAIL.Equals(1) Then

            Me.timGTDAT.Stop()

        Else

            'タイマー間隔変更
            Me.timGTDAT.Interval = Convert.ToInt32(Me.cmbKBDAT.SelectedValue)

            ' Start is called only when the timer is stopped, so a timer that is already running
            ' just takes the new interval.
            If Not Me.timGTDAT.Enabled Then
                Me.timGTDAT.Start()
            End If

        End If

        If m_drwMainInfo.DMA_RMIND.Equals(1) Then

            If Not Me.timSCHED.Enabled Then
                Me.timSCHED.Start()
            End If

        Else
            '予定リマインダーが機能Offの時
            Me.timSCHED.Stop()

        End If

    End Sub

#End Region

#Region " バルーン・エラーダイアログ表示 "

    Private Sub LF_Server_Error()

        Try

            Dim strMsg As String

            ' A blank or whitespace-only server message falls back to the generic connection-error
            ' text.
            If String.IsNullOrWhiteSpace(m_strServerMsg) Then
                strMsg = "サーバ接続時にエラーが発生しました。" & System.Environment.NewLine & "設定を確認してください。"
            Else
                strMsg = m_strServerMsg
            End If

            'Form表示中の場合
            If m_blnIsShowForm Then
                LF_LockForm(True)
                clsCOMMON.ShowMessageBox(m_frmMSGINFO, Me, strMsg, "エラー", MessageBoxIcon.Error)
                Return
            End If

            Me.NotifyIcon.ShowBalloonTip(10000, "CrossRide　エラー", strMsg, ToolTipIcon.Error)
            m_strBLN_MSG = strMsg

        Catch ex As Exception
            Throw

        Finally
            'ダイアログを閉じた後にロック解除
            LF_LockForm(False)

        End Try

    End Sub

#End Region

#Region "フォームFade処理"

    ''' <summary>
    ''' フォームをロック・解除する
    ''' </summary>
    ''' <param name="p_blnIsLock">True：ロック   False：解除</param>
    Private Sub LF_LockForm(ByVal p_blnIsLock As Boolean)

        ' Locking suspends layout and unlocking resumes it, so calls should come in lock/unlock
        ' pairs to keep SuspendLayout and ResumeLayout balanced.
        If p_blnIsLock Then

            Me.SuspendLayout()
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Me.UseWaitCursor = True

        Else

            Me.Enabled = True
            Me.Cursor = Cursors.Default
            Me.UseWaitCursor = False
            Me.ResumeLayout()
            Me.Refresh()

        End If

    End Sub

#End Region

#Region " 入力項目に変更があった時 "

    Private Sub LF_ChangeData(ByVal p_blnChange As Boolean)

        m_blnChangeData = p_blnChange

        '適用ボタンの活性化・非活性制御
        Me.btnTekiyo.Enabled = p_blnChange

        '変更なしの場合、認証チェック用フラグを下げる
        If Not p_blnChange Then
            m_blnRequireAuth = False
        End If

    End Sub

#End Region

#Region " WMailアカウント取得処理 "

    ''' <summary>
    ''' サーバからWMailアカウントを取得処理後処理
    ''' </summary>
    ''' <param name="p_tskRtn">戻り値</param>
    Private Sub LF_GetGSWMailInfo_After(ByVal p_tskRtn As Task(Of Boolean))

        Try

            ' Reading Result on a faulted task throws, and the Catch below only logs that
            ' exception. A task that returns False goes to the server-error display, and only a
            ' True result refreshes the WMail account data.
            If Not p_tskRtn.Result Then
                LF_Server_Error()
                Exit Try
            End If

            LF_SetData_WMAIL_Account()

        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub

    ''' <summary>
    ''' フィルタ作成
    ''' </summary>
    Private Sub LS_GetNoticeWAccFilter(ByRef r_strFilter As String, ByVal p_drwInfo As DataRow)

        ' A Nothing row replaces the whole filter with "0", discarding any clauses already built.
        ' r_strFilter must not be Nothing, because its Length is read.
        If p_drwInfo Is Nothing Then
            r_strFilter = "0"
            Exit Sub
        End If

        If r_strFilter.Length > 0 Then
            r_strFilter = r_strFilter & " or "
        End If

        ' Clauses are joined with " or ", and single quotes in the name are doubled. For example,
        ' an empty filter and a row with WacSid 5 and name O'Neil give "(WacSid=5 and
        ' WacName='O''Neil')", and a second call appends " or (...)".
        r_strFilter = r_strFilter & String.Format("({0}={1} and {2}='{3}')", _
                                                  "WacSid", _
                                                  p_drwInfo("WacSid"), _
                                                  "WacName", _
                                                  p_drwInfo("WacName").ToString().Replace("'", "''"))

    End Sub

#End Region

#Region " ファイル管理 "

    ''' <summary>
    ''' The lookup first matches DMA_BROWS against URL_NAME in the combo's DT_BROWS data source and
    ''' uses that row's URL_PATH if the file exists. It then falls back to the combo's selected
    ''' value if that names an existing file, and otherwise returns an empty string. The DirectCast
    ''' requires the combo's DataSource to be a DT_BROWSDataTable.
    ''' </summary>
    Private Function LF_GetBaseBrowserPath() As String

        'ブラウザパス（ワンタイムパスワードのログインに使用するブラウザのパス）
        Dim rtnPath As String = String.Empty

        If Me.cmbBrowser.Items.Count > 0 AndAlso m_drwMainInfo IsNot Nothing Then

            Dim drwBrowse() As dstCMNF0001.DT_BROWSRow
            Dim browseDT As dstCMNF0001.DT_BROWSDataTable

            browseDT = DirectCast(Me.cmbBrowser.DataSource, dstCMNF0001.DT_BROWSDataTable)
            drwBrowse = DirectCast(browseDT.Select("URL_NAME='" & m_drwMainInfo.DMA_BROWS & "'"), dstCMNF0001.DT_BROWSRow())
            If drwBrowse.Length > 0 Then
                If Not drwBrowse(0).IsURL_PATHNull() AndAlso File.Exists(drwBrowse(0).URL_PATH) Then
                    rtnPath = drwBrowse(0).URL_PATH
                End If
            End If

        End If

        '上記で取得出来なかった場合、Comboに表示している値で取得
        If rtnPath.Length = 0 AndAlso Me.cmbBrowser.SelectedValue IsNot Nothing AndAlso File.Exists(Me.cmbBrowser.SelectedValue.ToString) Then
            rtnPath = Me.cmbBrowser.SelectedValue.ToString
        End If

        Return rtnPath

    End Function

    Private Sub LS_SetFileFormProperty()

        ' m_drwMainInfo is read without a Nothing check, so it must be loaded before this is
        ' called while the file form exists.
        If m_frmFILF0001 IsNot Nothing Then

            'ファイル管理の初期設定
            m_frmFILF0001.FGDSD_FIL = m_drwMainInfo.DMA_FGDSD_FIL
            m_frmFILF0001.FGUPD_FIL = m_drwMainInfo.DMA_FGUPD_FIL
            'ユーザ情報の設定
            m_frmFILF0001.UserID = m_intUserID
            m_frmFILF0001.UserNM = m_strUserNM

        End If

    End Sub

#End Region

#Region " Balloon表示パターン "

#End Region


End Class
End Namespace
