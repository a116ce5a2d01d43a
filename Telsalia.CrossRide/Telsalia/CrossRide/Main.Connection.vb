' Handles the main form's server connection work: it checks proxy input, builds the proxy address,
' opens the browser through a generated local HTML page, binds the account lists and posts the
' user's presence status through TokenManager. Main_Load fetches data with GetGsData, may post a
' login status and open the browser when started with the startup option, checks the licence and
' then binds the lists. Errors wrapped in CrossRideException are routed to DisplayConnectError,
' which picks a message box, toast or tray balloon depending on whether the form is visible. The
' connection test writes its values into TokenManager's True-indexed properties, while
' UpdateZaiStatus reads and writes the False-indexed ones.
#Region "Imports"
Imports System.Text
Imports Microsoft.Win32
Imports Telsalia.LibraryCR
Imports System.Web
Imports Microsoft.Toolkit.Uwp.Notifications
#End Region

Namespace Telsalia.CrossRide
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Constants"
    ''' <summary>
    ''' Both notification paths in DisplayConnectError store the error type under this same key, in
    ''' the toast arguments or in nicNotify.Tag.
    ''' </summary>
    Protected Const TOAST_ARGUMENT_KEY_TYPE As String = "TYPE"
    ''' <summary>
    ''' Relative path, so Path.GetFullPath resolves it against the current working directory.
    ''' </summary>
    Protected Const TOAST_IMG_PATH_ERR As String = "img/toast_error.png"
    ''' <summary>
    ''' Used whenever DisplayConnectError receives a null or empty message.
    ''' </summary>
    Protected Const MSG_CONNECT_ERR As String = "サーバ接続時にエラーが発生しました。" & vbCrLf & "設定を確認してください。"
#End Region

#Region "内部関数"
    ''' <summary>
    ''' 通信テスト時の入力値チェックを行います。
    ''' </summary>
    ''' <returns>チェック結果(True:OK、False:NG)</returns>
    ''' <remarks></remarks>
    Private Function CheckInputConnTest() As Boolean
        ' Set to the failing textbox just before each throw, so the catch can move focus to it.
        Dim ctrl As Control = Nothing

        Try
            ' Only the manual proxy option needs an address and port, so every other choice passes
            ' at once.
            If (Not rbnPROX3.Checked) Then Return True
            ' IsNullOrEmpty lets whitespace-only input through.
            If (String.IsNullOrEmpty(Me.txbPRADD.Text)) Then
                ctrl = Me.txbPRADD
                Throw New CrossRideException("プロキシのアドレスを入力してください。")
            End If

            If (String.IsNullOrEmpty(Me.txbPRPOR.Text)) Then
                ctrl = Me.txbPRPOR
                Throw New CrossRideException("プロキシのポートを入力してください。")
            End If

            Return True
        Catch ex As CrossRideException
            ' Only validation failures land here; any other exception is rethrown below.
            Gs_Cmn.ShowMessageBoxEx(Me, ex.Message, "エラー", MessageBoxIcon.Error)
            ctrl.Select()
            ctrl.Focus()
            Return False
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' プロキシのアドレスを取得します。
    ''' </summary>
    ''' <returns>プロキシのアドレス</returns>
    ''' <remarks></remarks>
    Private Function GetProxyAddress() As String
        Try
            If (rbnPROX1.Checked AndAlso Not String.IsNullOrEmpty(lblPRADD_OS_V.Text)) Then
                Return String.Format("{0}{1}:{2}", Gs_Web.ProtocolSource.First.Value, lblPRADD_OS_V.Text, lblPRPOR_OS_V.Text)
            End If

            If (rbnPROX3.Checked) Then
                Return String.Format("{0}{1}:{2}", Gs_Web.ProtocolSource.First.Value, txbPRADD.Text, txbPRPOR.Text)
            End If

            ' Reached for any other option, and also when the OS option is chosen but no address
            ' was detected.
            Return String.Empty
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 指定のURLをブラウザのデフォルトWebページとしてGSにアクセスする
    ''' </summary>
    ''' <param name="actURL">アクション用URL</param>
    ''' <remarks></remarks>
    Public Sub AccessToGs(ByVal actURL As String)
        Dim psi As ProcessStartInfo
        Dim browsPath As String

        Try
            ' With no configuration nothing is opened.
            If (ConfigRow Is Nothing) Then Exit Sub

            browsPath = GetBrowserPath()
            ' The browser is opened on a local page generated for actURL, not on actURL itself.
            TokenManager.CreateActionHTML(actURL, KickHtmlPath, False)

            Dim kickPath As String = String.Format("file:///{0}", KickHtmlPath.Replace("\"c, "/"c))
            If (String.IsNullOrEmpty(browsPath)) Then
                ' When no browser is configured, the shell opens the page with the default
                ' handler.
                Process.Start(Gs_Cmn.ShellStartInfo(kickPath))
            Else
                ' The quotes keep a URL with spaces as one argument, and the working directory is
                ' the browser's own folder.
                psi = New ProcessStartInfo() With {
                    .FileName = browsPath,
                    .WorkingDirectory = System.IO.Path.GetDirectoryName(browsPath),
                    .Arguments = """" & kickPath & """"
                    }
                Process.Start(psi)
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 使用するブラウザのパスを取得します。
    ''' </summary>
    ''' <returns>使用するブラウザのパス</returns>
    ''' <remarks></remarks>
    Public Function GetBrowserPath() As String
        Dim browserRow As Config.ConnBrowserRow

        Try
            ' An empty result makes AccessToGs fall back to the shell.
            If (ConfigRow Is Nothing OrElse cmbBROWS.DataSource Is Nothing) Then Return String.Empty

            ' Finds the row whose Name equals the configured DMA_BROWS. Object.Equals also copes
            ' with Nothing on either side. The cast throws if DataSource is not a
            ' ConnBrowserDataTable.
            browserRow = CTypeDynamic(Of Config.ConnBrowserDataTable)(cmbBROWS.DataSource).Where(Function(rw) Object.Equals(rw.Name, ConfigRow.DMA_BROWS)).FirstOrDefault()
            If (browserRow IsNot Nothing) Then Return browserRow.Path

            Return String.Empty
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits the account source by NoticeFlg (0 goes to lbxNotice, 1 to lbxUnNotice). btnUnNotice
    ''' is enabled from lbxNotice's count and btnNotice from lbxUnNotice's.
    ''' </summary>
    Private Sub SetAccountListDataSource()
        Dim dv As DataView
        Dim dv2 As DataView

        Try
            lbxNotice.BeginUpdate()
            lbxUnNotice.BeginUpdate()
            ' This exit comes after BeginUpdate, and the Finally block still calls EndUpdate, so
            ' the calls stay paired.
            If (WebMailAccounts Is Nothing) Then Exit Sub

            ' Each list gets its own view over the same source, so the two filters do not
            ' interfere. (New DataView: Mono's AsDataView throws PlatformNotSupportedException.)
            dv = New DataView(AccListSource)
            dv.RowFilter = "NoticeFlg = 0"
            lbxNotice.DisplayMember = "WacName"
            lbxNotice.ValueMember = "WacSid"
            lbxNotice.DataSource = dv
            ' Binding a ListBox selects its first item, so the selection is cleared to start with
            ' none.
            lbxNotice.SelectedItems.Clear()

            btnUnNotice.Enabled = (lbxNotice.Items.Count > 0)

            dv2 = New DataView(AccListSource)
            dv2.RowFilter = "NoticeFlg = 1"
            lbxUnNotice.DisplayMember = "WacName"
            lbxUnNotice.ValueMember = "WacSid"
            lbxUnNotice.DataSource = dv2
            lbxUnNotice.SelectedItems.Clear()

            btnNotice.Enabled = (lbxUnNotice.Items.Count > 0)
        Catch
            Throw
        Finally
            lbxNotice.EndUpdate()
            lbxUnNotice.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' GSの在席管理(ステータス)を更新します。
    ''' </summary>
    ''' <param name="status">ステータス</param>
    ''' <param name="fgComm">コメント反映フラグ</param>
    ''' <param name="comment">コメント</param>
    ''' <returns>処理結果([True]処理成功、[False]処理失敗)</returns>
    ''' <remarks></remarks>
    Private Function UpdateZaiStatus(
        ByVal status As Integer, ByVal fgComm As Integer, ByVal comment As String,
        ByVal logOption As String, Optional ByVal throwErr As Boolean = True) As Boolean

        Dim respRoot As String
        Dim webArg As WebRequestArgument
        Dim postData As New StringBuilder

        Try
            ' No config, no licence or no "zaiseki" plugin count as success, but DMA_APSTR of 0
            ' returns False. The licence check runs first.
            If (ConfigRow Is Nothing) Then Return True
            If (Not IsLicenced) Then Return True
            If (ConfigRow.DMA_APSTR.Equals(0)) Then Return False
            If (Not UsablePlugins.ContainsKey("zaiseki")) Then Return True

            ' -1 means the user id is not known yet. It is fetched once from whoami and cached in
            ' UserSID and UserName. With several result rows the last one wins; with none, usid=-1
            ' is posted.
            If (TokenManager.UserSID(False).Equals(-1)) Then
                webArg = TokenManager.CreateDefaultArgument("api/user/whoami.do?", "GetGSUser", "", False)
                Dim actionLog2 As String = TokenManager.ToLogString("GSユーザ情報取得", "api/user/whoami.do?", False)
                respRoot = TokenManager.GetResponse(webArg, actionLog2, False, False, False)
                Using ds As DataSet = Gs_Web.ConvertToDataSet(respRoot)
                    For Each rw As DataRow In ds.Tables("Result").Rows
                        ' Usid arrives as a string, and a non-numeric value throws into the
                        ' general catch.
                        TokenManager.UserSID(False) = Convert.ToInt32(rw.Field(Of String)("Usid"))
                        TokenManager.UserName(False) = String.Format("{0} {1}", rw.Field(Of String)("NameSei"), rw.Field(Of String)("NameMei"))
                    Next
                End Using
            End If

            '在席更新
            postData.Clear()
            ' UrlEncode with UTF-8 keeps spaces and Japanese text intact; for example "a b" is
            ' sent as "a+b". fgComm is posted as comeflg.
            postData.AppendFormat("usid={0}&status={1}&comment={2}&comeflg={3}",
                                  TokenManager.UserSID(False), status, HttpUtility.UrlEncode(comment, Encoding.UTF8), fgComm)
            webArg = TokenManager.CreateDefaultArgument("api/zaiseki/edit.do?", "UpdZaiseki", postData.ToString, False)

            ' Example: logOption "login" gives the log title "在席管理更新(login)", and a blank option
            ' adds nothing.
            Dim logStr As String = If(String.IsNullOrWhiteSpace(logOption), String.Empty, "(" & logOption & ")")
            Dim actionLog As String = TokenManager.ToLogStringWithSID("在席管理更新" & logStr, "api/zaiseki/edit.do?", False)
            ' The response is not inspected, so success means only that no exception was raised.
            respRoot = TokenManager.GetResponse(webArg, actionLog, False, False, False)

            Return True
        Catch ex As GsApiTokenException
            WriteLog(ex, LogType.Info)
            If (throwErr) Then Throw New CrossRideException(ex)
            Return False
        Catch ex As GsApiException
            WriteLog(ex.Message, LogType.Info)
            If (throwErr) Then Throw New CrossRideException(ex)
            Return False
        Catch ex As Exception
            WriteLog(ex, LogType.Error)
            If (throwErr) Then Throw New CrossRideException(ex)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' 接続エラーメッセージを表示します。
    ''' </summary>
    ''' <param name="message">エラーメッセージ</param>
    ''' <remarks></remarks>
    Private Sub DisplayConnectError(ByVal message As String)
        Try
            If (Me.Visible) Then
                ' LockForm runs only on this branch, yet UnLockForm in Finally runs on every path.
                LockForm()
                ShowMessageBoxEx(MessageInfo, Me,
                                 If(String.IsNullOrEmpty(message), MSG_CONNECT_ERR, message),
                                 "エラー", MessageBoxIcon.Error)
            Else
                If (AvailableToast) Then
                    Dim builder As New ToastContentBuilder
                    Dim uri As New Uri(System.IO.Path.GetFullPath(TOAST_IMG_PATH_ERR))
                    builder.AddAppLogoOverride(uri).AddArgument(TOAST_ARGUMENT_KEY_TYPE, ToastTag.Error.ToString).AddText("CrossRide エラー").AddText(If(String.IsNullOrEmpty(message), MSG_CONNECT_ERR, message)).Show()
                Else
                    Me.nicNotify.Tag = New ToastArguments() From {
                    {TOAST_ARGUMENT_KEY_TYPE, ToastTag.Error.ToString}
                }
                    ' 10000 ms is a ten-second balloon, and the Tag set above carries the same
                    ' TYPE argument as the toast.
                    Me.nicNotify.ShowBalloonTip(10000, "CrossRide エラー", If(String.IsNullOrEmpty(message), MSG_CONNECT_ERR, message), ToolTipIcon.Error)
                End If
            End If
        Catch
            Throw
        Finally
            UnLockForm()
        End Try
    End Sub
#End Region

#Region "イベント"
    ''' <summary>
    ''' Loadイベント処理
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Async Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim crsEx As CrossRideException
        Dim ex2 As Exception
        Try
            ' The window's state changes only after Load has returned (changing ShowInTaskbar or
            ' Visible inside Load hangs Mono's X11 driver).
            Await Task.Yield()
            SwitchActiveStatus(False)
            InitForm()

            ' Data is loaded before anything below reads ConfigRow or UserName.
            Await GetGsData(GetDataMode.RefreshData, False)

            If (My.Application.CommandLineArgs.Contains(CMD_OPT_FROM_STARTUP)) Then
                ' ?. gives Nothing when there is no config, and If turns that into 0. throwErr is
                ' True, so a failed status post jumps to the catch and skips the browser launch
                ' and list binding.
                If (If(ConfigRow?.DMA_LOGIN, 0).Equals(1)) Then
                    Await UpdateZaiStatusAsync(ConfigRow.DMA_KBZAI_LIN, ConfigRow.DMA_FGCOM_LIN, ConfigRow.DMA_NMCOM_LIN, cbxLOGIN.Text, True)
                End If

                If (If(ConfigRow?.DMA_ACCES, 0).Equals(1)) Then
                    ' Runs only for a startup launch with DMA_ACCES set to 1.
                    AccessToGs("../main/man001.do")
                End If
            End If

            DisplayUsablePages()

            ' Without a config the lists are never bound.
            If (ConfigRow Is Nothing) Then
                SwitchActiveStatus(True)
            Else
                lblUserName.Text = TokenManager.UserName(False)

                ' The licence dialog is modal, and the lists are still bound after it closes.
                If (Not IsLicenced) Then
                    WriteLog("ライセンスの有効期限が切れているか、登録されていません。", LogType.Info)
                    LockForm()
                    SwitchActiveStatus(True)
                    Using frm As New LicenseErrorDialog
                        frm.ShowDialog(Me)
                    End Using
                End If

                SetAccountListDataSource()
            End If
        Catch ex As CrossRideException
            crsEx = ex
            SwitchActiveStatus(True)
            ' Token and API errors show the server's message as it is; other inner errors are
            ' turned into text by Gs_Web.GetSvErrMessage.
            If (TypeOf crsEx.InnerException Is GsApiTokenException OrElse TypeOf crsEx.InnerException Is GsApiException) Then
                DisplayConnectError(crsEx.InnerException.Message)
            Else
                DisplayConnectError(Gs_Web.GetSvErrMessage(crsEx.InnerException))
            End If
        Catch ex As Exception
            ' Unexpected errors are only logged, with no message shown.
            ex2 = ex
            WriteLog(ex2, LogType.Error)
        Finally
            ' Runs after success or failure alike, so the menu, form and screen-saver timer are
            ' always re-enabled.
            SetEnabledContextMenu(True)
            UnLockForm()
            timScreenSaver.Start()
        End Try
    End Sub

    ''' <summary>
    ''' 通信テストボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Async Sub BtnConnTest_Click(sender As Object, e As EventArgs) Handles btnConnTest.Click

        Dim ex2 As Exception
        Try
            LockForm()
            ' On invalid input this exits, and Finally still unlocks the form.
            If (Not CheckInputConnTest()) Then Exit Sub

            ' The test writes only the True-indexed values. It clears the token and resets UserSID
            ' to -1 so ConnTest does not reuse an earlier session. The False-indexed values used
            ' by UpdateZaiStatus are not written.
            TokenManager.GSessionURL(True) = Gs_Web.GetURL(cmbURL1.Text, txbURL2.Text)
            TokenManager.ProxyAddress(True) = GetProxyAddress()
            TokenManager.UserID(True) = txbIDUSR.Text
            TokenManager.Password(True) = txbPSWRD.Text
            TokenManager.Token(True) = String.Empty
            TokenManager.UserSID(True) = -1
            TokenManager.UserName(True) = String.Empty

            ' A False result ends the test without a success message.
            If (Not Await ConnTest()) Then Exit Sub

            ' Shows whatever UserName(True) holds after ConnTest.
            Gs_Cmn.ShowMessageBoxEx(Me, String.Concat(
                                    "通信テストに成功しました。", Environment.NewLine,
                                    Environment.NewLine,
                                    "ユーザ名：", TokenManager.UserName(True)),
                                    "テスト結果", MessageBoxIcon.Information)
        Catch ex As Exception
            ' Every failure shows the same short message, and the details go only to the log.
            ex2 = ex
            Gs_Cmn.ShowMessageBoxEx(Me, "通信テストに失敗しました。", "テスト結果", MessageBoxIcon.Error)
            WriteLog(ex2, LogType.Error)
        Finally
            UnLockForm()
        End Try
    End Sub

    ''' <summary>
    ''' アカウント再表示ボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Async Sub BtnRefreshList_Click(sender As Object, e As EventArgs) Handles btnRefreshList.Click
        Dim crsEx As CrossRideException
        Dim ex2 As Exception
        Try
            ' Fetches with the AccList mode and then rebinds both lists from the result.
            Await GetGsData(GetDataMode.AccList, False)
            SetAccountListDataSource()
        Catch ex As CrossRideException
            ' Errors are routed the same way as in Main_Load, but SwitchActiveStatus is not called
            ' here.
            crsEx = ex
            If (TypeOf crsEx.InnerException Is GsApiTokenException OrElse TypeOf crsEx.InnerException Is GsApiException) Then
                DisplayConnectError(crsEx.InnerException.Message)
            Else
                DisplayConnectError(Gs_Web.GetSvErrMessage(crsEx.InnerException))
            End If
        Catch ex As Exception
            ex2 = ex
            WriteLog(ex2, LogType.Error)
        End Try
    End Sub
#End Region

End Class
End Namespace
