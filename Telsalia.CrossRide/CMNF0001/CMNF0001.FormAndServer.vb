' Builds the settings window's tabs, tray menu and timers from the plugin table, and fetches
' server data over HTTP through a configurable proxy. Plugin availability comes from m_dtbPLUGIN.
' LF_PluginCheck answers for one plugin ID, and LF_PluginChange_Check compares the table with the
' snapshot in m_dtbPLUGIN_Chk so that LF_FormSettei rebuilds tabs only after a change.
' LF_GetOSProxy reads the per-user Windows proxy into m_strOSProxy, which LF_GetProxySettei needs
' for the OS proxy case; the resulting proxy is passed to LF_GetHttpWebResponse. Server work run
' through DF_Server finishes on a worker thread and is passed back to the UI thread with Invoke,
' where a failure becomes a message box or a tray balloon.
Option Explicit On 

Imports System.Text
Imports System.Threading
Imports Microsoft.Win32


Namespace CMNF0001
Partial Public Class CMNF0001
    Inherits System.Windows.Forms.Form

    Private m_clsCOMMON As clsCOMMON
    ''' <summary>
    ''' Kept in step with the apply button by LF_ChangeData.
    ''' </summary>
    Private m_blnChangeData As Boolean
    Private m_blnFormSet As Boolean     'フォームセット有無
    Private m_strOSProxy As String
    Private m_dstCMNF0001 As dstCMNF0001
    Private m_dtbPLUGIN As DataTable    'プラグイン関連付
    ''' <summary>
    ''' Copy of m_dtbPLUGIN taken at the end of each LF_PluginChange_Check call, so the next call
    ''' can detect rows added, removed or switched on or off.
    ''' </summary>
    Private m_dtbPLUGIN_Chk As DataTable    'プラグイン関連付(チェック用)
    Private m_frmLICINFO As LICINFO    'ライセンス情報
    ''' <summary>
    ''' LF_Menu_Browser enables the access menu item only while a file exists at this path.
    ''' </summary>
    Private m_strDatFilePath As String          'dat雛型存在パス
    Private m_strBLN_MSG As String              'バルーンメッセージ内容
    ''' <summary>
    ''' Every page LF_TabPage_Clear may remove; tbpKIHON is skipped there even if listed.
    ''' </summary>
    Private m_objTabPages As TabPage()          '登録タブページ一覧
    ''' <summary>
    ''' Indexed by the running counter in LF_TabSettei, which is incremented before use, so the
    ''' first available plugin icon uses element 1.
    ''' </summary>
    Private m_objTabIconPoint As Point()        'タブページ用アイコン表示位置

    ''' <summary>
    ''' Column names of the plugin table, used both in DataTable.Select filters and in row lookups.
    ''' </summary>
    Private Const FLD_PLG_PLGID As String = "Plgid"
    Private Const FLD_PLG_PLGKB As String = "PlgKbn"

    ''' <summary>プラグインID：スケジュール</summary>
    Private Const PLGID_SCHED As String = "schedule"
    ''' <summary>プラグインID：財席管理</summary>
    Private Const PLGID_ZAISE As String = "zaiseki"
    ''' <summary>プラグインID：スケジュールメール</summary>
    Private Const PLGID_SMAIL As String = "smail"
    ''' <summary>プラグインID：回覧</summary>
    Private Const PLGID_CIRCL As String = "circular"
    ''' <summary>プラグインID：掲示板</summary>
    Private Const PLGID_KEIJI As String = "bulletin"
    ''' <summary>プラグインID：稟議</summary>
    Private Const PLGID_RINGI As String = "ringi"
    ''' <summary>プラグインID：Wメール</summary>
    Private Const PLGID_WMAIL As String = "webmail"

    ''' <summary>
    ''' Column names that LS_GetNoticeWAccFilter writes into its filter expression.
    ''' </summary>
    Private Const FLD_WML_WACSID As String = "WacSid"
    Private Const FLD_WML_WACCNM As String = "WacName"

    '******************************************************************************
    '機能: 設定メニュー選択時処理を行う
    '
    '引数: なし
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_FormSettei()

        Dim intIndex As Int32

        Try

            ' Paired with ResumeLayout in Finally, so the removed and re-added tabs are laid out
            ' once, even when the method exits early or throws.
            Me.SuspendLayout()


            'プラグイン変更チェック
            If LF_PluginChange_Check() = False Then
                ' False means nothing changed since the previous check, so the current tabs and
                ' data stay as they are.
                Exit Sub
            End If


            'タブページのクリア
            LF_TabPage_Clear()


            'タブページのセット
            intIndex = 0
            ' Walks the enum from ZAISE to WMAIL, so tabs are appended in enum order after
            ' whatever LF_TabPage_Clear left. KIHON is outside the range and IPKNR has no Case, so
            ' neither is added here.
            For intTabPageCnt As Int32 = TabOrder.ZAISE To TabOrder.WMAIL

                Select Case intTabPageCnt

                    Case TabOrder.ZAISE
                        LF_TabSettei(PLGID_ZAISE, tbpZAISE, pbxZAISE, intIndex)

                    Case TabOrder.SCHED
                        LF_TabSettei(PLGID_SCHED, tbpSCHED, pbxSCHED, intIndex)

                    Case TabOrder.SMAIL
                        LF_TabSettei(PLGID_SMAIL, tbpSMAIL, pbxSMAIL, intIndex)

                    Case TabOrder.CIRCL
                        LF_TabSettei(PLGID_CIRCL, tbpCIRCL, pbxCIRCL, intIndex)

                    Case TabOrder.KEIJI
                        LF_TabSettei(PLGID_KEIJI, tbpKEIJI, pbxKEIJI, intIndex)

                    Case TabOrder.RINGI
                        LF_TabSettei(PLGID_RINGI, tbpRINGI, pbxRINGI, intIndex)

                        'IP電話設定は対象外

                    Case TabOrder.WMAIL
                        LF_TabSettei(PLGID_WMAIL, tbpWMAIL, pbxWMAIL, intIndex)

                End Select

            Next intTabPageCnt


            'データセット
            LF_ReadData()


        Catch ex As Exception
            Throw

        Finally
            Me.ResumeLayout()

        End Try

    End Sub

    '******************************************************************************
    '機能: プラグインの有無をチェックし、タブページをセットする
    '
    '引数: p_strPLGID       - ADD:プラグインID
    '      p_objTabPage     - ADD:タブページ
    '      p_objTabIcon     - ADD:タブページ用アイコン
    '      r_intIndex       - UPD:アイコン位置のインデックス
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_TabSettei(ByVal p_strPLGID As String, ByVal p_objTabPage As System.Windows.Forms.TabPage, ByVal p_objTabIcon As System.Windows.Forms.PictureBox, ByRef r_intIndex As Int32)

        'プラグインチェック
        If LF_PluginCheck(p_strPLGID) = False Then
            ' An unavailable plugin leaves its tab hidden and r_intIndex unchanged, so the next
            ' available plugin takes the next icon slot.
            Exit Sub
        End If

        'フォームセット有
        m_blnFormSet = True
        '列位置インデックス更新
        r_intIndex = r_intIndex + 1
        'アイコン列位置設定
        p_objTabIcon.Location = m_objTabIconPoint(r_intIndex)
        ' For example, with only schedule and ringi available, the schedule icon moves to
        ' m_objTabIconPoint(1) and the ringi icon to m_objTabIconPoint(2), whatever their enum
        ' positions.
        p_objTabIcon.Visible = True

        'タブページ登録
        tbcSETTEI.TabPages.Add(p_objTabPage)

    End Sub

    '******************************************************************************
    '機能: タブページをクリアする
    '
    '引数: なし
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_TabPage_Clear()

        ' Only pages currently in the tab control are removed, so calling this twice is harmless.
        For Each objTab As TabPage In m_objTabPages

            If objTab.Equals(tbpKIHON) = False AndAlso Me.tbcSETTEI.TabPages.Contains(objTab) = True Then
                tbcSETTEI.TabPages.Remove(objTab)
            End If

        Next

        ' All icons are hidden here, including pbxIPKNR, which LF_FormSettei never shows again.
        pbxZAISE.Visible = False
        pbxSCHED.Visible = False
        pbxSMAIL.Visible = False
        pbxCIRCL.Visible = False
        pbxKEIJI.Visible = False
        pbxRINGI.Visible = False
        pbxIPKNR.Visible = False
        pbxWMAIL.Visible = False

    End Sub

    '******************************************************************************
    '機能: プラグインの変更をチェックする
    '
    '引数: なし
    '
    '機能説明: 
    '
    '備考: プラグインテーブルに変更がある場合は再起動を要求する
    '******************************************************************************
    Private Function LF_PluginChange_Check() As Boolean

        Dim blnPluginChange As Boolean = False
        Dim drwPlugin() As DataRow

        Try
            'テーブルが両方とも存在しない場合
            If m_dtbPLUGIN Is Nothing AndAlso m_dtbPLUGIN_Chk Is Nothing Then
                ' Both tables absent counts as unchanged.
                Exit Try
            'テーブルが一方にしか存在しない場合
            ElseIf m_dtbPLUGIN Is Nothing OrElse m_dtbPLUGIN_Chk Is Nothing Then
                ' One side absent counts as a change. For example, on the first call the snapshot
                ' is still Nothing while a loaded table is present.
                blnPluginChange = True
                Exit Try
            End If

            'レコード数が異なる場合 
            If Not m_dtbPLUGIN.Rows.Count.Equals(m_dtbPLUGIN_Chk.Rows.Count) Then
                ' A different row count is a change even when every shared ID matches.
                blnPluginChange = True
                Exit Try
            End If


            'プラグインテーブルに自身のプラグインが存在しない場合、プラグインの変更有り
            For intIndex As Int32 = 0 To m_dtbPLUGIN.Rows.Count - 1

                'キーで検索
                drwPlugin = m_dtbPLUGIN_Chk.Select(String.Format("{0} = '{1}'", FLD_PLG_PLGID, m_dtbPLUGIN.Rows(intIndex)(FLD_PLG_PLGID)))

                ' Rows are matched by Plgid, so row order in the two tables does not matter; only
                ' the first match in the snapshot is compared.
                If drwPlugin IsNot Nothing AndAlso drwPlugin.Length.Equals(0) = False Then

                    '表示/非表示の変更を確認
                    If drwPlugin(0)(FLD_PLG_PLGKB).Equals(m_dtbPLUGIN.Rows(intIndex)(FLD_PLG_PLGKB)) = False Then
                        ' For example, if schedule has PlgKbn 1 now but 0 in the snapshot, this
                        ' reports a change and stops scanning.
                        blnPluginChange = True
                        'プラグイン変更の場合は設定内容の更新
                        Exit For
                    End If

                Else
                    ' An ID present now but missing from the snapshot is a change.
                    blnPluginChange = True
                    'プラグイン変更の場合は設定内容の更新
                    Exit For

                End If

            Next

        Catch ex As Exception
            Throw
        Finally
            ' The snapshot is refreshed whether or not a change was found and even on an
            ' exception. Taking a Copy keeps later edits to m_dtbPLUGIN out of the snapshot.
            If Not m_dtbPLUGIN Is Nothing Then
                m_dtbPLUGIN_Chk = m_dtbPLUGIN.Copy
            Else
                m_dtbPLUGIN_Chk = Nothing
            End If
        End Try

        Return blnPluginChange

    End Function

    '******************************************************************************
    '機能: フォームの表示を行う
    '
    '引数: p_blnActive    - ADD:アクティブフラグ
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_FormActive(ByVal p_blnActive As Boolean)

        Try
            Me.SuspendLayout()

            ' True shows and focuses the window. False removes it from both screen and taskbar.
            If p_blnActive = True Then
                '表示とアクティブ化
                Me.ShowInTaskbar = True
                Me.Visible = True

                ' A minimized window is restored before Activate, otherwise activation would leave
                ' it on the taskbar only.
                If Me.WindowState = FormWindowState.Minimized Then
                    Me.WindowState = FormWindowState.Normal
                End If
                Me.Opacity = 100
                Me.Activate()

            Else
                '非表示
                Me.Opacity = 0
                Me.WindowState = FormWindowState.Minimized
                ' Pumps pending messages so the minimize is processed before the window leaves the
                ' taskbar and is hidden.
                Application.DoEvents()

                Me.ShowInTaskbar = False
                Me.Visible = False

            End If

        Catch ex As Exception
            Throw
        Finally
            Me.ResumeLayout()
            ' Refresh forces a repaint after layout resumes in either branch.
            Me.Refresh()
        End Try

    End Sub

    '******************************************************************************
    '機能: コンテキストメニューの表示を行う
    '
    '引数: p_blnEnabled   - ADD:Enable/Disable
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_ContextMenu(ByVal p_blnEnabled As Boolean, ByVal p_blnSetteiFlg As Boolean)

        ' The exit item is always enabled. The other items follow p_blnEnabled unless a rule below
        ' applies; for example, (False, True) disables everything except exit and settings.
        For Each objItem As System.Windows.Forms.ToolStripItem In Me.ContextMenuStrip2.Items
            If objItem.Equals(MenuItem_End) Then
                'g. 終了メニュー
                objItem.Enabled = True
                Continue For
            End If
            ' With p_blnSetteiFlg False, the settings item falls through and simply follows
            ' p_blnEnabled.
            If objItem.Equals(MenuItem_Settei) AndAlso p_blnSetteiFlg Then
                'g. 設定メニュー
                objItem.Enabled = True
                Continue For
            End If
            ' When enabling, the access item is not forced on. LF_Menu_Browser decides from the
            ' dat file and also sets which sub-items are visible. When disabling, it falls through
            ' and is disabled.
            If objItem.Equals(MenuItem_GSAccess) AndAlso p_blnEnabled Then
                'g. GS閲覧(Enable.Disable)
                Call LF_Menu_Browser()
                Continue For
            End If
            objItem.Enabled = p_blnEnabled

        Next

    End Sub

    '******************************************************************************
    '機能: 閲覧メニュー(サブメニュー)の表示を行う
    '
    '引数: なし
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_Menu_Browser()

        'GS
        MenuItem_GSAccess.Enabled = System.IO.File.Exists(m_strDatFilePath)

        'スケジュール
        MenuItem_Brow_Sched.Visible = LF_PluginCheck(PLGID_SCHED)
        'スケジュールメール
        MenuItem_Brow_Smail.Visible = LF_PluginCheck(PLGID_SMAIL)
        '回覧
        MenuItem_Brow_Kaira.Visible = LF_PluginCheck(PLGID_CIRCL)
        '掲示板
        MenuItem_Brow_Keiji.Visible = LF_PluginCheck(PLGID_KEIJI)
        '稟議
        MenuItem_Brow_Ringi.Visible = LF_PluginCheck(PLGID_RINGI)
        'Wメール
        MenuItem_Brow_Wmail.Visible = LF_PluginCheck(PLGID_WMAIL)

    End Sub

    '******************************************************************************
    '機能: プラグインのチェックを行う
    '
    '引数: p_strPLGID       - ADD:検索プラグインID
    '
    '機能説明: 
    '
    '備考: Trueの場合、プラグインは存在し、利用可能
    '******************************************************************************
    Private Function LF_PluginCheck(ByVal p_strPLGID As String) As Boolean

        Dim blnPluginExist As Boolean = False
        Dim drwPlugin() As DataRow
        Dim intFlag As Int32

        Try
            ' A missing or empty table makes every plugin count as unavailable.
            If m_dtbPLUGIN Is Nothing OrElse m_dtbPLUGIN.Rows.Count <= 0 Then
                Exit Try
            End If


            ' Only the first row with this ID is read below.
            drwPlugin = m_dtbPLUGIN.Select("Plgid='" & p_strPLGID & "'")

            If drwPlugin.Length <= 0 Then
                Exit Try
            End If

            ' PlgKbn must convert to Int32; a DBNull value would make Convert.ToInt32 throw, and
            ' the exception reaches the caller.
            intFlag = Convert.ToInt32(drwPlugin(0)(FLD_PLG_PLGKB))

            '利用不可の場合
            If intFlag.Equals(ENM_ValidFlag.Invalid) Then
                ' Any value other than ENM_ValidFlag.Invalid counts as usable.
                Exit Try
            End If

            blnPluginExist = True

        Catch ex As Exception
            Throw
        End Try

        Return blnPluginExist

    End Function

    '******************************************************************************
    '機能: OSプロキシ情報取得
    '
    '引数: なし
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_GetOSProxy()

        Dim objRegKey As RegistryKey = Nothing
        Dim strSubKeyName As String = String.Empty
        Dim strAddress As String() 'アドレスとポートの前後分割

        Try
            strSubKeyName = "Software\Microsoft\Windows\CurrentVersion\Internet Settings"
            ' Opened read-only. If ProxyServer is absent, m_strOSProxy and both labels keep their
            ' previous values.
            objRegKey = Registry.CurrentUser.OpenSubKey(strSubKeyName, False)

            If Not objRegKey.GetValue("ProxyServer") Is Nothing Then

                'プロキシ取得
                m_strOSProxy = objRegKey.GetValue("ProxyServer").ToString

                'プロトコル別指定の場合はhttpの指定(無ければ先頭)を使用
                If m_strOSProxy.Contains("=") Then
                    ' The per-protocol form is a ";"-separated list. For example,
                    ' "http=p1:8080;https=p2:8443" picks "http=p1:8080"; without an http entry,
                    ' the first entry is kept.
                    Dim strEntry As String = m_strOSProxy.Split(";"c)(0)
                    For Each strItem As String In m_strOSProxy.Split(";"c)
                        If strItem.Trim().StartsWith("http=", StringComparison.OrdinalIgnoreCase) Then
                            strEntry = strItem.Trim()
                            Exit For
                        End If
                    Next
                    ' Keeps the part after the first "=", so "http=p1:8080" becomes "p1:8080".
                    m_strOSProxy = strEntry.Substring(strEntry.IndexOf("="c) + 1)
                End If

                ':で分割
                strAddress = m_strOSProxy.Split(":"c)

                ' "p1:8080" shows address "p1" and port "8080". Any later ":" parts are ignored.
                lblOSProxy_Add.Text = strAddress(0)
                ' A value without ":" shows the whole text as the address and leaves the port
                ' blank.
                If strAddress.Length > 1 Then
                    lblOSProxy_Port.Text = strAddress(1)
                Else
                    lblOSProxy_Port.Text = String.Empty
                End If

            End If

        Catch ex As Exception
            Throw
        Finally
            ' The key is closed whether reading succeeded or threw.
            If Not objRegKey Is Nothing Then
                objRegKey.Close()
                objRegKey = Nothing
            End If
        End Try

    End Sub

    '******************************************************************************
    '機能: プロキシ設定取得
    '
    '引数: p_drwMainRow - ADD:本体設定行データ
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Function LF_GetProxySettei(ByVal p_drwMainRow As dstCMNF0001.DT_MAINRow) As System.Net.IWebProxy

        Dim objWebProxy As System.Net.IWebProxy = Nothing
        Dim strProtcol As String = String.Empty

        Try

            'プロトコル切り分け
            If Convert.ToInt32(p_drwMainRow.DMA_URL1).Equals(ENM_ConNo.HTTP1) = True Then
                strProtcol = "http://"
            Else
                strProtcol = "https://"
            End If

            '設定取得
            Select Case p_drwMainRow.DMA_PROXY
                Case ENM_Proxy.OS
                    objWebProxy = New System.Net.WebProxy("http://" & m_strOSProxy)
                ' Nothing is assigned straight to HttpWebRequest.Proxy later, so the request goes
                ' out without any proxy.
                Case ENM_Proxy.None
                    objWebProxy = Nothing
                Case Else
                    objWebProxy = New System.Net.WebProxy("http://" & p_drwMainRow.DMA_PRADD & ":" & p_drwMainRow.DMA_PRPOR)
            End Select


        Catch ex As Exception
            Throw
        End Try

        Return objWebProxy

    End Function

    '******************************************************************************
    '機能: WEBサーバレスポンス情報取得
    '
    '引数: p_strURL     - ADD:サーバURL
    '      p_intTimeout - ADD:タイムアウト
    '      p_objWebProxy- ADD:Proxy
    '      p_strIDUSR   - ADD:ユーザＩＤ
    '      p_strPSWRD   - ADD:パスワード
    '      p_byePostData- ADD:Postデータ(省略可)
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Function LF_GetHttpWebResponse(ByVal p_strURL As String, ByVal p_intTimeout As Int32, ByVal p_objWebProxy As System.Net.IWebProxy, ByVal p_strIDUSR As String, ByVal p_strPSWRD As String, ByVal p_strUserAgent As String, Optional ByVal p_btePostData() As Byte = Nothing) As String

        Dim objWebRequest As System.Net.HttpWebRequest
        Dim strResponse As String = String.Empty

        objWebRequest = Nothing

        Try
            'レスポンス設定
            objWebRequest = CType(System.Net.WebRequest.Create(p_strURL), System.Net.HttpWebRequest)
            ' HttpWebRequest.Timeout is in milliseconds and covers waiting for the response and
            ' for the request stream.
            objWebRequest.Timeout = p_intTimeout
            objWebRequest.Proxy = p_objWebProxy
            ' Credentials answer whatever scheme the server challenges with; PreAuthenticate lets
            ' later requests to the same URI send them without waiting for another challenge.
            objWebRequest.PreAuthenticate = True
            objWebRequest.Credentials = New System.Net.NetworkCredential(p_strIDUSR, p_strPSWRD)
            objWebRequest.UserAgent = p_strUserAgent

            'ポストデータがセットされている場合
            If Not p_btePostData Is Nothing Then

                'POST固定
                objWebRequest.Method = "POST"
                ' Without post data the request keeps the default GET method and sends no body.
                objWebRequest.ContentType = "application/x-www-form-urlencoded"
                ' ContentLength must equal the bytes written below, or the request fails.
                objWebRequest.ContentLength = p_btePostData.Length

                'POSTデータ書込み
                Using objStreamWriter As IO.Stream = objWebRequest.GetRequestStream()
                    ' The body is written and its stream closed before GetResponse sends the
                    ' request.
                    objStreamWriter.Write(p_btePostData, 0, p_btePostData.Length)
                End Using

            End If

            'レスポンスストリーム設定
            Using objWebResponse As System.Net.HttpWebResponse = CType(objWebRequest.GetResponse(), System.Net.HttpWebResponse)
                Using objResStream As IO.Stream = objWebResponse.GetResponseStream()

                    ' The body is always decoded as UTF-8, whatever charset the response header
                    ' declares.
                    Using objStreamReader As New IO.StreamReader(objResStream, System.Text.Encoding.UTF8)

                        'レスポンスデータ取得
                        strResponse = objStreamReader.ReadToEnd()

                    End Using

                End Using
            End Using

        Catch ex As Exception
            ' Errors go to the caller unchanged, including WebException for timeouts and
            ' non-success status codes.
            Throw
        End Try

        Return strResponse

    End Function

    '******************************************************************************
    '機能: XMlデータ変換
    '
    '引数: p_strTargetXML - ADD:変換対象XMLデータ
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Function LF_XMLDataReplace(ByVal p_strTargetXML As String) As String

        Dim strRepXML As String = String.Empty

        strRepXML = p_strTargetXML

        ' <BR> is handled before the entities, so an encoded "&lt;BR&gt;" ends up as the visible
        ' text <BR> and not as a line break.
        strRepXML = strRepXML.Replace("<BR>", Environment.NewLine)
        strRepXML = strRepXML.Replace("&nbsp;", " ")
        strRepXML = strRepXML.Replace("&apos;", "'")
        strRepXML = strRepXML.Replace("&quot;", """")
        strRepXML = strRepXML.Replace("&gt;", ">")
        strRepXML = strRepXML.Replace("&lt;", "<")
        ' "&amp;" is decoded last so that an escaped entity such as "&amp;lt;" comes out as
        ' "&&lt;" and not as "&<". It becomes "&&" because Windows Forms controls that use
        ' mnemonics show "&&" as one literal ampersand. For example, "a&lt;b&amp;c<BR>" becomes
        ' "a<b&&c" followed by a newline.
        strRepXML = strRepXML.Replace("&amp;", "&&")

        Return strRepXML

    End Function

    '******************************************************************************
    '機能: 更新チェック
    '
    '引数: なし
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Function LF_UpdateCheck() As Boolean

        Dim blnCheck As Boolean = False
        Dim strErrMSG As String = String.Empty
        ' conCtl and tbpTarget record the first failing control and the tab it sits on. Finally
        ' uses them to bring that tab forward and focus the control.
        Dim conCtl As Control = Nothing
        Dim tbpTarget As TabPage = Nothing

        Try

            'ＣrossRide基本設定
            tbpTarget = tbpKIHON

            'プロキシは手動のみ必須項目
            If rbnPROX3.Checked Then

                ' Only emptiness is checked; the address and port text are not validated here.
                If txtPRADD.Text.Length <= 0 Then
                    strErrMSG = "プロキシのアドレスを設定してください"
                    conCtl = txtPRADD
                    Exit Try
                End If

                If txtPRPOR.Text.Length <= 0 Then
                    strErrMSG = "プロキシのポートを設定してください"
                    conCtl = txtPRPOR
                    Exit Try
                End If

            End If

            'スケジュール
            tbpTarget = tbpSCHED

            'リマインダーの通知時間
            If rbnREMON.Checked AndAlso chkFGTUT1.Checked Then

                '入力チェック
                If txtDTTUT1.Text.Length <= 0 Then
                    strErrMSG = "リマインダーの通知時間を設定してください"
                    conCtl = txtDTTUT1
                    Exit Try
                End If
                ' Duplicates are checked only between enabled slots, by exact text. For example,
                ' slots 1 and 3 enabled, both "15", report an error on slot 3, while "15" and
                ' "015" pass.
                If chkFGTUT2.Checked AndAlso txtDTTUT1.Text.Equals(txtDTTUT2.Text) Then
                    strErrMSG = "リマインダーの通知時間が重複しています"
                    conCtl = txtDTTUT2
                    Exit Try
                End If
                If chkFGTUT3.Checked AndAlso txtDTTUT1.Text.Equals(txtDTTUT3.Text) Then
                    strErrMSG = "リマインダーの通知時間が重複しています"
                    conCtl = txtDTTUT3
                    Exit Try
                End If

            End If
            ' Slot 1 versus slot 2 was already compared above, so only slot 2 versus slot 3
            ' remains.
            If rbnREMON.Checked AndAlso chkFGTUT2.Checked Then

                '入力チェック
                If txtDTTUT2.Text.Length <= 0 Then
                    strErrMSG = "リマインダーの通知時間を設定してください"
                    conCtl = txtDTTUT2
                    Exit Try
                End If
                If chkFGTUT3.Checked AndAlso txtDTTUT2.Text.Equals(txtDTTUT3.Text) Then
                    strErrMSG = "リマインダーの通知時間が重複しています"
                    conCtl = txtDTTUT3
                    Exit Try
                End If

            End If
            If rbnREMON.Checked AndAlso chkFGTUT3.Checked Then

                '入力チェック
                If txtDTTUT3.Text.Length <= 0 Then
                    strErrMSG = "リマインダーの通知時間を設定してください"
                    conCtl = txtDTTUT3
                    Exit Try
                End If
            End If

            ' Reached only when every enabled check passed, because each failure leaves the Try
            ' through Exit Try.
            blnCheck = True

        Catch ex As Exception
            Throw

        Finally

            ' Exit Try lands here, so at most one error message is shown, for the first failure
            ' found.
            If blnCheck = False Then
                MessageBox.Show(Me, strErrMSG, "CrossRide　更新エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            If Not conCtl Is Nothing Then
                ' The tab is selected first because a control on a tab page that is not shown
                ' cannot take focus.
                tbcSETTEI.SelectedTab = tbpTarget
                conCtl.Select()
                conCtl.Focus()
            End If

        End Try

        Return blnCheck

    End Function

    '******************************************************************************
    '機能: ライセンスチェック
    '
    '引数: p_intLicenseFLG - ADD:ライセンス有効フラグ
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Function LF_LicenseCheck(ByVal p_intLicenseFLG As Int32, ByVal p_blnTest As Boolean) As Boolean

        Dim blnCheck As Boolean = False

        ' In the non-test path with an invalid flag, the form is locked (LF_LockForm(True)) while
        ' the license dialog is up. Finally always unlocks it when not in test mode, valid or not.
        Try

            'ライセンスチェック
            '0=無効
            If p_intLicenseFLG.Equals(ENM_ValidFlag.Invalid) Then

                'プロセスでない("cal"オプションの場合ではない)場合
                If p_blnTest = False Then
                    'ロック解除
                    LF_LockForm(True)
                    'コンテキストメニュー非表示(終了以外)
                    LF_ContextMenu(False, True)
                    'フォーム表示
                    LF_FormActive(True)
                End If

                'ライセンス情報(登録画面)表示
                If Not m_frmLICINFO Is Nothing Then
                    ' Any earlier dialog is closed and disposed, so m_frmLICINFO never holds more
                    ' than one instance.
                    m_frmLICINFO.Close()
                    m_frmLICINFO.Dispose()
                    m_frmLICINFO = Nothing
                End If
                m_frmLICINFO = New LICINFO
                ' Modal: the log entry and the False result follow only after the user closes the
                ' dialog.
                m_frmLICINFO.ShowDialog(Me)

                'ログ出力，処理中止
                m_clsCOMMON.PF_Log("ライセンスの有効期限が切れているか、登録されていません", clsCOMMON.Log_Type.Output_Error)
                Exit Try

            End If

            '1=有効
            blnCheck = True

        Catch ex As Exception
            Throw

        Finally
            'プロセスでない("cal"オプションの場合ではない)場合
            If p_blnTest = False Then
                'フォームロック解除
                LF_LockForm(False)
            End If

        End Try

        'バリデーションチェック
        Return blnCheck

    End Function

    '******************************************************************************
    '機能: タイマーの操作を行う
    '
    '引数: なし
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_TimerAdmin()

        ' Timer state depends on the first DT_MAIN row only.
        Dim drwMAIN As dstCMNF0001.DT_MAINRow

        '本体設定
        If m_dstCMNF0001.DT_MAIN.Rows.Count <= 0 Then
            ' With no settings row, both timers keep their current state.
            Exit Sub
        End If
        drwMAIN = CType(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

        'GS使用時
        If drwMAIN.DMA_RMIND.Equals(1) OrElse drwMAIN.DMA_SMAIL.Equals(1) OrElse _
           drwMAIN.DMA_KAIRA.Equals(1) OrElse drwMAIN.DMA_KEIJI.Equals(1) OrElse _
           drwMAIN.DMA_RINGI.Equals(1) OrElse drwMAIN.DMA_WMAIL.Equals(1) Then

            'GS更新間隔設定
            timGTDAT.Interval = Convert.ToInt32(cmbKBDAT.SelectedValue)

            '起動されていない場合
            If timGTDAT.Enabled = False Then
                ' The interval is read from cmbKBDAT on each call, but Start runs only when
                ' stopped. For example, if only DMA_WMAIL is 1, timGTDAT runs and timSCHED is
                ' stopped.
                timGTDAT.Start()
            End If

        Else
            'GS未使用時
            '定期更新機能 停止
            timGTDAT.Stop()

        End If

        'スケジュールリマインダー使用時
        If drwMAIN.DMA_RMIND.Equals(1) Then
            '起動されていない場合
            If timSCHED.Enabled = False Then
                ' Only the reminder flag controls this timer, but that flag also keeps timGTDAT
                ' running.
                timSCHED.Start()
            End If

        Else
            'スケジュールリマインダー未使用時
            'スケジュールリマインダー機能 停止
            timSCHED.Stop()
        End If

    End Sub

    '******************************************************************************
    '機能: 通信エラーBalloon表示
    '
    '引数: なし
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_Server_Error()

        Try

            ' A visible window gets a modal message box. A hidden one gets a tray balloon, because
            ' a dialog with no visible owner could go unnoticed.
            If Me.Visible = True Then

                'フォームロック
                LF_LockForm(True)
                MessageBox.Show(Me, "サーバ接続時にエラーが発生しました" & Environment.NewLine & _
                                    "設定を確認してください ", "CrossRide　エラー", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                m_strBLN_MSG = "サーバ接続時にエラーが発生しました" & _
                               Environment.NewLine & "設定を確認してください "
                ' The balloon timeout is given in milliseconds, here 10 seconds.
                NotifyIcon.ShowBalloonTip(10000, "CrossRide　エラー", m_strBLN_MSG, ToolTipIcon.Error)
            End If

        Catch ex As Exception
            Throw
        Finally
            'フォームロック解除
            LF_LockForm(False)
        End Try

    End Sub

    '******************************************************************************
    '機能: フォームロック、解除
    '
    '引数: p_blnIsLock  ADD アプリケーションロックフラグ（True:ロック,False:ロック解除）
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_LockForm(ByVal p_blnIsLock As Boolean)

        ' Locking suspends layout and unlocking resumes it, so each lock needs a matching unlock.
        If p_blnIsLock = True Then
            Me.SuspendLayout()
            ' Disabling the whole form blocks input while the wait cursor is shown.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Me.UseWaitCursor = True  '強制的に砂時計に
        Else
            ' Unlocking also repaints, so controls changed while locked show their new state.
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            Me.UseWaitCursor = False
            Me.ResumeLayout()
            Me.Refresh()
        End If

    End Sub

    '******************************************************************************
    '機能: データの変更フラグ設定を行う
    '
    '引数: p_blnChange - ADD:変更有無
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_ChangeData(ByVal p_blnChange As Boolean)

        ' The change flag and the apply button always move together.
        m_blnChangeData = p_blnChange
        btnTekiyo.Enabled = p_blnChange

    End Sub

    '******************************************************************************
    '機能: W-メールアカウント情報の取得、完了メソッド
    '
    '引数: ar -
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_GetGSWMailInfo_End(ByVal ar As System.IAsyncResult)

        Dim objDelegate As DF_Server = Nothing
        Dim blnResult As Boolean = False
        Dim dlgResult As DF_SvResult = Nothing

        Try
            ' AsyncState must be the DF_Server instance that was started, because EndInvoke has to
            ' be called on that same delegate.
            objDelegate = CType(ar.AsyncState, DF_Server)

            '完了メソッド
            blnResult = objDelegate.EndInvoke(ar)

            dlgResult = New DF_SvResult(AddressOf LF_GetGSWMailInfo_After)
            ' Invoke runs the handler on the UI thread and waits for it, because this callback
            ' runs on a worker thread.
            Invoke(dlgResult, blnResult)

        Catch ex As Exception
            ' Exceptions from the server call surface at EndInvoke. They are logged and then
            ' handled as a failed result.
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            ' dlgResult is set only when the failure happened before marshalling. A failure inside
            ' the marshalled call is not reported a second time as a server error.
            If dlgResult Is Nothing Then
                Try
                    Invoke(New DF_SvResult(AddressOf LF_GetGSWMailInfo_After), False)
                Catch exInvoke As Exception
                    m_clsCOMMON.PF_Log(exInvoke, clsCOMMON.Log_Type.Output_EXCEPTION)
                End Try
            End If

        End Try

    End Sub

    '******************************************************************************
    '機能: W-メールアカウント情報の取得者のオーナードロー
    '
    '引数: p_blnResult - W-メールアカウント情報の取得結果
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LF_GetGSWMailInfo_After(ByVal p_blnResult As Boolean)

        ' Runs on the UI thread through Invoke.
        Try
            ' False shows the connection error, and the account data is left untouched.
            If p_blnResult = False Then
                LF_Server_Error()
                Exit Sub
            End If

            'W-メールアカウント情報の表示内容
            LF_SetData_WMAIL_Account()

        Catch ex As Exception
            ' Exceptions are logged and not rethrown; otherwise Invoke would rethrow them inside
            ' LF_GetGSWMailInfo_End.
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)

        End Try

    End Sub

    '******************************************************************************
    '機能: 複数フィルターを生成
    '
    '引数: p_drwInfo        - ADD:[フィルター文字列割当]
    '      r_strFilter      - UPD:[フィルター文字列]
    '
    '機能説明: 
    '
    '備考: 
    '******************************************************************************
    Private Sub LS_GetNoticeWAccFilter(ByRef r_strFilter As String, ByVal p_drwInfo As DataRow)

        ' A Nothing row replaces the whole filter with "0", dropping any terms already built.
        If p_drwInfo Is Nothing Then
            r_strFilter = "0"
        Else
            ' The caller must pass a non-Nothing string; an empty one starts a new filter without
            ' " or ".
            If r_strFilter.Length > 0 Then
                r_strFilter = r_strFilter & " or "
            End If

            ' Single quotes are doubled for the expression syntax. For example, rows (3, "a'b")
            ' then (5, "c") give "(WacSid=3 and WacName='a''b') or (WacSid=5 and WacName='c')".
            r_strFilter = r_strFilter & _
                          String.Format("({0}={1} and {2}='{3}')", FLD_WML_WACSID, p_drwInfo(FLD_WML_WACSID), FLD_WML_WACCNM, p_drwInfo(FLD_WML_WACCNM).ToString().Replace("'", "''"))
        End If

    End Sub


    '呼出し元スレッドのデリゲートを定義．
    Private Delegate Function DF_CONNECT(ByVal p_strURL As String, ByVal p_objWebProxy As System.Net.IWebProxy, ByVal p_strIDUSR As String, ByVal p_strPSWRD As String) As Boolean

    ''' <summary>サーバ処理デリゲート</summary>
    Private Delegate Function DF_Server() As Boolean

    ''' <summary>サーバ処理結果デリゲート</summary>
    Private Delegate Sub DF_SvResult(ByVal p_blnResult As Boolean)

    ''' <summary>更新処理デリゲート</summary>
    Private Delegate Function DF_ZAISEKI(ByVal p_intStatus As Int32, ByVal p_intFGCOM As Int32, ByVal p_strComment As String) As Boolean

    ''' <summary>
    ''' Tab positions. LF_FormSettei loops from ZAISE to WMAIL, so this order decides the order in
    ''' which plugin tabs are appended.
    ''' </summary>
    Private Enum TabOrder
        KIHON = 0
        ZAISE = 1
        SCHED = 2
        SMAIL = 3
        CIRCL = 4
        KEIJI = 5
        RINGI = 6
        ''' <summary>
        ''' Has no Case in LF_FormSettei, so its tab is never added there and its icon stays hidden
        ''' after LF_TabPage_Clear.
        ''' </summary>
        IPKNR = 7
        WMAIL = 8
    End Enum

End Class
End Namespace
