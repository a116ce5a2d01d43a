' Implements the form's network tasks: saving the WMAIL list into the settings row, opening the
' web client through a locally generated HTML file, a two-stage connection test, and
' presence-status updates sent at startup, on screen saver changes and at session end. The
' connection test and the screen saver and session-end updates run on a worker thread through
' delegate BeginInvoke. Their *_End callbacks collect the result with EndInvoke and hand it to the
' matching *_After method on the UI thread through Me.Invoke. Almost every method reads its
' connection settings from the first DT_MAIN row and skips its work when that table is empty.
' Plugin and schedule data fetched here land in m_dtbPLUGIN and m_dtbSCHED01 for later checks.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Net
Imports System.Web

Namespace CMNF0001
Partial Public Class CMNF0001
    Inherits System.Windows.Forms.Form

#Region "WMAIL設定を登録するデータセットへ書き込み"
    ''' <summary>
    ''' WMAIL設定を登録するデータセットへ書き込み
    ''' </summary>
    ''' <param name="r_drwNewRow">データセットの行オブジェクト</param>
    Private Sub LF_WriteDataSet_WMAIL(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

        '定型動作
        r_drwNewRow.DMA_WMAIL = Convert.ToInt32(rbnWMAILON.Checked())

        ' Stays empty unless WMAIL is on and the list has entries, so DMA_WMACC is cleared
        ' whenever the feature is off or the list is empty.
        Dim strWMAILSTR As String = ""
        If (rbnWMAILON.Checked() = True) And _
           (lbxWMAIL_NON.Items.Count > 0) Then

            ' Works on a copy so that removing a column below leaves the table bound to
            ' lbxWMAIL_NON unchanged.
            Dim dtbWMAIL As DataTable = DirectCast(lbxWMAIL_NON.DataSource(), DataTable).Copy()
            Try
                'ColumnがNoticeFlgがあると通知フラグをTrueにしてしまうので削除
                dtbWMAIL.Columns.Remove("NoticeFlg")

                Using writer As New StringWriter()
                    dtbWMAIL.WriteXml(writer)
                    ' The indentation at the start of each line is removed, along with all
                    ' line breaks, so the XML is stored as one line.
                    strWMAILSTR = Regex.Replace(writer.ToString(), "^ +", "", RegexOptions.Multiline).Replace(Environment.NewLine, "")
                End Using
            Finally
                ' dtbWMAIL is assigned before the Try, so this check always passes and the copy is
                ' disposed even when WriteXml fails.
                If (dtbWMAIL IsNot Nothing) Then
                    dtbWMAIL.Dispose()
                End If
            End Try
        End If
        ' Stores the single-line XML; for example "<A>" & NewLine & "  <B>1</B>" becomes
        ' "<A><B>1</B>".
        r_drwNewRow.DMA_WMACC = strWMAILSTR
    End Sub
#End Region

#Region "GS2アクセス(遷移)"
    ''' <summary>
    ''' Groupsession遷移処理
    ''' </summary>
    ''' <param name="p_strActionURL">遷移先アドレス</param>
    Private Sub LF_GSAccess(ByVal p_strActionURL As String)
        ' Builds an HTML file for the target action, then opens it with the chosen browser or with
        ' the OS default handler.
        Dim psInfo As ProcessStartInfo = Nothing
        Dim strFilePath As String = String.Empty
        Dim strUrlPath As String = String.Empty

        Try
            ' With no saved settings there are no credentials for the HTML file, so nothing is
            ' opened.
            If (m_dstCMNF0001.DT_MAIN.Rows.Count <= 0) Then
                Return
            End If

            Dim drwConnectSetting As dstCMNF0001.DT_MAINRow = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

            ' A browser counts only if the selected value is a path to an existing file; otherwise
            ' strFilePath stays empty and the OS handler is used.
            If (cmbBrowser.SelectedValue IsNot Nothing AndAlso File.Exists(cmbBrowser.SelectedValue.ToString()) = True) Then
                strFilePath = cmbBrowser.SelectedValue.ToString()
            End If

            ' The system folder is created first because PF_ActionHTML writes the file to
            ' m_strGS2HTMLPath.
            m_clsCOMMON.PF_MakeSystemFolder()

            m_clsCOMMON.PF_ActionHTML(p_strActionURL, m_strGS2KIDURL, drwConnectSetting, m_strGS2HTMLPath)

            strUrlPath = "file:///" & m_strGS2HTMLPath.Replace("\"c, "/"c)

            If (strFilePath.Length > 0) Then
                '実行ファイルが取れた場合
                psInfo = m_clsCOMMON.PF_GetPSInfo(strUrlPath, strFilePath)

                ' When PF_GetPSInfo gives no start info, nothing is launched, and there is no
                ' fallback to the OS handler.
                If (psInfo Is Nothing) Then
                    Return
                End If

                Dim prc As New Process()
                prc.StartInfo = psInfo
                prc.Start()
            Else
                '取れなかった場合はOSに任せる
                Process.Start(strUrlPath)
            End If
        Catch ex As Exception
            Throw
        Finally
            If (psInfo IsNot Nothing) Then
                psInfo = Nothing
            End If
        End Try
    End Sub
#End Region

#Region "通信テスト（入力チェック）"
    ''' <summary>
    ''' 通信テスト事前チェック
    ''' </summary>
    ''' <returns>True:OK, False:NG</returns>
    Private Function LF_ConnectTestCheck() As Boolean

        ' Stays False if any check fails; Exit Try skips the True assignment below.
        Dim blnResult As Boolean = False

        Try
            ' Address and port are required only for the user-specified proxy option; the other
            ' two options need neither.
            If (rbnPROX3.Checked() = True) AndAlso _
               (txtPRADD.Text.ToString.Length <= 0) Then
                MessageBox.Show(Me, "アドレスを入力してください", _
                                "CrossRide　エラー", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Moves the caret to the empty field so the user can type straight away; the port
                ' check is skipped until the address is filled.
                txtPRADD.Select()
                txtPRADD.Focus()
                Exit Try
            End If

            If (rbnPROX3.Checked() = True) AndAlso _
               (txtPRPOR.Text.ToString.Length <= 0) Then
                MessageBox.Show(Me, "ポートを入力してください", _
                                "CrossRide　エラー", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPRPOR.Select()
                txtPRPOR.Focus()
                Exit Try
            End If

            blnResult = True

        Catch ex As Exception
            Throw
        End Try

        Return blnResult
    End Function
#End Region

#Region "通信テスト（プロキシ設定取得）"
    ''' <summary>
    ''' プロキシ設定を取得します
    ''' </summary>
    ''' <returns>プロキシ設定</returns>
    Private Function LF_GetProxySettei_Test() As System.Net.IWebProxy

        ' Builds the proxy for the test from the current radio button state, not from saved
        ' settings, so unsaved edits can be tested.
        Dim p_objWebProxy As IWebProxy = Nothing

        Try
            '定型動作
            Dim p_blnSystemProxy As Boolean = True
            ' Option 1 uses the OS proxy captured at startup, option 2 returns Nothing, and any
            ' other state uses the typed address and port.
            If (rbnPROX1.Checked = p_blnSystemProxy) Then
                '起動時のシステムプロキシ設定
                p_objWebProxy = New WebProxy("http://" & m_strOSProxy)

            ElseIf (rbnPROX2.Checked = p_blnSystemProxy) Then
                'プロキシ使用しない（強制）設定
                p_objWebProxy = Nothing
            Else
                'ユーザー指定IP、Portの設定
                p_objWebProxy = New WebProxy("http://" & txtPRADD.Text & ":" & txtPRPOR.Text)
            End If

        Catch ex As Exception
            ' A malformed address or port makes the WebProxy constructor throw, and the exception
            ' is rethrown to the caller.
            Throw
        End Try
        Return p_objWebProxy
    End Function
#End Region

#Region "通信テスト（接続）"
    ''' <summary>
    ''' 通信テスト
    ''' </summary>
    ''' <param name="p_strURL">URL</param>
    ''' <param name="p_objWebProxy">プロキシ情報</param>
    ''' <param name="p_strIDUSR">ユーザーID</param>
    ''' <param name="p_strPSWRD">パスワード</param>
    ''' <returns>True:通信テスト成功/False:通信テスト失敗</returns>
    Private Function LF_ConnectTest(ByVal p_strURL As String, _
                                    ByVal p_objWebProxy As IWebProxy, _
                                    ByVal p_strIDUSR As String, _
                                    ByVal p_strPSWRD As String) As Boolean

        ' False is returned both when a stage fails and when an exception is logged here, so
        ' callers receive a result rather than an exception.
        Dim blnResult As Boolean = False
        Try
            'プロキシテスト
            If (LF_ProxyTest(p_strURL, p_objWebProxy, p_strIDUSR, p_strPSWRD) = False) Then
                ' The license stage runs only after the proxy stage has fetched the user name, so
                ' a failed first stage stops before a second request.
                Exit Try
            End If

            'ライセンステスト
            If (LF_LicenseTest(p_strURL, p_objWebProxy, p_strIDUSR, p_strPSWRD) = False) Then
                Exit Try
            End If

            blnResult = True
        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

        Return blnResult
    End Function
#End Region

#Region "通信テスト（接続）"
    ''' <summary>
    ''' プロキシテスト
    ''' </summary>
    ''' <param name="p_strURL">URL</param>
    ''' <param name="p_objWebProxy">プロキシ情報</param>
    ''' <param name="p_strIDUSR">ユーザーID</param>
    ''' <param name="p_strPSWRD">パスワード</param>
    ''' <returns>True:プロキシテスト成功/False:プロキシテスト失敗</returns>
    Private Function LF_ProxyTest(ByVal p_strURL As String, _
                                  ByVal p_objWebProxy As IWebProxy, _
                                  ByVal p_strIDUSR As String, _
                                  ByVal p_strPSWRD As String) As Boolean

        ' On success, sets m_strUserNM_Test for the success message shown in LF_ConnectTest_After.
        Dim blnResult As Boolean = False
        Dim hwReq As HttpWebRequest = Nothing
        Dim strResult As String = String.Empty
        Try
            m_clsCOMMON.PF_Log("通信テスト（プロキシ）" & Environment.NewLine & "URL:" & p_strURL & Environment.NewLine & _
                               "USR:" & p_strIDUSR & " PSW:****", clsCOMMON.Log_Type.Output_Debug)

            ' Cleared first so a name from an earlier successful test is not shown after this one
            ' fails.
            m_strUserNM_Test = String.Empty
            strResult = LF_GetHttpWebResponse(Path.Combine(p_strURL, GSUSERINFO).Replace("\", "/"), 15000, _
                                              p_objWebProxy, p_strIDUSR, p_strPSWRD, "GetGSUser", Nothing)
            Using dtsResult As New DataSet()
                Using sr As New StringReader(strResult)
                    dtsResult.ReadXml(sr, XmlReadMode.InferSchema)
                    ' Expects a "Result" table with at least one row; a missing table or empty
                    ' result throws, the exception is logged, and False is returned.
                    Dim drwWheel As DataRow = dtsResult.Tables("Result").Rows(0)
                    m_strUserNM_Test = drwWheel(FLD_WAI_NMSEI).ToString() & " " & drwWheel(FLD_WAI_NMMEI).ToString()

                End Using
            End Using
            blnResult = True
        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            If (hwReq IsNot Nothing) Then
                hwReq = Nothing
            End If
        End Try

        Return blnResult
    End Function

#End Region

#Region "通信テスト（ライセンス情報取得）"
    ''' <summary>
    ''' ライセンステスト
    ''' </summary>
    ''' <param name="p_strURL">URL</param>
    ''' <param name="p_objWebProxy">プロキシ情報</param>
    ''' <param name="p_strIDUSR">ユーザーID</param>
    ''' <param name="p_strPSWRD">パスワード</param>
    ''' <returns>True:ライセンステスト成功/False:ライセンステスト失敗</returns>
    Private Function LF_LicenseTest(ByVal p_strURL As String, _
                                    ByVal p_objWebProxy As IWebProxy, _
                                    ByVal p_strIDUSR As String, _
                                    ByVal p_strPSWRD As String) As Boolean

        ' On success, stores the license flag in m_intLicenseFLG_Test for LF_ConnectTest_After to
        ' check.
        Dim blnResult As Boolean = False
        Dim hwReq As HttpWebRequest = Nothing
        Dim xmlDom As XmlDocument = Nothing
        Dim strResult As String = String.Empty

        Try

            m_clsCOMMON.PF_Log("通信テスト（ライセンス）" & Environment.NewLine & "URL:" & p_strURL & Environment.NewLine & _
                               "USR:" & p_strIDUSR & " PSW:****", clsCOMMON.Log_Type.Output_Debug)

            strResult = LF_GetHttpWebResponse(Path.Combine(p_strURL, GSLICEINFO).Replace("\", "/"), 15000, _
                                              p_objWebProxy, p_strIDUSR, p_strPSWRD, "GetLicense", Nothing)

            xmlDom = New XmlDocument()
            xmlDom.LoadXml(strResult)

            ' Reads the text of the document's second top-level node as the flag; a missing node
            ' or non-numeric text throws, which is logged and gives False.
            m_intLicenseFLG_Test = Convert.ToInt32(xmlDom.ChildNodes(1).InnerText)
            blnResult = True

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            If (hwReq IsNot Nothing) Then
                hwReq = Nothing
            End If
        End Try

        Return blnResult
    End Function
#End Region

#Region "通信テスト（接続情報返却）"
    ''' <summary>
    ''' 通信テスト終了後処理
    ''' </summary>
    ''' <param name="ar">IAsyncResult</param>
    Private Sub LF_ConnectTest_End(ByVal ar As IAsyncResult)

        ' Runs on the thread that completed the asynchronous call, not on the UI thread.
        Dim objState As DF_CONNECT = Nothing
        Dim blnResult As Boolean = False
        Dim objDelegate As DF_SvResult = Nothing

        Try

            objState = DirectCast(ar.AsyncState, DF_CONNECT)
            ' EndInvoke returns the delegate's Boolean and rethrows any exception raised inside
            ' it, which the Catch below logs.
            blnResult = objState.EndInvoke(ar)

            objDelegate = New DF_SvResult(AddressOf LF_ConnectTest_After)
            ' Me.Invoke runs the result handler on the UI thread, where showing dialogs and
            ' touching controls is allowed.
            Me.Invoke(objDelegate, blnResult)

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub
#End Region

#Region "通信テスト（接続情報返却・後処理）"
    ''' <summary>
    ''' 通信テスト終了後処理（UIスレッド）
    ''' </summary>
    ''' <param name="p_blnResult">通信テスト実施結果</param>
    Private Sub LF_ConnectTest_After(ByVal p_blnResult As Boolean)

        ' Whatever the outcome, the Finally unlocks the form that was locked for the test.
        Try
            If (p_blnResult = True) Then
                'アクセス権限を確認
                If (LF_LicenseCheck(m_intLicenseFLG_Test, True) = False) Then
                    ' A failed license check ends here without the success message, but the form
                    ' is still unlocked by the Finally.
                    Return
                End If

                MessageBox.Show(Me, "通信テストに成功しました" & Environment.NewLine & Environment.NewLine & "ユーザ名：" & m_strUserNM_Test _
                                , "CrossRide　テスト結果" _
                                , MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(Me, "通信テストに失敗しました", "CrossRide　テスト結果", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            LF_LockForm(False)
        End Try
    End Sub
#End Region

#Region "起動時在席状況更新"
    ''' <summary>
    ''' 起動時在席状況更新
    ''' </summary>
    ''' <returns>True:在席状況更新を行った・次処理が可能/False:NG</returns>
    Private Function LF_Zaiseki_Login() As Boolean

        ' Returns True when the update is skipped as well, so the caller treats "nothing to do" as
        ' success.
        Dim blnResult As Boolean = False

        Try
            'ライセンスチェック
            If (m_intLicenseFLG.Equals(1) = False) Then
                ' Presence updates are allowed only when the license flag is exactly 1.
                blnResult = True
                Exit Try
            End If

            'ユーザー情報が存在するか確認
            If (m_dstCMNF0001.DT_MAIN.Rows.Count <= 0) Then
                blnResult = True
                Exit Try
            End If

            Dim drwConnectSetting As dstCMNF0001.DT_MAINRow = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

            'ログイン時に在席状況を更新するか確認
            Dim strCMD As String() = Environment.GetCommandLineArgs()
            ' Element 0 of GetCommandLineArgs is the program itself, so index 1 is the first real
            ' argument; updates happen only for a STARTUPARGS launch with DMA_LOGIN set to 1.
            If (strCMD.Length > 1 AndAlso strCMD(1).Equals(STARTUPARGS) AndAlso _
                drwConnectSetting.DMA_LOGIN.Equals(1) = True) Then

                '在席状況更新を行う
                Call LF_Zaiseki_Update( _
                    drwConnectSetting.DMA_KBZAI_LIN.GetHashCode, _
                    drwConnectSetting.DMA_FGCOM_LIN.GetHashCode, _
                    drwConnectSetting.DMA_NMCOM_LIN)
            End If

            ' The update runs synchronously here and its result is ignored; True is returned
            ' either way.
            blnResult = True

        Catch ex As Exception
            Throw
        End Try
        Return blnResult
    End Function
#End Region

#Region "起動時在席状況更新チェック"
    ''' <summary>
    ''' スクリーンセーバーの状態をチェック
    ''' </summary>
    Private Sub LF_ScreenSaver_ActiveCheck()

        'スクリーンセーバー有効状態
        Dim bolSec As Integer = 0

        '取得状態
        Dim intAct As Integer = 0

        ' Called to detect screen saver transitions; m_blnScreenSaver_Kido holds the last state
        ' seen, so an update is sent only when that state changes.
        Dim objState As DF_ZAISEKI = Nothing

        Try

            '在席状況更新が可能か
            If m_intLicenseFLG.Equals(1) = False Then
                Return
            End If

            'ユーザー情報が存在するか
            If (m_dstCMNF0001.DT_MAIN.Rows.Count <= 0) Then
                Return
            End If

            ' SystemParametersInfo is expected to write the running state into bolSec, where 1
            ' means the screen saver is running.
            Dim drwConnectSetting As dstCMNF0001.DT_MAINRow = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

            'SPI_GETSCREENSAVERRUNNING：スクリーンセーバー動作中かを取得
            intAct = SystemParametersInfo(SPI_GETSCREENSAVERRUNNING.GetHashCode, 0, bolSec, 0)

            'スクリーンセーバー動作中かを確認
            If bolSec.Equals(1) = True Then
                '起動中

                '前回と状態が異なる かつ 在席管理の更新フラグが有効な場合
                If (m_blnScreenSaver_Kido = False) AndAlso _
                   (drwConnectSetting.DMA_SCSTR.Equals(1) = True) Then

                    ' Off-to-on transition: sends the screen-saver-start status from the SST
                    ' settings on a worker thread.
                    objState = New DF_ZAISEKI(AddressOf LF_Zaiseki_Update_Before)
                    objState.BeginInvoke( _
                          drwConnectSetting.DMA_KBZAI_SST.GetHashCode, _
                          drwConnectSetting.DMA_FGCOM_SST.GetHashCode, _
                          drwConnectSetting.DMA_NMCOM_SST, _
                          AddressOf LF_Zaiseki_Update_End, objState)
                End If

                ' The state is recorded even when DMA_SCSTR is off, so turning that flag on later
                ' does not send an update for a transition already seen.
                m_blnScreenSaver_Kido = True
            Else
                '停止中

                '前回と状態が異なる かつ 在席管理の更新フラグが有効な場合
                If (m_blnScreenSaver_Kido = True) AndAlso _
                   (drwConnectSetting.DMA_SCEND.Equals(1) = True) Then

                    ' On-to-off transition: sends the screen-saver-end status from the SEN
                    ' settings.
                    objState = New DF_ZAISEKI(AddressOf LF_Zaiseki_Update_Before)
                    objState.BeginInvoke( _
                          drwConnectSetting.DMA_KBZAI_SEN.GetHashCode, _
                          drwConnectSetting.DMA_FGCOM_SEN.GetHashCode, _
                          drwConnectSetting.DMA_NMCOM_SEN, _
                          AddressOf LF_Zaiseki_Update_End, objState)
                End If

                m_blnScreenSaver_Kido = False
            End If

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub
#End Region

#Region "ログアウトチェック処理"
    ''' <summary>
    ''' WndProc
    ''' </summary>
    ''' <param name="m"></param>
    Protected Overrides Sub WndProc(ByRef m As Message)

        'オブジェクト
        Dim objState As DF_ZAISEKI = Nothing
        ' Watches for WM_QUERYENDSESSION, which Windows sends when the session is ending, and
        ' starts the logout status update.
        Dim drwConnectSetting As dstCMNF0001.DT_MAINRow = Nothing

        Try

            '在席状況更新が可能か
            If m_intLicenseFLG.Equals(1) = False OrElse _
                m.Msg <> WM_QUERYENDSESSION Then
                ' Every other message, and every message when the license flag is not 1, goes
                ' straight to the base handler.
                GoTo WndProc_Exit
            End If

            'ユーザー情報が存在するか
            If (m_dstCMNF0001.DT_MAIN.Rows.Count <= 0) Then
                GoTo WndProc_Exit
            End If

            drwConnectSetting = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

            If drwConnectSetting.DMA_LOGOUT.Equals(1) = True Then

                '在席状況更新を行う
                objState = New DF_ZAISEKI(AddressOf LF_Zaiseki_Update_Before)
                ' The update starts asynchronously, and the message is passed to the base handler
                ' without waiting for it to finish.
                objState.BeginInvoke( _
                      drwConnectSetting.DMA_KBZAI_LOU.GetHashCode, _
                      drwConnectSetting.DMA_FGCOM_LOU.GetHashCode, _
                      drwConnectSetting.DMA_NMCOM_LOU, _
                      AddressOf LF_Zaiseki_Update_End, objState)

            End If

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

' Every path ends here, including a logged exception, so the base class always processes the
' message.
WndProc_Exit:

        MyBase.WndProc(m)
    End Sub
#End Region

#Region "在席状況更新"
    ''' <summary>
    ''' 在席状況更新事前処理
    ''' </summary>
    ''' <param name="p_intStatus">在席状況ID</param>
    ''' <param name="p_intFGCOM">コメント 入力無し/入力時設定のコメント/ユーザー入力</param>
    ''' <param name="p_strComment">コメント内容</param>
    ''' <returns>True:在席状況更新が行えました/False:在席状況更新が失敗しました</returns>
    Private Function LF_Zaiseki_Update_Before(ByVal p_intStatus As Integer, _
                                              ByVal p_intFGCOM As Integer, _
                                              ByVal p_strComment As String) As Boolean

        ' Runs on a worker thread for the asynchronous updates; it gets the user ID first if none
        ' is known yet.
        Dim blnResult As Boolean = False
        Try

            'ユーザーID存在チェック
            If m_intUserID.Equals(-1) Then
                ' -1 means no user ID has been obtained; if fetching it fails, the update is not
                ' attempted and False is returned.
                If (LF_GetGSUserInfo() = False) Then
                    Exit Try
                End If
            End If

            If (LF_Zaiseki_Update(p_intStatus, p_intFGCOM, p_strComment) = False) Then
                Exit Try
            End If

            blnResult = True

        Catch webex As WebException
            ' Only WebException is caught here; any other exception reaches EndInvoke in
            ' LF_Zaiseki_Update_End, where it is logged.
            m_clsCOMMON.PF_Log(webex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' 在席状況更新
    ''' </summary>
    ''' <param name="p_intStatus">在席状況ID</param>
    ''' <param name="p_intFGCOM">コメント 入力無し/入力時設定のコメント/ユーザー入力</param>
    ''' <param name="p_strComment">コメント内容</param>
    ''' <returns>True:在席状況更新が行えました/False:在席状況更新が失敗しました</returns>
    Private Function LF_Zaiseki_Update(ByVal p_intStatus As Integer, _
                                       ByVal p_intFGCOM As Integer, _
                                       ByVal p_strComment As String) As Boolean

        ' Returns True when there is nothing to send (no settings or plugin disabled), so
        ' LF_Zaiseki_Update_After does not report a server error.
        Dim blnResult As Boolean = False
        Dim strPostData As StringBuilder = Nothing
        Dim hwReq As System.Net.HttpWebRequest = Nothing
        Dim strResult As String = String.Empty

        Try

            'ユーザー情報が存在するか確認
            If (m_dstCMNF0001.DT_MAIN.Rows.Count <= 0) Then
                blnResult = True
                Exit Try
            End If

            Dim drwConnectSetting As dstCMNF0001.DT_MAINRow = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

            'プラグイン設定確認
            If LF_PluginCheck(PLGID_ZAISE) = False Then
                blnResult = True
                Exit Try
            End If

            m_clsCOMMON.PF_Log("在席管理更新" & Environment.NewLine & "URL:" & m_strZaiInfURL & Environment.NewLine & _
                               "USR:" & drwConnectSetting.DMA_IDUSR & " PSW:****" & " SID:" & m_intUserID.ToString() _
                               , clsCOMMON.Log_Type.Output_Debug)

            ' Builds a form-encoded body, for example "usid=12&status=2&comment=a+b&comeflg=1" for
            ' the comment "a b".
            strPostData = New StringBuilder()
            strPostData.Append("usid=" & m_intUserID.ToString())
            strPostData.Append("&status=" & p_intStatus.ToString())
            strPostData.Append("&comment=" & HttpUtility.UrlEncode(p_strComment, System.Text.Encoding.UTF8))
            strPostData.Append("&comeflg=" & p_intFGCOM.ToString())

            ' UrlEncode turns the comment into ASCII escapes, so encoding the whole body as ASCII
            ' keeps non-ASCII comment text intact.
            Dim bytPostData As Byte() = System.Text.Encoding.ASCII.GetBytes(strPostData.ToString)
            strResult = LF_GetHttpWebResponse(m_strZaiInfURL, 15000, LF_GetProxySettei(drwConnectSetting), _
                                              drwConnectSetting.DMA_IDUSR, drwConnectSetting.DMA_PSWRD, "UpdZaiseki", bytPostData)

            Using dtsTmp As New DataSet
                Using sr As New StringReader(strResult)
                    dtsTmp.ReadXml(sr, System.Data.XmlReadMode.InferSchema)
                End Using

                '受信データチェック
                If (dtsTmp.Tables(0).TableName.Equals(TBL_ERROR)) Then
                    'エラーメッセージ出力
                    For Each drwError As DataRow In dtsTmp.Tables(TBL_ERROR).Rows
                        ' The server reports failure as a table named TBL_ERROR; the first column
                        ' of each row is logged, and the method returns False.
                        m_clsCOMMON.PF_Log(drwError(0), clsCOMMON.Log_Type.Output_Error)
                    Next
                    Exit Try
                End If

            End Using
            'ここまでこれば成功
            blnResult = True

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            If (strPostData IsNot Nothing) Then
                strPostData = Nothing
            End If
            If (hwReq IsNot Nothing) Then
                hwReq = Nothing
            End If
        End Try

        Return blnResult
    End Function

    ''' <summary>
    ''' 在席状況更新終了後処理
    ''' </summary>
    ''' <param name="ar">IAsyncResult</param>
    Private Sub LF_Zaiseki_Update_End(ByVal ar As IAsyncResult)

        ' Same hand-off as LF_ConnectTest_End: collects the worker's result and passes it to the
        ' UI thread.
        Dim objState As DF_ZAISEKI = Nothing
        Dim blnResult As Boolean = False
        Dim objDelegate As DF_SvResult = Nothing

        Try

            objState = DirectCast(ar.AsyncState, DF_ZAISEKI)
            blnResult = objState.EndInvoke(ar)

            objDelegate = New DF_SvResult(AddressOf LF_Zaiseki_Update_After)

            ' Blocks this worker thread until LF_Zaiseki_Update_After has run on the UI thread.
            Me.Invoke(objDelegate, blnResult)

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>
    ''' 在席状況更新終了後処理（UIスレッド）
    ''' </summary>
    ''' <param name="p_blnResult">在席状況更新実施結果</param>
    Private Sub LF_Zaiseki_Update_After(ByVal p_blnResult As Boolean)

        Try

            ' A failed update calls LF_Server_Error; a successful one refreshes the displayed user
            ' name from m_strUserNM.
            If p_blnResult = False Then
                Call LF_Server_Error()
            Else
                'ユーザー名更新
                lblGSNAM.Text = m_strUserNM
            End If

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

#End Region

#Region "プラグイン情報取得"
    ''' <summary>
    ''' プラグイン情報取得
    ''' </summary>
    ''' <returns>True:取得完了/False:取得失敗</returns>
    Private Function LF_GetGSPluginInfo() As Boolean

        ' Replaces m_dtbPLUGIN with the plugin list from the server.
        Dim blnResult As Boolean = False
        Dim hwReq As System.Net.HttpWebRequest = Nothing
        Dim strResult As String = String.Empty

        Try

            'ユーザー情報が存在するか確認
            If (m_dstCMNF0001.DT_MAIN.Rows.Count <= 0) Then
                blnResult = True
                Exit Try
            End If

            Dim drwConnectSetting As dstCMNF0001.DT_MAINRow = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

            ' Existing rows are cleared first, so a failed request leaves an empty plugin table
            ' rather than a stale one.
            If (m_dtbPLUGIN IsNot Nothing) Then
                m_dtbPLUGIN.Rows.Clear()
            End If

            m_clsCOMMON.PF_Log("プラグイン情報取得" & Environment.NewLine & "URL:" & m_strPlgInfURL & Environment.NewLine & _
                               "USR:" & drwConnectSetting.DMA_IDUSR & " PSW:****" & " SID:" & m_intUserID.ToString() _
                               , clsCOMMON.Log_Type.Output_Debug)

            strResult = LF_GetHttpWebResponse(m_strPlgInfURL, 15000, LF_GetProxySettei(drwConnectSetting), _
                                              drwConnectSetting.DMA_IDUSR, drwConnectSetting.DMA_PSWRD, "GetPlugin", Nothing)

            Using dtsTmp As New DataSet
                Using sr As New StringReader(strResult)
                    dtsTmp.ReadXml(sr, XmlReadMode.InferSchema)

                    ' If the response has no "Result" table, this sets m_dtbPLUGIN to Nothing.
                    m_dtbPLUGIN = dtsTmp.Tables("Result")

                End Using
            End Using
            blnResult = True

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            If (hwReq IsNot Nothing) Then
                hwReq = Nothing
            End If
        End Try

        Return blnResult
    End Function

#End Region

#Region "スケジュール情報取得"
    ''' <summary>
    ''' GSのスケジュールの情報を取得する
    ''' </summary>
    ''' <returns>True：取得完了 　False：取得失敗</returns>
    Private Function LF_GetGSSchedInfo() As Boolean
        ' Fills m_dtbSCHED01 with schedule data that LF_ScheduleTimeCheck reads for reminders.
        Dim blnResult As Boolean = False
        Dim strPostData As StringBuilder = Nothing
        Dim hwReq As System.Net.HttpWebRequest = Nothing
        Dim strResult As String = String.Empty

        Try
            'ユーザー情報が存在するか確認
            If (m_dstCMNF0001.DT_MAIN.Rows.Count <= 0) Then
                blnResult = True
                Exit Try
            End If

            Dim drwConnectSetting As dstCMNF0001.DT_MAINRow = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

            'API使用認可チェック
            If LF_PluginCheck(PLGID_SCHED) = False Then
                blnResult = True
                Exit Try
            End If

            ' Cleared before the reminder check, so turning reminders off also empties any
            ' schedules already loaded.
            If (m_dtbSCHED01 IsNot Nothing) Then
                m_dtbSCHED01.Rows.Clear()
            End If

            'リマインダー通知無しの場合は処理抜け
            If drwConnectSetting.DMA_RMIND.Equals(0) = True Then
                blnResult = True
                Exit Try
            End If


            m_clsCOMMON.PF_Log("GSスケジュール情報取得（リマインダー）" & Environment.NewLine & "URL:" & m_strSchInfURL & Environment.NewLine & _
                               "USR:" & drwConnectSetting.DMA_IDUSR & " PSW:****" & " SID:" & m_intUserID.ToString() _
                               , clsCOMMON.Log_Type.Output_Debug)

            strPostData = New StringBuilder()
            ' Only the user ID is posted; the server chooses which schedules to return.
            strPostData.Append("usid=" & m_intUserID.ToString())

            Dim bytPostData As Byte() = System.Text.Encoding.ASCII.GetBytes(strPostData.ToString)

            strResult = LF_GetHttpWebResponse(m_strSchInfURL, 15000, LF_GetProxySettei(drwConnectSetting), _
                                                          drwConnectSetting.DMA_IDUSR, drwConnectSetting.DMA_PSWRD, _
                                                          "GetSchedule", bytPostData)

            Using dtsTmp As New DataSet
                Using sr As New StringReader(strResult)
                    dtsTmp.ReadXml(sr, System.Data.XmlReadMode.InferSchema)

                    ' As with the plugin list, a response without a "Result" table leaves
                    ' m_dtbSCHED01 as Nothing, which LF_ScheduleTimeCheck treats as no schedules.
                    m_dtbSCHED01 = dtsTmp.Tables("Result")

                End Using
            End Using
            blnResult = True

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            If (strPostData IsNot Nothing) Then
                strPostData = Nothing
            End If
            If (hwReq IsNot Nothing) Then
                hwReq = Nothing
            End If
        End Try

        Return blnResult
    End Function

#End Region

#Region "スケジュール設定時間に達しているかチェック（リマインダー）"
    ''' <summary>
    ''' スケジュール設定時間に達しているかチェック
    ''' </summary>
    ''' <param name="p_dteNow">処理開始時間</param>
    Private Sub LF_ScheduleTimeCheck(ByVal p_dteNow As Date)
        ' Runs at most once per clock minute and sends each schedule row to LF_Reminder once for
        ' each toast slot that is enabled.
        Dim drwScheduleData As DataRow
        '前回の取得時間と現在時間が等しい場合は処理を行わない
        If (m_dteGetSche.ToString("yyyyMMddHHmm").Equals(p_dteNow.ToString("yyyyMMddHHmm"))) Then
            Exit Sub
        Else
            ' The minute is recorded before the other checks, so a run skipped for any reason
            ' still counts; for example, 10:15:05 and 10:15:40 both give "…1015", so the second
            ' call returns at once.
            m_dteGetSche = p_dteNow
        End If

        'プラグイン設定確認
        If LF_PluginCheck(PLGID_SCHED) = False Then
            Exit Sub
        End If

        'ユーザー情報が存在するか確認
        If (m_dstCMNF0001.DT_MAIN.Rows.Count <= 0) Then
            Exit Sub
        End If

        Dim drwConnectSetting As dstCMNF0001.DT_MAINRow = _
            DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)


        'リマインダー機能を使用しないに設定されている場合
        If drwConnectSetting.DMA_RMIND.Equals(1) = False Then
            Exit Sub
        End If


        'スケジュール未設定の場合
        If (m_dtbSCHED01 Is Nothing) OrElse (m_dtbSCHED01.Rows.Count <= 0) Then
            Exit Sub
        End If

        For Each drwScheduleData In m_dtbSCHED01.Rows

            ' Only rows whose time-type field is 0 are considered for reminders.
            If (System.Convert.ToInt32(drwScheduleData(FLD_SCD_TIMEKBN)).Equals(0) = True) Then

                'トースト通知１が有効な場合
                If (drwConnectSetting.DMA_FGTUT1.Equals(1) = True) Then
                    ' Each of the three toast slots is checked on its own, so one schedule row can
                    ' trigger up to three LF_Reminder calls, each with its slot's timing value.
                    LF_Reminder(drwScheduleData, drwConnectSetting.DMA_DTTUT1)
                End If

                'トースト通知２が有効な場合
                If (drwConnectSetting.DMA_FGTUT2.Equals(1) = True) Then
                    LF_Reminder(drwScheduleData, drwConnectSetting.DMA_DTTUT2)
                End If

                'トースト通知３が有効な場合
                If (drwConnectSetting.DMA_FGTUT3.Equals(1) = True) Then
                    LF_Reminder(drwScheduleData, drwConnectSetting.DMA_DTTUT3)
                End If
            End If
        Next

    End Sub

#End Region
End Class
End Namespace
