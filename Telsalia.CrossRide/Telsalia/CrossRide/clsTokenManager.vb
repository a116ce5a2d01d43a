' Wraps an HTTP client (clsGS_WEB) so that it keeps an authentication token per login and retries
' a request once after a token failure. There are two credential sets. The main set lives in
' Shared fields, so every instance sees the same client, user, password and token. The sub set
' belongs to each instance and is chosen by passing isSub = True. Download, Upload and
' GetHttpWebResponse all funnel into their full overload, which sends with the current token and,
' on a missing or expired token, can show the error, logs in again through
' LF_GetAuthenticationToken and sends once more.
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Xml

Namespace TELSALIA.CrossRide
Public Class clsTokenManager
    Implements IDisposable

    ''' <summary>
    ''' Timeout in milliseconds for the login request only; 180000 ms is three minutes. Every other
    ''' request takes the timeout passed in or the client's base timeout.
    ''' </summary>
    Private Const AUTH_TIMEOUT As Integer = 180000
    ''' <summary>
    ''' One lock shared by every instance, so all requests, re-logins and one-time-password dialogs
    ''' run one at a time across the whole process, main and sub alike, except that a worker thread
    ''' lets go of it while it waits for a dialog on the UI thread.
    ''' </summary>
    Private Shared _LockHandler As New Object()
    ''' <summary>
    ''' The main client and credentials are Shared. Setting IDUSR, PSWRD, TOKEN, or the main URL and
    ''' proxy, on any instance changes them for every instance in the process.
    ''' </summary>
    Private Shared _M_GsWeb As New clsGS_WEB
    Private Shared _M_IDUSR As String = String.Empty
    Private Shared _M_PSWRD As String = String.Empty
    Private Shared _M_TOKEN As String = String.Empty
    ''' <summary>
    ''' Also Shared. It goes into the user agent of the login and of the one-time-password check as
    ''' "GSCrossRide v" followed by this value.
    ''' </summary>
    Private Shared _CR_VERSION As String = String.Empty

    ''' <summary>
    ''' The sub client and credentials belong to this instance only. They start as a fresh clsGS_WEB
    ''' with empty strings, so each instance needs its own URL, user and password before the sub
    ''' side is used.
    ''' </summary>
    Private _S_GsWeb As New clsGS_WEB
    Private _S_IDUSR As String = String.Empty
    Private _S_PSWRD As String = String.Empty
    Private _S_TOKEN As String = String.Empty

    ''' <summary>
    ''' Form used as parent and as UI thread for the error popup and the one-time-password dialog.
    ''' Its InvokeRequired is read on those paths, so it has to be set before a request can reach
    ''' them.
    ''' </summary>
    Public Property Owner As Form = Nothing
    ''' <summary>
    ''' LoadsFromXML and SaveToXML touch the file only when this is True and SettingXMLPath names an
    ''' existing file.
    ''' </summary>
    Public Property IsUpdateXML As Boolean = False
    Public Property SettingXMLPath As String = String.Empty

    Public ReadOnly Property MainGsWeb() As clsGS_WEB
        Get
            Return _M_GsWeb
        End Get
    End Property

    ''' <summary>
    ''' Default indexed property that picks the client: True gives this instance's sub client and
    ''' False gives the shared main client. Every isSub overload below makes the same True/False
    ''' choice.
    ''' </summary>
    Default Public ReadOnly Property GsWeb(ByVal isSub As Boolean) As clsGS_WEB
        Get
            Select Case isSub
                Case True
                    Return _S_GsWeb
                Case Else
                    Return _M_GsWeb
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Without isSub the property always acts on the shared main client, so GSessionURL(False)
    ''' returns the same value.
    ''' </summary>
    Public Property GSessionURL() As String
        Get
            Return _M_GsWeb.GSessionUrl
        End Get
        Set(value As String)
            _M_GsWeb.GSessionUrl = value
        End Set
    End Property

    ''' <summary>
    ''' With isSub = True only this instance's sub client changes. The same split holds for
    ''' ProxyAddress(isSub).
    ''' </summary>
    Public Property GSessionURL(ByVal isSub As Boolean) As String
        Get
            Return Me.GsWeb(isSub).GSessionUrl
        End Get
        Set(value As String)
            Me.GsWeb(isSub).GSessionUrl = value
        End Set
    End Property

    Public Property ProxyAddress() As String
        Get
            Return _M_GsWeb.ProxyAddress
        End Get
        Set(value As String)
            _M_GsWeb.ProxyAddress = value
        End Set
    End Property

    Public Property ProxyAddress(ByVal isSub As Boolean) As String
        Get
            Return Me.GsWeb(isSub).ProxyAddress
        End Get
        Set(value As String)
            Me.GsWeb(isSub).ProxyAddress = value
        End Set
    End Property

    ''' <summary>
    ''' The parameterless forms of IDUSR, PSWRD and TOKEN read and write the shared main fields. The
    ''' isSub forms give the same result when passed False.
    ''' </summary>
    Public Property IDUSR() As String
        Get
            Return _M_IDUSR
        End Get
        Set(ByVal value As String)
            _M_IDUSR = value
        End Set
    End Property

    Public Property IDUSR(ByVal isSub As Boolean) As String
        Get
            Select Case isSub
                Case True
                    Return _S_IDUSR
                Case Else
                    Return _M_IDUSR
            End Select
        End Get
        Set(ByVal value As String)
            Select Case isSub
                Case True
                    _S_IDUSR = value
                Case Else
                    _M_IDUSR = value
            End Select
        End Set
    End Property

    Public Property PSWRD() As String
        Get
            Return _M_PSWRD
        End Get
        Set(ByVal value As String)
            _M_PSWRD = value
        End Set
    End Property

    Public Property PSWRD(ByVal isSub As Boolean) As String
        Get
            Select Case isSub
                Case True
                    Return _S_PSWRD
                Case Else
                    Return _M_PSWRD
            End Select
        End Get
        Set(ByVal value As String)
            Select Case isSub
                Case True
                    _S_PSWRD = value
                Case Else
                    _M_PSWRD = value
            End Select
        End Set
    End Property

    Public Property TOKEN() As String
        Get
            Return _M_TOKEN
        End Get
        Set(ByVal value As String)
            _M_TOKEN = value
        End Set
    End Property

    Public Property TOKEN(ByVal isSub As Boolean) As String
        Get
            Select Case isSub
                Case True
                    Return _S_TOKEN
                Case Else
                    Return _M_TOKEN
            End Select
        End Get
        Set(ByVal value As String)
            Select Case isSub
                Case True
                    _S_TOKEN = value
                Case Else
                    _M_TOKEN = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Shared, so one version string serves every instance and both credential sets.
    ''' </summary>
    Public Property CR_Version As String
        Get
            Return _CR_VERSION
        End Get
        Set(ByVal value As String)
            _CR_VERSION = value
        End Set
    End Property

    Public Function IsRequiredOTP() As Boolean
        Return IsRequiredOTP(False)
    End Function

    ''' <summary>
    ''' Asks the server whether the chosen user needs a one-time password. It posts the user id as
    ''' ASCII bytes to otpcheck.do with that set's IDUSR and PSWRD and no token. It takes no lock
    ''' itself; the request methods call it while they already hold the lock.
    ''' </summary>
    Public Function IsRequiredOTP(ByVal isSub As Boolean) As Boolean
        Dim param As New StringBuilder
        Dim recv As String = String.Empty
        Dim xd As New XmlDocument
        Dim res As Boolean = False

        Try
            clsCOMMON.WriteLog(String.Format("{0}" & Environment.NewLine, "ワンタイムパスワード使用状況取得"), clsCOMMON.Log_Type.Output_Debug)

            ' For IDUSR "u1" the posted body is "userid=u1".
            param.AppendFormat("userid={0}", IDUSR(isSub))

            recv = GsWeb(isSub).GetHttpWebResponse(GsWeb(isSub).GetUrl("api/cmn/otpcheck.do?"), IDUSR(isSub), PSWRD(isSub), String.Format("GSCrossRide v{0}", CR_Version), Encoding.ASCII.GetBytes(param.ToString))

            ' The answer is read from the second child node of the parsed document.
            xd.LoadXml(recv)
            ' True only when that node's text converts to the integer 1; "0" or "2" give False.
            ' Non-numeric text makes Convert.ToInt32 throw out of this method.
            If Convert.ToInt32(xd.ChildNodes(1).InnerText).Equals(1) Then
                res = True
            End If

        Catch ex As Exception
            Throw
        End Try

        Return res

    End Function

    ''' <summary>
    ''' The public logins pass fromInside = False, so the login takes and releases the lock itself.
    ''' The request methods pass True because they already hold it.
    ''' </summary>
    Public Function GetAuthenticationToken() As Boolean
        Return LF_GetAuthenticationToken(False, False)
    End Function

    Public Function GetAuthenticationToken(ByVal isSub As Boolean) As Boolean
        Return LF_GetAuthenticationToken(isSub, False)
    End Function

    Public Function Download(ByVal logContent As String, ByVal url As String, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        ' Overloads without a timeout use clsGS_WEB.BASE_TIMEOUT (15000 ms).
        Return Download(False, logContent, False, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function Download(ByVal isSub As Boolean, ByVal logContent As String, ByVal url As String, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return Download(isSub, logContent, False, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function Download(ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return Download(False, logContent, isPopupErr, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function Download(ByVal isSub As Boolean, ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return Download(isSub, logContent, isPopupErr, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function Download(ByVal logContent As String, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return Download(False, logContent, False, url, timeout, userAgent, postData)
    End Function

    Public Function Download(ByVal isSub As Boolean, ByVal logContent As String, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return Download(isSub, logContent, False, url, timeout, userAgent, postData)
    End Function

    Public Function Download(ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return Download(False, logContent, isPopupErr, url, timeout, userAgent, postData)
    End Function

    ''' <summary>
    ''' Sends the request at most twice: first with the current token, then once more after a fresh
    ''' login if the server reports the token as not found or timed out. Any other exception reaches
    ''' the caller unchanged, including a token error with another code, a failing login or a
    ''' failing second attempt. Nothing on the second attempt triggers another retry.
    ''' </summary>
    Public Function Download(ByVal isSub As Boolean, ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String

        Dim errorMessage As String = String.Empty
        Dim strRes As String = String.Empty

        Try
            ' The lock stays held through the retry, the error popup and the one-time-password
            ' dialog, except that a worker thread lets go of it while it waits on the UI thread.
            ' Otherwise other threads calling any request method wait until the user finishes.
            Monitor.Enter(_LockHandler)

            Try
                ' Logged before each attempt, so a retried call writes the same entry twice. Blank
                ' or Nothing content is not logged.
                If Not String.IsNullOrWhiteSpace(logContent) Then
                    clsCOMMON.WriteLog(logContent, clsCOMMON.Log_Type.Output_Debug)
                End If
                strRes = GsWeb(isSub).Download(url, timeout, TOKEN(isSub), userAgent, postData)
                ' Returning from inside the inner Try skips the whole re-login path; the outer
                ' Finally still releases the lock.
                Return strRes
            Catch ex As GSApiTokenException
                ' Only these two codes lead to a new login. An Ecode of "error.timeover.token"
                ' keeps its message and falls through to the re-login; any other code is rethrown
                ' as is.
                Select Case ex.Ecode
                    Case "error.notfound.token", "error.timeover.token"
                        errorMessage = ex.Message
                    Case Else
                        Throw
                End Select
            Catch ex As Exception
                Throw
            End Try
            ' The message is shown before the one-time-password dialog, and only when the caller
            ' asked for a popup and the server reports that a one-time password is required.
            ' Otherwise the re-login runs without any popup.
            If isPopupErr AndAlso IsRequiredOTP(isSub) Then
                If Owner.InvokeRequired Then
                    ' Released once here and taken back in Finally, so the lock count matches what
                    ' the outer Finally expects even if Invoke throws.
                    Monitor.Exit(_LockHandler)
                    Try
                        Owner.Invoke(New Action(Sub()
                                                    clsCOMMON.ShowMessageBox(Owner, errorMessage, "認証エラー", MessageBoxIcon.Error, MessageBoxButtons.OK)
                                                End Sub))
                    Finally
                        Monitor.Enter(_LockHandler)
                    End Try
                Else
                    clsCOMMON.ShowMessageBox(Owner, errorMessage, "認証エラー", MessageBoxIcon.Error, MessageBoxButtons.OK)
                End If
            End If

            ' Passing fromInside = True keeps the lock count at one. That way the single
            ' Monitor.Exit in the one-time-password branch really frees the lock for the UI
            ' thread; entering a second time would keep the lock held through the dialog.
            If Not LF_GetAuthenticationToken(isSub, True) Then
                ' A False result from the login or the dialog becomes a token exception with an
                ' empty code. That code is neither of the two retryable codes, so callers see it
                ' as a plain failure.
                Throw New GSApiTokenException("ワンタイムパスワードの認証に失敗しました。", String.Empty)
            End If

            If Not String.IsNullOrWhiteSpace(logContent) Then
                clsCOMMON.WriteLog(logContent, clsCOMMON.Log_Type.Output_Debug)
            End If

            ' TOKEN(isSub) is read again here, so the retry sends whatever token the login left in
            ' place.
            strRes = GsWeb(isSub).Download(url, timeout, TOKEN(isSub), userAgent, postData)

            Return strRes

        Catch ex As Exception
            Throw
        Finally
            Monitor.Exit(_LockHandler)

        End Try

    End Function

    Public Function Upload(ByVal logContent As String, ByVal url As String, ByVal userAgent As String, ByVal postData As PostDataMultiPart) As String
        Return Upload(False, logContent, False, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function Upload(ByVal isSub As Boolean, ByVal logContent As String, ByVal url As String, ByVal userAgent As String, ByVal postData As PostDataMultiPart) As String
        Return Upload(isSub, logContent, False, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function Upload(ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal userAgent As String, ByVal postData As PostDataMultiPart) As String
        Return Upload(False, logContent, isPopupErr, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function Upload(ByVal isSub As Boolean, ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal userAgent As String, ByVal postData As PostDataMultiPart) As String
        Return Upload(isSub, logContent, isPopupErr, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function Upload(ByVal logContent As String, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal postData As PostDataMultiPart) As String
        Return Upload(False, logContent, False, url, timeout, userAgent, postData)
    End Function

    Public Function Upload(ByVal isSub As Boolean, ByVal logContent As String, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal postData As PostDataMultiPart) As String
        Return Upload(isSub, logContent, False, url, timeout, userAgent, postData)
    End Function

    Public Function Upload(ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal postData As PostDataMultiPart) As String
        Return Upload(False, logContent, isPopupErr, url, timeout, userAgent, postData)
    End Function

    ''' <summary>
    ''' Same retry flow as the full Download overload, but sends a multipart body through the
    ''' client's Upload.
    ''' </summary>
    Public Function Upload(ByVal isSub As Boolean, ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal postData As PostDataMultiPart) As String

        Dim strRes As String = String.Empty
        Dim errorMessage As String = String.Empty

        Try
            Monitor.Enter(_LockHandler)

            Try
                If Not String.IsNullOrWhiteSpace(logContent) Then
                    clsCOMMON.WriteLog(logContent, clsCOMMON.Log_Type.Output_Debug)
                End If

                ' The token is read at send time, so a token refreshed by another call while this
                ' one waited for the lock is used.
                strRes = GsWeb(isSub).Upload(url, timeout, TOKEN(isSub), userAgent, postData)
                Return strRes

            Catch ex As GSApiTokenException

                Select Case ex.Ecode
                    Case "error.notfound.token", "error.timeover.token"
                        errorMessage = ex.Message
                    Case Else
                        Throw
                End Select

            Catch ex As Exception
                Throw
            End Try

            If isPopupErr AndAlso IsRequiredOTP(isSub) Then

                If Owner.InvokeRequired Then
                    Owner.Invoke(New Action(Sub()
                                                clsCOMMON.ShowMessageBox(Owner, errorMessage, "認証エラー", MessageBoxIcon.Error, MessageBoxButtons.OK)
                                            End Sub))
                Else
                    clsCOMMON.ShowMessageBox(Owner, errorMessage, "認証エラー", MessageBoxIcon.Error, MessageBoxButtons.OK)

                End If
            End If

            If Not LF_GetAuthenticationToken(isSub, True) Then
                Throw New GSApiTokenException("ワンタイムパスワードの認証に失敗しました。", String.Empty)
            End If

            If Not String.IsNullOrWhiteSpace(logContent) Then
                clsCOMMON.WriteLog(logContent, clsCOMMON.Log_Type.Output_Debug)
            End If

            strRes = GsWeb(isSub).Upload(url, timeout, TOKEN(isSub), userAgent, postData)
            Return strRes

        Catch ex As Exception
            Throw
        Finally
            Monitor.Exit(_LockHandler)

        End Try

    End Function

    Public Function GetHttpWebResponse(ByVal logContent As String, ByVal url As String, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return GetHttpWebResponse(False, logContent, False, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function GetHttpWebResponse(ByVal isSub As Boolean, ByVal logContent As String, ByVal url As String, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return GetHttpWebResponse(isSub, logContent, False, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function GetHttpWebResponse(ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return GetHttpWebResponse(False, logContent, isPopupErr, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function GetHttpWebResponse(ByVal isSub As Boolean, ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return GetHttpWebResponse(isSub, logContent, isPopupErr, url, clsGS_WEB.BASE_TIMEOUT, userAgent, postData)
    End Function

    Public Function GetHttpWebResponse(ByVal logContent As String, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return GetHttpWebResponse(False, logContent, False, url, timeout, userAgent, postData)
    End Function

    Public Function GetHttpWebResponse(ByVal isSub As Boolean, ByVal logContent As String, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return GetHttpWebResponse(isSub, logContent, False, url, timeout, userAgent, postData)
    End Function

    Public Function GetHttpWebResponse(ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String
        Return GetHttpWebResponse(False, logContent, isPopupErr, url, timeout, userAgent, postData)
    End Function

    ''' <summary>
    ''' Same retry flow as the full Download overload, using the client's GetHttpWebResponse with
    ''' the token.
    ''' </summary>
    Public Function GetHttpWebResponse(ByVal isSub As Boolean, ByVal logContent As String, ByVal isPopupErr As Boolean, ByVal url As String, ByVal timeout As Integer, ByVal userAgent As String, ByVal ParamArray postData() As Byte) As String

        Dim errorMessage As String = String.Empty
        Dim strRes As String = String.Empty

        Try
            Monitor.Enter(_LockHandler)

            Try
                If Not String.IsNullOrWhiteSpace(logContent) Then
                    clsCOMMON.WriteLog(logContent, clsCOMMON.Log_Type.Output_Debug)
                End If

                strRes = GsWeb(isSub).GetHttpWebResponse(url, timeout, TOKEN(isSub), userAgent, postData)

                Return strRes
            Catch ex As GSApiTokenException
                Select Case ex.Ecode
                    Case "error.notfound.token", "error.timeover.token"
                        errorMessage = ex.Message
                    Case Else
                        Throw
                End Select
            Catch ex As Exception
                Throw
            End Try

            If isPopupErr AndAlso IsRequiredOTP(isSub) Then
                If Owner.InvokeRequired Then
                    Owner.Invoke(New Action(Sub()
                                                clsCOMMON.ShowMessageBox(Owner, errorMessage, "認証エラー", MessageBoxIcon.Error, MessageBoxButtons.OK)
                                            End Sub))
                Else
                    clsCOMMON.ShowMessageBox(Owner, errorMessage, "認証エラー", MessageBoxIcon.Error, MessageBoxButtons.OK)
                End If
            End If

            If Not LF_GetAuthenticationToken(isSub, True) Then
                Throw New GSApiTokenException("ワンタイムパスワードの認証に失敗しました。", String.Empty)
            End If

            If Not String.IsNullOrWhiteSpace(logContent) Then
                clsCOMMON.WriteLog(logContent, clsCOMMON.Log_Type.Output_Debug)
            End If

            strRes = GsWeb(isSub).GetHttpWebResponse(url, timeout, TOKEN(isSub), userAgent, postData)

            Return strRes

        Catch ex As Exception
            Throw
        Finally
            Monitor.Exit(_LockHandler)

        End Try

    End Function

    ''' <summary>
    ''' Adopts the main token stored in the settings file when it belongs to the current main user
    ''' and differs from the token in memory. Returns True only in that case. A file token equal to
    ''' TOKEN, a different DMA_IDUSR, an empty Main table, IsUpdateXML = False or a missing file
    ''' each return False and change nothing.
    ''' </summary>
    Public Function LoadsFromXML() As Boolean

        Dim bRes As Boolean = False

        Try

            If IsUpdateXML AndAlso File.Exists(SettingXMLPath) Then

                Using ds As New Config()

                    ds.ReadXml(SettingXMLPath)

                    ' Only the first row of the Main table is ever looked at.
                    If ds.Main.Rows.Count <= 0 Then
                        ' Exit Try leaves through the Using, so the dataset is still disposed and
                        ' bRes stays False.
                        Exit Try
                    End If

                    If Not Object.Equals(ds.Main(0).DMA_IDUSR, IDUSR) Then
                        Exit Try
                    End If

                    If Object.Equals(ds.Main(0).DMA_TOKEN, TOKEN) Then
                        Exit Try
                    End If

                    ' Writes the shared main token, so every instance sees it at once. The sub
                    ' token is never loaded from the file.
                    TOKEN = ds.Main(0).DMA_TOKEN

                End Using

                bRes = True
            Else
                Exit Try
            End If

        Catch ex As Exception
            Throw
        End Try

        Return bRes

    End Function

    ''' <summary>
    ''' Writes the main token into the first Main row of the settings file and saves the whole
    ''' dataset back. Every path that does not throw returns True. When the feature is off, the file
    ''' is missing, the table is empty or the stored user is someone else, nothing is written but
    ''' True still comes back.
    ''' </summary>
    Public Function SaveToXML() As Boolean

        Dim bRes As Boolean = False

        Try

            If IsUpdateXML AndAlso File.Exists(SettingXMLPath) Then

                Using ds As New Config()

                    ds.ReadXml(SettingXMLPath)

                    If ds.Main.Rows.Count <= 0 Then
                        bRes = True
                        Exit Try
                    End If

                    If Not Object.Equals(ds.Main(0).DMA_IDUSR, IDUSR) Then
                        bRes = True
                        Exit Try
                    End If

                    ' Only the token column of the first row changes; the other data read above is
                    ' written back along with it.
                    ds.Main(0).DMA_TOKEN = TOKEN

                    ds.WriteXml(SettingXMLPath)
                End Using

            End If

            bRes = True

        Catch ex As Exception
            Throw
        End Try

        Return bRes

    End Function

    ''' <summary>
    ''' Logs in with the chosen user and password through login.do, posting an empty body with
    ''' AUTH_TIMEOUT and no token. With fromInside = False it takes and releases the lock itself;
    ''' with True the caller must already hold it. Returns True when a token is stored or when the
    ''' dialog reports success. Every exception is passed on.
    ''' </summary>
    Protected Function LF_GetAuthenticationToken(ByVal isSub As Boolean, ByVal fromInside As Boolean) As Boolean
        Dim strRes As String = String.Empty

        ' Assigning to the function name sets the return value, which stays False unless a branch
        ' below changes it.
        LF_GetAuthenticationToken = False

        Try

            If Not fromInside Then
                Monitor.Enter(_LockHandler)
            End If
            clsCOMMON.WriteLog(String.Format("{0}" & Environment.NewLine, "一次認証"), clsCOMMON.Log_Type.Output_Debug)

            strRes = GsWeb(isSub).GetHttpWebResponse(GsWeb(isSub).GetUrl("api/cmn/login.do?"), AUTH_TIMEOUT, IDUSR(isSub), PSWRD(isSub), String.Format("GSCrossRide v{0}", CR_Version), New Byte() {})

            Using ds As DataSet = New DataSet()
                Using sr = New System.IO.StringReader(strRes)

                    ' The response XML is read with an inferred schema, and only the first row of
                    ' its Result table is used. A response without that table or without any row
                    ' throws here or on the next line.
                    ds.ReadXml(sr, XmlReadMode.InferSchema)

                    With ds.Tables("Result").Rows(0)
                        ' Type "0" leads to the one-time-password dialog. The row's token and mail
                        ' fields go to INPPASS together with this manager and isSub, and this
                        ' method stores no token on that path. Any other Type, for example "1",
                        ' takes the returned Token directly.
                        If .Field(Of String)("Type").Equals("0") Then
                            Using frmOTP = New INPPASS(Me, isSub, .Field(Of String)("Token"), .Field(Of String)("SendMailTo"), .Field(Of String)("SendMailFrom"), .Field(Of String)("SendMailSubject"), .Field(Of String)("SendMailDate"))

                                ' The form must be shown on the UI thread. Invoke blocks until the
                                ' dialog closes; the lock is let go meanwhile and taken back after.
                                If Owner.InvokeRequired Then
                                    Monitor.Exit(_LockHandler)
                                    Try
                                        Owner.Invoke(New Action(Sub()
                                                                    frmOTP.ShowDialog(Owner)
                                                                End Sub))
                                    Finally
                                        Monitor.Enter(_LockHandler)
                                    End Try

                                Else

                                    ' On the UI thread the dialog is shown directly while the lock
                                    ' stays held.
                                    frmOTP.ShowDialog(Owner)

                                End If
                                ' The dialog's Result becomes the return value.
                                LF_GetAuthenticationToken = frmOTP.Result

                            End Using
                        Else
                            TOKEN(isSub) = .Field(Of String)("Token")
                            LF_GetAuthenticationToken = True

                            ' Only a main login is saved to the settings file, because SaveToXML
                            ' writes the shared TOKEN; a sub login leaves the file untouched.
                            If Not isSub Then
                                SaveToXML()
                            End If
                        End If
                    End With

                End Using
            End Using
        Catch ex As Exception
            Throw
        Finally
            ' Released only when it was taken here, so the lock count of a calling request method
            ' is left as it was.
            If Not fromInside Then
                Monitor.Exit(_LockHandler)
            End If
        End Try

    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Only the per-instance sub client is dropped. The shared main client and credentials stay,
    ''' because every other instance still uses them.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Me._S_GsWeb = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
