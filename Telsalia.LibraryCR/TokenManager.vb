Imports System.Net
Imports System.Text
Imports System.Xml
Imports Microsoft.Win32

''' <summary>
''' GSへの接続情報(URL・ユーザ・トークン・プロキシ)を保持し、API要求を行う。
''' メイン接続(isSub = False)は全インスタンスで共有し、テスト接続(isSub = True)はインスタンスごとに持つ。
''' </summary>
Public Class TokenManager

#Region "定数・変数"
    ''' <summary>
    ''' ReloadOsProxySettings reads this key under HKEY_CURRENT_USER.
    ''' </summary>
    Protected Const REG_KEY_WEB_SETTINGS As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings"
    Protected Const REG_KEY_PROXY_SERVER As String = "ProxyServer"
    ''' <summary>
    ''' Filled with VersionString for the User-Agent of Basic-authenticated requests. Token requests
    ''' use the agent their caller passes.
    ''' </summary>
    Protected Const FORMAT_USERAGENT As String = "GSCrossRide v{0}"
    Protected Const CONTENT_TYPE_FORM As String = "application/x-www-form-urlencoded"
    ''' <summary>
    ''' {0} becomes the multipart body's boundary in CreateUploadArgment.
    ''' </summary>
    Protected Const CONTENT_TYPE_MULTIPART As String = "multipart/form-data; boundary={0}"
    ''' <summary>通常の要求のタイムアウト(ミリ秒)</summary>
    Protected Const BASE_TIMEOUT As Integer = 15000
    ''' <summary>ログインのタイムアウト(ミリ秒)</summary>
    Protected Const AUTH_TIMEOUT As Integer = 180000
    ''' <summary>ログイン応答 Type: 本人確認未完了(ワンタイムパスワードが必要)</summary>
    Protected Const LOGIN_TYPE_OTP As String = "3"

    ''' <summary>
    ''' 接続情報
    ''' </summary>
    Protected Class Session
        ''' <summary>
        ''' These fields are reached only through the isSub-indexed properties below. An empty
        ''' string means the value is not set.
        ''' </summary>
        Public GSessionURL As String = String.Empty
        Public UserID As String = String.Empty
        Public Password As String = String.Empty
        Public Token As String = String.Empty
        Public ProxyAddress As String = String.Empty
        Public UserName As String = String.Empty
        ''' <summary>
        ''' Stays -1 until a caller sets it. ToLogStringWithSID logs it as it is.
        ''' </summary>
        Public UserSID As Integer = -1
    End Class

    ''' <summary>
    ''' 全インスタンス共通のロック。要求・再ログイン・ワンタイムパスワード入力は一つずつ行う。
    ''' </summary>
    Private Shared ReadOnly LockHandler As New Object()
    ''' <summary>メイン接続(全インスタンス共通)</summary>
    Private Shared ReadOnly MainSession As New Session()
    ''' <summary>テスト接続(インスタンスごと)</summary>
    Private ReadOnly SubSession As New Session()
#End Region

#Region "プロパティ"
    ''' <summary>ダイアログの親フォーム</summary>
    Public Property Owner As Form = Nothing

    ''' <summary>アプリケーションのバージョン</summary>
    Public Shared ReadOnly Property VersionString As String = If(Reflection.Assembly.GetEntryAssembly(), Reflection.Assembly.GetExecutingAssembly()).GetName().Version.ToString()

    ''' <summary>OSのプロキシ設定(0:アドレス, 1:ポート)</summary>
    Public Shared ReadOnly Property OsProxy As String() = {String.Empty, String.Empty}

    ''' <summary>
    ''' Every isSub property goes through here. False gives the Shared MainSession, so setting a
    ''' main value through one instance changes it for every instance. True gives this instance's
    ''' own SubSession.
    ''' </summary>
    Protected Function GetSession(isSub As Boolean) As Session
        Return If(isSub, Me.SubSession, MainSession)
    End Function

    Public Property GSessionURL(isSub As Boolean) As String
        Get
            Return GetSession(isSub).GSessionURL
        End Get
        Set(value As String)
            GetSession(isSub).GSessionURL = value
        End Set
    End Property

    Public Property UserID(isSub As Boolean) As String
        Get
            Return GetSession(isSub).UserID
        End Get
        Set(value As String)
            GetSession(isSub).UserID = value
        End Set
    End Property

    Public Property Password(isSub As Boolean) As String
        Get
            Return GetSession(isSub).Password
        End Get
        Set(value As String)
            GetSession(isSub).Password = value
        End Set
    End Property

    Public Property Token(isSub As Boolean) As String
        Get
            Return GetSession(isSub).Token
        End Get
        Set(value As String)
            GetSession(isSub).Token = value
        End Set
    End Property

    ''' <summary>プロキシのアドレス(例: http://proxy:8080、空: プロキシなし)</summary>
    Public Property ProxyAddress(isSub As Boolean) As String
        Get
            Return GetSession(isSub).ProxyAddress
        End Get
        Set(value As String)
            GetSession(isSub).ProxyAddress = value
        End Set
    End Property

    Public Property UserName(isSub As Boolean) As String
        Get
            Return GetSession(isSub).UserName
        End Get
        Set(value As String)
            GetSession(isSub).UserName = value
        End Set
    End Property

    ''' <summary>GSユーザSID(-1: 未取得)</summary>
    Public Property UserSID(isSub As Boolean) As Integer
        Get
            Return GetSession(isSub).UserSID
        End Get
        Set(value As Integer)
            GetSession(isSub).UserSID = value
        End Set
    End Property
#End Region

#Region "プロキシ"
    ''' <summary>
    ''' OSのプロキシ設定(HKCU Internet Settings の ProxyServer "アドレス:ポート")を読み直す
    ''' </summary>
    Public Shared Sub ReloadOsProxySettings()
        ' The key is opened read-only.
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY_WEB_SETTINGS, False)
            ' A missing value becomes an empty string. Example: "proxy:8080" splits into
            ' {"proxy","8080"}. A value with no colon, or with several (such as
            ' "http=a:1;https=b:2", which gives three parts), clears both entries.
            Dim addr As String() = If(key.GetValue(REG_KEY_PROXY_SERVER), String.Empty).ToString.Split(":"c)
            If addr.Length.Equals(2) Then
                ' The elements of the Shared array are overwritten in place, so every reader of
                ' OsProxy sees the new values.
                OsProxy(0) = addr.First
                OsProxy(1) = addr.Last
            Else
                OsProxy(0) = String.Empty
                OsProxy(1) = String.Empty
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Only the chosen session's ProxyAddress is used. A new WebProxy is built on each call, and
    ''' OsProxy plays no part here.
    ''' </summary>
    Protected Function GetWebProxy(isSub As Boolean) As IWebProxy
        ' 空のアドレスはプロキシを使わない
        If String.IsNullOrEmpty(ProxyAddress(isSub)) Then Return Nothing
        Return New WebProxy(ProxyAddress(isSub))
    End Function
#End Region

#Region "要求引数"
    ''' <summary>
    ''' 通常の要求引数(Bearerトークン、フォーム形式のPOSTデータ)を生成する
    ''' </summary>
    ''' <param name="api">APIのURL</param>
    ''' <param name="userAgentTag">ユーザーエージェント</param>
    ''' <param name="postData">POSTデータ(空: GET)</param>
    ''' <param name="isSub">テスト接続かどうか</param>
    Public Function CreateDefaultArgument(api As String, userAgentTag As String, postData As String, isSub As Boolean) As WebRequestArgument
        ' The token is copied into the argument at call time, so a later re-login does not change
        ' it; GetResponse sets arg.Token again before its retry. A Nothing postData becomes an
        ' empty byte array.
        Return New WebRequestArgument With {
            .RootURL = GSessionURL(isSub),
            .ApiURL = api,
            .TimeOut = BASE_TIMEOUT,
            .Proxy = GetWebProxy(isSub),
            .Token = Token(isSub),
            .UserAgent = userAgentTag,
            .ContentType = CONTENT_TYPE_FORM,
            .PostData = Encoding.UTF8.GetBytes(If(postData, String.Empty))
        }
    End Function

    ''' <summary>
    ''' ダウンロード用の要求引数(応答を一時ファイルに書き出す)を生成する
    ''' </summary>
    Public Function CreateDownloadArgument(api As String, userAgentTag As String, postData As String, isSub As Boolean) As WebRequestArgument
        ' Identical to the default argument except that IsWriteFile is set.
        Dim arg As WebRequestArgument = CreateDefaultArgument(api, userAgentTag, postData, isSub)
        arg.IsWriteFile = True
        Return arg
    End Function

    ''' <summary>
    ''' アップロード用の要求引数(multipart/form-data)を生成する
    ''' </summary>
    Public Function CreateUploadArgment(api As String, userAgentTag As String, postData As PostDataMultiPart, isSub As Boolean) As WebRequestArgument
        ' The argument is built with empty post data, then ContentType and PostData are replaced.
        ' The header's boundary and the body both come from postData, so they match.
        Dim arg As WebRequestArgument = CreateDefaultArgument(api, userAgentTag, String.Empty, isSub)
        arg.ContentType = String.Format(CONTENT_TYPE_MULTIPART, postData.Boundary)
        arg.PostData = postData.ToBytes()
        Return arg
    End Function
#End Region

#Region "ログ文字列"
    Public Function ToLogString(action As String, api As String, isSub As Boolean) As String
        ' The password is always written as ****. The result has two lines: the action, then the
        ' URL and user.
        Return String.Format("{0}{1}URL:{2}{1}USR:{3} PSW:****", action, Environment.NewLine, Gs_Web.GetURL(GSessionURL(isSub), api), UserID(isSub))
    End Function

    Public Function ToLogStringWithPOS(action As String, api As String, params As String, isSub As Boolean) As String
        ' The POST parameters are added as given, on a third line.
        Return String.Format("{0}{1}POS:{2}", ToLogString(action, api, isSub), Environment.NewLine, params)
    End Function

    Public Function ToLogStringWithSID(action As String, api As String, isSub As Boolean) As String
        ' The SID is appended to the last line of ToLogString, after the masked password.
        Return String.Format("{0} SID:{1}", ToLogString(action, api, isSub), UserSID(isSub))
    End Function
#End Region

#Region "要求"
    ''' <summary>
    ''' 要求を行い応答を返す。トークンが無い・期限切れの場合は再ログインして一度だけ再要求する。
    ''' </summary>
    ''' <param name="arg">要求引数</param>
    ''' <param name="logContent">ログ文字列</param>
    ''' <param name="isPopupErr">再ログインでワンタイムパスワードが必要な場合、先にトークンエラーを表示するかどうか</param>
    ''' <param name="isInvoke">ダイアログを Owner のスレッドで表示するかどうか(別スレッドからの呼び出し時)</param>
    ''' <param name="isSub">テスト接続かどうか</param>
    ''' <returns>応答文字列(ダウンロード時は一時ファイルのパス)</returns>
    Public Function GetResponse(arg As WebRequestArgument, logContent As String, isPopupErr As Boolean, isInvoke As Boolean, isSub As Boolean) As String
        ' Only the Catch sets this. The code after the Try runs only after that Catch, because
        ' success returns from inside the Try.
        Dim errorMessage As String = String.Empty

        ' The lock is Shared and held through the request, the re-login and the retry, so requests
        ' from all instances run one at a time. RunOnOwner releases it only while it waits on the
        ' owner's thread.
        SyncLock LockHandler
            Try
                If Not String.IsNullOrWhiteSpace(logContent) Then
                    Gs_Cmn.WriteLog(logContent, LogType.Debug)
                End If
                ' On success this returns at once. A GsApiTokenException with any other Ecode, or
                ' any other exception, passes to the caller with no re-login.
                Return Gs_Web.GetHttpWebResponse(arg)
            Catch ex As GsApiTokenException When {Gs_Web.ECODE_NOTFOUND_TOKEN, Gs_Web.ECODE_TIMEOVER_TOKEN}.Contains(ex.Ecode)
                ' トークンが無い・期限切れの場合のみ再ログインする
                errorMessage = ex.Message
            End Try

            ' ワンタイムパスワード入力の前に、その理由を表示する
            If isPopupErr AndAlso IsRequiredOTP(isSub) Then
                ' Because of AndAlso, IsRequiredOTP sends its own request only when isPopupErr is
                ' True. The message box shows the token error caught above.
                RunOnOwner(Sub() Gs_Cmn.ShowMessageBoxEx(Owner, errorMessage, "認証エラー", MessageBoxIcon.Error, MessageBoxButtons.OK), isInvoke)
            End If

            ' GetAuthenticationToken returns False only from the one-time password dialog, so this
            ' exception follows a failed or cancelled dialog. Errors from the login request itself
            ' pass out as they were thrown.
            If Not GetAuthenticationToken(isSub, isInvoke) Then
                Throw New GsApiTokenException("ワンタイムパスワードの認証に失敗しました。", String.Empty)
            End If

            If Not String.IsNullOrWhiteSpace(logContent) Then
                ' The request is logged again so that the retry appears in the log.
                Gs_Cmn.WriteLog(logContent, LogType.Debug)
            End If

            ' 新しいトークンで一度だけ再要求する
            arg.Token = Token(isSub)
            ' The retry is not inside the Try, so a token error here is thrown to the caller with
            ' no further re-login.
            Return Gs_Web.GetHttpWebResponse(arg)
        End SyncLock
    End Function

    ''' <summary>
    ''' GetResponse を別スレッドで行う
    ''' </summary>
    Public Function GetResponseAsync(arg As WebRequestArgument, logContent As String, isPopupErr As Boolean, isInvoke As Boolean, isSub As Boolean) As Task(Of String)
        ' The whole of GetResponse, lock included, runs on a thread-pool thread, and the task
        ' faults with whatever it throws. Dialogs reach the owner's thread only when isInvoke is
        ' True and Owner is set.
        Return Task.Run(Function() GetResponse(arg, logContent, isPopupErr, isInvoke, isSub))
    End Function

    ''' <summary>
    ''' ワンタイムパスワードを使用するユーザかどうかを取得する
    ''' </summary>
    Protected Function IsRequiredOTP(isSub As Boolean) As Boolean
        ' This request uses Basic authentication with the user ID and password, not the token,
        ' because it runs after the token has failed.
        Dim arg As WebRequestArgument = CreateBasicArgument(Gs_Web.API_CMN_OTPCHECK, isSub)
        arg.PostData = Encoding.UTF8.GetBytes(String.Format("userid={0}", UserID(isSub)))

        Gs_Cmn.WriteLog("ワンタイムパスワード使用状況取得", LogType.Debug)
        Dim xd As New XmlDocument
        ' Example: for "<?xml ...?><ResultSet><Result>1</Result></ResultSet>", ChildNodes(0) is
        ' the declaration and ChildNodes(1) is the root, whose text "1" gives True. Text that is
        ' not a number makes Convert.ToInt32 throw.
        xd.LoadXml(Gs_Web.GetHttpWebResponse(arg))
        ' 宣言の次のルート要素の値が 1 の場合に使用する
        Return Convert.ToInt32(xd.ChildNodes(1).InnerText).Equals(1)
    End Function

    ''' <summary>
    ''' ユーザID・パスワードでログインしトークンを取得する。
    ''' 本人確認が未完了の場合はワンタイムパスワードを入力させる。
    ''' </summary>
    ''' <returns>True: トークン取得</returns>
    Protected Function GetAuthenticationToken(isSub As Boolean, isInvoke As Boolean) As Boolean
        ' Login waits up to AUTH_TIMEOUT (180 s) instead of the usual 15 s.
        Dim arg As WebRequestArgument = CreateBasicArgument(Gs_Web.API_CMN_BSCLOGIN, isSub)
        arg.TimeOut = AUTH_TIMEOUT

        Gs_Cmn.WriteLog("一次認証", LogType.Debug)
        Using ds As DataSet = Gs_Web.ConvertToDataSet(Gs_Web.GetHttpWebResponse(arg))
            ' Only the first row of the login table is read.
            With ds.Tables(Gs_Web.TBL_LOGIN).Rows(0)
                ' Any Type other than "3" counts as logged in. The token is stored in the chosen
                ' session (the Shared main one, or this instance's sub) and True is returned.
                If Not .Field(Of String)(Gs_Web.FLD_LGN_TYPE).Equals(LOGIN_TYPE_OTP) Then
                    Token(isSub) = .Field(Of String)(Gs_Web.FLD_LGN_TOKEN)
                    Return True
                End If

                ' 得たトークンはワンタイムパスワード認証にのみ使い、認証後のトークンはダイアログが設定する
                Using dlgOTP As New OneTimePassDialog(Me, .Field(Of String)(Gs_Web.FLD_LGN_TOKEN), .Field(Of String)(Gs_Web.FLD_LGN_SM_TO), .Field(Of String)(Gs_Web.FLD_LGN_SM_FROM), .Field(Of String)(Gs_Web.FLD_LGN_SM_SUBJECT), .Field(Of String)(Gs_Web.FLD_LGN_SM_DATE), isSub)
                    ' ShowDialog blocks until the dialog closes. If it runs on the owner's thread,
                    ' RunOnOwner releases the Shared lock meanwhile and takes it back before
                    ' Result is read.
                    RunOnOwner(Sub() dlgOTP.ShowDialog(Owner), isInvoke)
                    ' In this path the method does not store any token. Returning inside Using
                    ' disposes the dialog and the DataSet after Result has been read.
                    Return dlgOTP.Result
                End Using
            End With
        End Using
    End Function

    ''' <summary>
    ''' Basic認証の要求引数を生成する
    ''' </summary>
    Protected Function CreateBasicArgument(api As String, isSub As Boolean) As WebRequestArgument
        ' No Token or PostData is set, so callers add PostData as needed. The User-Agent is always
        ' the fixed format with the application version, and the timeout is the usual 15 s unless
        ' the caller changes it.
        Return New WebRequestArgument With {
            .UseBasic = True,
            .RootURL = GSessionURL(isSub),
            .ApiURL = api,
            .TimeOut = BASE_TIMEOUT,
            .Proxy = GetWebProxy(isSub),
            .ID = UserID(isSub),
            .Password = Password(isSub),
            .UserAgent = String.Format(FORMAT_USERAGENT, VersionString),
            .ContentType = CONTENT_TYPE_FORM
        }
    End Function

    ''' <summary>
    ''' 親フォームのスレッドで処理する(isInvoke が False、または親フォームが無い場合はこのスレッドで処理する)。
    ''' 親フォームのスレッドを待つ間は要求のロックを離し、そのスレッドの要求が待ち続けないようにする
    ''' </summary>
    Protected Sub RunOnOwner(action As Action, isInvoke As Boolean)
        ' Invoke is used only when isInvoke is True, Owner is set and the caller is not on the
        ' owner's thread. Otherwise action runs here with the lock still held.
        If isInvoke AndAlso Owner IsNot Nothing AndAlso Owner.InvokeRequired Then
            ' Monitor.Exit needs this thread to hold LockHandler, so this must be called inside
            ' SyncLock LockHandler, as GetResponse does. Releasing the lock lets a request made on
            ' the owner's thread, for example from the dialog, take it instead of deadlocking
            ' against Invoke.
            Threading.Monitor.Exit(LockHandler)
            Try
                Owner.Invoke(action)
            Finally
                ' The lock is taken back in Finally, so the caller's End SyncLock still finds it
                ' held even when the action throws.
                Threading.Monitor.Enter(LockHandler)
            End Try
        Else
            action()
        End If
    End Sub
#End Region

#Region "ブラウザ連携"
    ''' <summary>
    ''' トークンでGSにログインし指定ページを開く自動送信HTMLを作成する
    ''' </summary>
    ''' <param name="actUrl">開くページのURL(例: ../main/man001.do)</param>
    ''' <param name="htmlPath">作成するHTMLファイルのパス</param>
    ''' <param name="isSub">テスト接続かどうか</param>
    Public Sub CreateActionHTML(actUrl As String, htmlPath As String, isSub As Boolean)
        ' The page posts CMD=tokenLogin, the user ID, the token and actUrl to the server's common
        ' URL on load. The token is copied into the page when the file is written.
        Dim sb As New StringBuilder

        sb.Append("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & Environment.NewLine)
        sb.Append("<html lang=""ja"">" & Environment.NewLine)

        sb.Append("<head>" & Environment.NewLine)
        sb.Append("<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"">" & Environment.NewLine)
        sb.Append("<meta http-equiv=""Content-Script-Type"" content=""text/javascript"">" & Environment.NewLine)
        sb.Append("<meta http-equiv=""Content-Style-Type"" content=""text/css"">" & Environment.NewLine)
        sb.Append("<title>[Group Session]</title>" & Environment.NewLine)
        sb.Append("<script type=""text/javascript"">" & Environment.NewLine)
        sb.Append("function testsubmit(){" & Environment.NewLine)
        ' 読み込み時にフォームを送信するので、利用者の操作なしにトークンでログインする
        sb.Append("document.forms[0].submit();" & Environment.NewLine)
        sb.Append("return false;" & Environment.NewLine)
        sb.Append("}" & Environment.NewLine)
        sb.Append("</script>" & Environment.NewLine)
        sb.Append("<body onLoad=""testsubmit()"">" & Environment.NewLine)

        sb.Append("<form method=""post"" name=""cmn001"" action=""")
        sb.Append(Gs_Web.GetURL(GSessionURL(isSub), Gs_Web.URL_COMMON) & """>" & Environment.NewLine)

        sb.Append("<input type=""hidden"" name=""CMD"" value=""tokenLogin"">" & Environment.NewLine)
        sb.Append("<input type=""hidden"" name=""cmn001Userid"" value=""" & UserID(isSub) & """>" & Environment.NewLine)
        sb.Append("<input type=""hidden"" name=""cmn001Token"" value=""" & Token(isSub) & """>" & Environment.NewLine)
        sb.Append("<input type=""hidden"" name=""url"" value=""" & actUrl & """>" & Environment.NewLine)

        sb.Append("</form>" & Environment.NewLine)

        sb.Append("</body>" & Environment.NewLine)
        sb.Append("</html>")

        ' StreamWriter(path) creates or overwrites the file and writes UTF-8 without a byte order
        ' mark, which matches the charset in the meta tag.
        Using sw As New IO.StreamWriter(htmlPath)
            sw.Write(sb.ToString)
        End Using
    End Sub
#End Region

End Class
