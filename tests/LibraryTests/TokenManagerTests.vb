Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' TokenManager against the server stand-in: login, the shared main session, re-login, the browser's login page.
''' </summary>
Public Class TokenManagerTests
    Implements IDisposable

    ''' <summary>
    ''' Ask sends this path; the reply names the session's user under LoginId.
    ''' </summary>
    Private Const WhoAmI As String = "api/user/whoami.do?"
    Private ReadOnly Gs As New StandIn

    ''' <summary>
    ''' The log goes to a fresh folder before any manager writes to it.
    ''' </summary>
    Shared Sub New()
        Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
        TestLog.NewDir()
    End Sub

    ''' <summary>A manager whose slot points at the stand-in with the given user and no token yet.</summary>
    Private Function Manager(isSub As Boolean, user As String, password As String) As TokenManager
        ' isSub picks the slot: False for the main session and True for the test session. The
        ' empty Token makes the first request log in.
        Dim tm As New TokenManager
        tm.GSessionURL(isSub) = Gs_Web.GetURL(Gs_Web.ProtocolSource(0), Gs.Address)
        tm.ProxyAddress(isSub) = String.Empty
        tm.UserID(isSub) = user
        tm.Password(isSub) = password
        tm.Token(isSub) = String.Empty
        Return tm
    End Function

    Private Shared Function Ask(tm As TokenManager, isSub As Boolean) As String
        ' Ask returns the first row's LoginId, which shows whose session the token belongs to.
        Dim xml = tm.GetResponse(tm.CreateDefaultArgument(WhoAmI, "GetGSUser", "", isSub), tm.ToLogString("who", WhoAmI, isSub), False, False, isSub)
        Return Gs_Web.ConvertToDataSet(xml).Tables("Result").Rows(0).Field(Of String)("LoginId")
    End Function

    <Fact>
    Public Sub LoginKeepsOneTokenSharedByEveryInstance()
        Dim first = Manager(False, "yamada", "yamada01")
        Assert.Equal("yamada", Ask(first, False))
        Dim token = first.Token(False)
        Assert.NotEmpty(token)

        ' A new instance already has the first instance's token, so the main slot is shared
        ' between instances.
        Dim second As New TokenManager
        Assert.Equal(token, second.Token(False))
        Assert.Equal("yamada", Ask(second, False))
        Assert.Equal(token, first.Token(False))
        ' The server has issued only one token, so the second instance reused it rather than
        ' logging in again.
        Assert.Single(Gs.Server.Tokens)
        ' The test slot is each instance's own.
        Assert.Empty(second.Token(True))
    End Sub

    <Fact>
    Public Sub ExpiredTokenIsRenewedAndTheRequestRetriedOnce()
        Dim tm = Manager(True, "yamada", "yamada01")
        Ask(tm, True)
        Dim old = tm.Token(True)
        ' After the expiry, the next request is refused. The manager logs in again and repeats the
        ' request, so Ask still returns the user.
        Gs.Server.ExpireTokens("yamada")

        Assert.Equal("yamada", Ask(tm, True))
        Assert.NotEqual(old, tm.Token(True))
        ' There are two tokens: the expired one and its replacement.
        Assert.Equal(2, Gs.Server.Tokens.Count)
    End Sub

    <Fact>
    Public Sub ActionPageLogsTheBrowserInWithTheToken()
        Dim tm = Manager(True, "yamada", "yamada01")
        Ask(tm, True)
        ' GetTempFileName creates an empty file, and CreateActionHTML writes the page into it.
        Dim page = Path.GetTempFileName()
        tm.CreateActionHTML(Gs_Web.URL_SCHEDULE, page, True)

        ' Post the page's form as the browser would.
        Dim html = File.ReadAllText(page)
        ' The form's action URL and its named fields are read from the page, and each value is
        ' URL-encoded for the post.
        Dim action = Regex.Match(html, "action=""([^""]+)""").Groups(1).Value
        Dim fields = Regex.Matches(html, "name=""(\w+)"" value=""([^""]*)""").Cast(Of Match).
            Select(Function(m) m.Groups(1).Value & "=" & Uri.EscapeDataString(m.Groups(2).Value))
        Using client As New WebClient With {.Encoding = Text.Encoding.UTF8}
            client.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            ' HtmlDecode turns entities back into plain text, so the display name and URL can be
            ' matched.
            Dim answer = WebUtility.HtmlDecode(client.UploadString(action, String.Join("&", fields)))
            Assert.Contains("山田 太郎", answer)
            Assert.Contains(Gs_Web.URL_SCHEDULE, answer)
        End Using
    End Sub

    ''' <summary>
    ''' xUnit creates a class instance per test and disposes it afterwards, so each test's server is
    ''' stopped.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Gs.Dispose()
    End Sub
End Class
