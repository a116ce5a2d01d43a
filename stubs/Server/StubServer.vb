' Stands in for the groupware web server that the client talks to (its API as the client uses it),
' which can't be had here. Written from the client's calls. Keeps users, tokens,
' presence, schedules, unread counts, cabinets, folders, files, locks and shortcuts in memory,
' seeded from a data file (stubs/seed.xml), and serves the downloader's update files from the
' folder "files" next to that data file. The licence request always answers 0 (not licensed).
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Public Class GsUser
    Public Id, Password, Sei, Mei, Mail As String
    Public Usid As Integer
    Public UsesOtp As Boolean
    Public Plugins As New List(Of String)
    ''' <summary>Presence: 1 present, 2 absent, 0 other.</summary>
    Public Status As Integer
    Public Comment As String = ""
    ''' <summary>Unread counts by area (smail, circular, bulletin, ringi).</summary>
    Public Unread As New Dictionary(Of String, Integer)
    Public WebMail As New List(Of WebMailAccount)
    Public Schedules As New List(Of ScheduleEntry)
    ''' <summary>FdrSids of this user's shortcuts.</summary>
    Public Shortcuts As New List(Of Integer)
    ''' <summary>The one-time password made at this user's last login (also in otp folder/id.txt).</summary>
    Public LastOtp As String
End Class

Public Class WebMailAccount
    Public Sid As Integer, Name As String, Unread As Integer
End Class

Public Class ScheduleEntry
    Public Sid As Integer, Title, Naiyo, Biko As String, Start, [End] As Date, TimeKbn, UserKbn As Integer
End Class

Public Class Cabinet
    Public Sid As Integer, Name As String, Writable As Boolean, RootSid As Integer
End Class

''' <summary>A folder or a file. FdrSid is unique over all cabinets; a cabinet's root has ParentSid 0.</summary>
Public Class Node
    Public Sid, ParentSid, CabinetSid, BinSid As Integer
    Public Name As String, IsFile As Boolean, Bytes As Byte() = {}
    Public Edate As Date = Date.Now
    ''' <summary>Usid of the user holding the lock, -1 when not locked.</summary>
    Public LockUsid As Integer = -1
End Class

Public Class Token
    Public UserId As String, Expires As Date, OtpPending As Boolean
End Class

Public Class StubServer
    ''' <summary>Users by login id.</summary>
    Public ReadOnly Users As New Dictionary(Of String, GsUser)
    ''' <summary>Plugin display names by plugin id.</summary>
    Public ReadOnly PluginNames As New Dictionary(Of String, String)
    Public ReadOnly Cabinets As New List(Of Cabinet)
    ''' <summary>Folders and files by FdrSid.</summary>
    Public ReadOnly Nodes As New Dictionary(Of Integer, Node)
    ''' <summary>Tokens issued by login.do / otplogin.do, by token text.</summary>
    Public ReadOnly Tokens As New Dictionary(Of String, Token)
    Public TokenSeconds As Integer, FileSizeMB As Integer, LockOn As Boolean, MailFrom As String
    Public FilesDir, OtpDir As String
    ''' <summary>The base URL, e.g. http://127.0.0.1:8080/gs/ (the client's DMA_URL2 is 127.0.0.1:8080/gs).</summary>
    Public ReadOnly Url As String
    Private ReadOnly Listener As New HttpListener
    Private ReadOnly Base As String
    Private NextSid, NextBin As Integer
    Private ReadOnly Rnd As New Random

    Public Sub New(port As Integer, prefix As String, seedFile As String, otpDir As String)
        Dim p = prefix.Trim("/"c)
        Base = If(p = "", "/", "/" & p & "/")
        Url = "http://127.0.0.1:" & port & Base
        Listener.Prefixes.Add(Url)
        Me.OtpDir = otpDir
        FilesDir = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(seedFile)), "files")
        Load(XElement.Load(seedFile), Date.Now)
    End Sub

    Public Sub Start()
        Listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Close()
    End Sub

    ''' <summary>Lets a test run a user's tokens out, as if their lifetime had passed.</summary>
    Public Sub ExpireTokens(userId As String)
        SyncLock Me
            For Each t In Tokens.Values.Where(Function(x) x.UserId = userId) : t.Expires = Date.MinValue : Next
        End SyncLock
    End Sub

#Region "Seed"
    Private Sub Load(s As XElement, start As Date)
        TokenSeconds = CInt(A(s, "TokenSeconds", "1800"))
        FileSizeMB = CInt(A(s, "FileSizeMB", "10"))
        LockOn = A(s, "LockKbn", "1") = "1"
        MailFrom = A(s, "MailFrom")
        For Each e In s.Elements("Plugin") : PluginNames(A(e, "Id")) = A(e, "Name") : Next
        For Each e In s.Elements("User")
            Dim u As New GsUser With {.Id = A(e, "Id"), .Password = A(e, "Password"), .Usid = CInt(A(e, "Usid")),
                .Sei = A(e, "Sei"), .Mei = A(e, "Mei"), .Mail = A(e, "Mail"), .UsesOtp = A(e, "Otp") = "1",
                .Status = CInt(A(e, "Status", "1")), .Comment = A(e, "Comment")}
            u.Plugins.AddRange(A(e, "Plugins").Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
            For Each x In e.Elements("Unread") : u.Unread(A(x, "Area")) = CInt(A(x, "Count")) : Next
            For Each x In e.Elements("WebMail")
                u.WebMail.Add(New WebMailAccount With {.Sid = CInt(A(x, "Sid")), .Name = A(x, "Name"), .Unread = CInt(A(x, "Unread"))})
            Next
            For Each x In e.Elements("Schedule")
                u.Schedules.Add(New ScheduleEntry With {.Sid = CInt(A(x, "Sid")), .Title = A(x, "Title"), .Naiyo = A(x, "Naiyo"),
                    .Biko = A(x, "Biko"), .Start = Moment(A(x, "Start"), start), .End = Moment(A(x, "End"), start),
                    .TimeKbn = CInt(A(x, "TimeKbn", "0")), .UserKbn = CInt(A(x, "UserKbn", "0"))})
            Next
            Users(u.Id) = u
        Next
        For Each e In s.Elements("Cabinet")
            Dim c As New Cabinet With {.Sid = CInt(A(e, "Sid")), .Name = A(e, "Name"), .Writable = A(e, "WriteKbn", "0") = "0"}
            Cabinets.Add(c)
            c.RootSid = AddTree(e, c, 0)
        Next
    End Sub

    Private Function AddTree(e As XElement, c As Cabinet, parent As Integer) As Integer
        Dim n = NewNode(parent, c.Sid, If(parent = 0, c.Name, A(e, "Name")), e.Name = "File")
        If n.IsFile Then
            n.Bytes = Encoding.UTF8.GetBytes(e.Value)
        Else
            For Each x In e.Elements : AddTree(x, c, n.Sid) : Next
        End If
        Return n.Sid
    End Function

    Private Shared Function A(e As XElement, name As String, Optional def As String = "") As String
        Return If(e.Attribute(name)?.Value, def)
    End Function

    ''' <summary>"+20" / "-5": minutes from server start; otherwise a date such as 2024/05/01 10:00:00.</summary>
    Private Shared Function Moment(v As String, start As Date) As Date
        If v.StartsWith("+") OrElse v.StartsWith("-") Then Return start.AddMinutes(Double.Parse(v, CultureInfo.InvariantCulture))
        Return Date.Parse(v, CultureInfo.InvariantCulture)
    End Function
#End Region

    Private Sub Serve()
        Do
            Dim ctx As HttpListenerContext
            Try : ctx = Listener.GetContext() : Catch : Return : End Try
            Try
                SyncLock Me : Handle(ctx) : End SyncLock
            Catch ex As Exception
                Try : Send(ctx, 500, "text/plain", Encoding.UTF8.GetBytes(ex.ToString)) : Catch : End Try
            End Try
        Loop
    End Sub

    Private Sub Handle(ctx As HttpListenerContext)
        Dim rq = ctx.Request
        Dim api = Uri.UnescapeDataString(rq.Url.AbsolutePath)
        If Not api.StartsWith(Base) Then Send(ctx, 404, "text/plain", {}) : Return
        api = api.Substring(Base.Length)
        Dim ms As New MemoryStream : rq.InputStream.CopyTo(ms)
        Dim p = Form(rq.Url.Query.TrimStart("?"c))
        Dim upName As String = Nothing, upBytes As Byte() = Nothing
        If If(rq.ContentType, "").StartsWith("multipart/form-data") Then
            Multipart(ms.ToArray, rq.ContentType, p, upName, upBytes)
        Else
            For Each kv In Form(Encoding.UTF8.GetString(ms.ToArray)) : p(kv.Key) = kv.Value : Next
        End If

        If api.StartsWith("CrossRide/files/") Then ServeFile(ctx, api.Substring(16)) : Return
        Select Case api
            Case "api/cmn/login.do", "api/cmn/otpcheck.do"
                Dim b = BasicUser(ctx)
                If b Is Nothing Then Return
                If api = "api/cmn/login.do" Then Login(ctx, b) : Return
                Dim o As GsUser = Nothing
                If Not Users.TryGetValue(Arg(p, "userid"), o) Then o = b
                Xml(ctx, New XElement("ResultSet", New XElement("Result", If(o.UsesOtp, 1, 0))))
                Return
            Case "api/cmn/otplogin.do" : OtpLogin(ctx, p) : Return
            Case "common/cmn001.do" : Page(ctx, p) : Return
        End Select

        Dim u = BearerUser(ctx)
        If u Is Nothing Then Return
        Select Case api
            Case "api/user/whoami.do"
                List(ctx, {Row("Result", "Usid", u.Usid, "LoginId", u.Id, "NameSei", u.Sei, "NameMei", u.Mei)})
            Case "api/user/inf.do"
                List(ctx, Users.Values.Where(Function(x) x.Usid.ToString = Arg(p, "usrSid")).Select(Function(x) Row("Result", "Usisei", x.Sei, "Usimei", x.Mei)))
            Case "lic/api/crossride.do"
                Xml(ctx, New XElement("ResultSet", New XElement("Result", 0)))   ' never licensed
            Case "api/main/plugin.do"
                List(ctx, u.Plugins.Select(Function(id) Row("Result", "Plgid", id, "plgName", If(PluginNames.ContainsKey(id), PluginNames(id), id), "PlgKbn", 0)))
            Case "api/zaiseki/edit.do"
                If Arg(p, "usid") <> "" AndAlso Arg(p, "usid") <> u.Usid.ToString Then Fail(ctx, "usid is not the logged-in user.") : Return
                u.Status = CInt(Arg(p, "status"))
                If Arg(p, "comeflg") <> "1" Then u.Comment = Arg(p, "comment")
                Ok(ctx)
            Case "api/schedule/search.do"
                Dim o = If(Users.Values.FirstOrDefault(Function(x) x.Usid.ToString = Arg(p, "usid")), u)
                List(ctx, o.Schedules.OrderBy(Function(s) s.Start).Select(Function(s) Row("Result", "Schsid", s.Sid,
                    "Title", s.Title, "Naiyo", s.Naiyo, "Biko", s.Biko, "StartDateTime", D(s.Start), "EndDateTime", D(s.End),
                    "TimeKbn", s.TimeKbn, "UserKbn", s.UserKbn, "UserSid", o.Usid, "UserName", o.Sei & " " & o.Mei)))
            Case "api/smail/countm.do", "api/circular/countm.do", "api/bulletin/countm.do", "api/ringi/countm.do"
                Dim n = 0
                u.Unread.TryGetValue(api.Split("/"c)(1), n)
                List(ctx, {}, n)
            Case "api/webmail/countm.do"
                Dim acc = Arg(p, "wmlViewAccount")
                List(ctx, {}, u.WebMail.Where(Function(w) acc = "" OrElse w.Sid.ToString = acc).Sum(Function(w) w.Unread))
            Case "api/webmail/aclist.do"
                List(ctx, u.WebMail.Select(Function(w) Row("Result", "WacSid", w.Sid, "WacName", w.Name, "CountM", w.Unread)))
            Case Else
                FileApi(ctx, api, u, p, upName, upBytes)
        End Select
    End Sub

#Region "Files"
    Private Sub FileApi(ctx As HttpListenerContext, api As String, u As GsUser, p As Dictionary(Of String, String), upName As String, upBytes As Byte())
        Dim n As Node = Nothing
        Nodes.TryGetValue(CInt(Val(Arg(p, "fdrSid"))), n)
        Select Case api
            Case "api/file/kihoninf.do"
                Xml(ctx, New XElement("ResultSet", Row("Result", "FileSize", FileSizeMB, "LockKbn", If(LockOn, 1, 0))))
            Case "api/file/cabinetl.do"
                List(ctx, Cabinets.Select(Function(c) Row("Result", "FcbSid", c.Sid, "FcbName", c.Name, "WriteKbn", If(c.Writable, 0, 1))))
            Case "api/file/dirtree.do"
                List(ctx, Nodes.Values.Where(Function(x) Not x.IsFile AndAlso x.CabinetSid.ToString = Arg(p, "fcbSid")).Select(
                    Function(x) Row("Dir", "FdrSid", x.Sid, "FdrParentSid", x.ParentSid, "FdrLevel", Level(x), "FdrName", x.Name)))
            Case "api/file/dirlist.do"
                If n Is Nothing OrElse n.IsFile Then Fail(ctx, "The folder does not exist.") : Return
                List(ctx, Nodes.Values.Where(Function(x) x.ParentSid = n.Sid).OrderBy(Function(x) x.IsFile).ThenBy(Function(x) x.Name).Select(Function(x) Item(x)),
                     , New XAttribute("parentWriteKbn", If(Cab(n).Writable, 0, 1)))
            Case "api/file/shortcutlist.do"
                List(ctx, u.Shortcuts.Where(AddressOf Nodes.ContainsKey).Select(Function(s) Nodes(s)).Select(
                     Function(x) Item(x, "FdrParentSid", x.ParentSid, "FdrPath", PathOf(x))))
            Case "api/file/searchlist.do"
                Dim k = Arg(p, "keyword"), c = Arg(p, "fcbSid"), under = CInt(Val(Arg(p, "fdrSid")))
                List(ctx, Nodes.Values.Where(Function(x) x.ParentSid <> 0 AndAlso x.Name.Contains(k) AndAlso
                    (c = "" OrElse x.CabinetSid.ToString = c) AndAlso (under = 0 OrElse IsUnder(x, under))).Select(
                    Function(x) Item(x, "FcbSid", x.CabinetSid, "FdrParentSid", x.ParentSid)))
            Case "api/file/download.do"
                Dim f = Nodes.Values.FirstOrDefault(Function(x) x.IsFile AndAlso x.BinSid.ToString = Arg(p, "binSid"))
                If f Is Nothing Then Fail(ctx, "The file does not exist.") : Return
                ctx.Response.AddHeader("Content-Disposition", "attachment; filename=" & Uri.EscapeDataString(f.Name))
                Send(ctx, 200, "application/octet-stream", f.Bytes)
            Case "api/file/shortcut.do"
                If n Is Nothing Then Fail(ctx, "The item does not exist.") : Return
                u.Shortcuts.Remove(n.Sid)
                If Arg(p, "shcKbn") = "1" Then u.Shortcuts.Add(n.Sid)
                Ok(ctx)
            Case "api/file/add.do", "api/file/addfolder.do"
                Nodes.TryGetValue(CInt(Val(Arg(p, "fdrParentSid"))), n)
                If n Is Nothing OrElse n.IsFile Then Fail(ctx, "The folder does not exist.") : Return
                If Not Cab(n).Writable Then Fail(ctx, "You may not write in this cabinet.") : Return
                If api = "api/file/addfolder.do" Then
                    Dim f = NewNode(n.Sid, n.CabinetSid, Arg(p, "fdrName"), False)
                    Xml(ctx, New XElement("ResultSet", Row("Result", "FdrSid", f.Sid, "fdrSid", f.Sid)))
                    Return
                End If
                If upBytes Is Nothing Then Fail(ctx, "No file was sent.") : Return
                If upBytes.Length > FileSizeMB * 1048576L Then Fail(ctx, "The file is larger than " & FileSizeMB & "MB.") : Return
                NewNode(n.Sid, n.CabinetSid, upName, True).Bytes = upBytes
                Ok(ctx)
            Case "api/file/update.do", "api/file/editfolder.do", "api/file/delete.do", "api/file/lock.do", "api/file/unlock.do"
                If n Is Nothing Then Fail(ctx, "The item does not exist.") : Return
                If Not Cab(n).Writable Then Fail(ctx, "You may not write in this cabinet.") : Return
                If n.LockUsid <> -1 AndAlso n.LockUsid <> u.Usid Then Fail(ctx, "The file is locked by another user.") : Return
                Select Case api
                    Case "api/file/update.do"
                        If Not n.IsFile OrElse upBytes Is Nothing Then Fail(ctx, "No file was sent.") : Return
                        If upBytes.Length > FileSizeMB * 1048576L Then Fail(ctx, "The file is larger than " & FileSizeMB & "MB.") : Return
                        n.Bytes = upBytes
                        n.Edate = Date.Now
                    Case "api/file/editfolder.do"
                        n.Name = Arg(p, "fdrName")
                        n.Edate = Date.Now
                    Case "api/file/delete.do"
                        If n.ParentSid = 0 Then Fail(ctx, "A cabinet's root folder can't be deleted.") : Return
                        For Each x In Nodes.Values.Where(Function(y) IsUnder(y, n.Sid)).ToList : Nodes.Remove(x.Sid) : Next
                    Case "api/file/lock.do"
                        If Not LockOn Then Fail(ctx, "Locking is not used.") : Return
                        n.LockUsid = u.Usid
                    Case Else
                        n.LockUsid = -1
                End Select
                Ok(ctx)
            Case Else
                Send(ctx, 404, "text/plain", {})
        End Select
    End Sub

    Private Function NewNode(parent As Integer, cab As Integer, name As String, isFile As Boolean) As Node
        NextSid += 1
        Dim n As New Node With {.Sid = NextSid, .ParentSid = parent, .CabinetSid = cab, .Name = name, .IsFile = isFile}
        If isFile Then NextBin += 1 : n.BinSid = NextBin
        Nodes(n.Sid) = n
        Return n
    End Function

    Private Function Item(x As Node, ParamArray extra() As Object) As XElement
        Dim r = Row("Result", "FdrSid", x.Sid, "FdrName", x.Name, "FdrKbn", If(x.IsFile, 1, 0), "BinSid", x.BinSid,
                    "FileSize", x.Bytes.Length, "FdrEdate", D(x.Edate), "LockKbn", If(x.LockUsid = -1, 0, 1),
                    "LockUsrSid", x.LockUsid, "WriteKbn", If(Cab(x).Writable, 0, 1))
        r.Add(Row("x", extra).Elements)
        Return r
    End Function

    Private Function Cab(x As Node) As Cabinet
        Return Cabinets.First(Function(c) c.Sid = x.CabinetSid)
    End Function

    Private Function Level(x As Node) As Integer
        Return If(x.ParentSid = 0, 0, Level(Nodes(x.ParentSid)) + 1)
    End Function

    Private Function PathOf(x As Node) As String
        Return If(x.ParentSid = 0, x.Name, PathOf(Nodes(x.ParentSid)) & "/" & x.Name)
    End Function

    ''' <summary>True when x is the node sid or lies below it.</summary>
    Private Function IsUnder(x As Node, sid As Integer) As Boolean
        Return x.Sid = sid OrElse (x.ParentSid <> 0 AndAlso IsUnder(Nodes(x.ParentSid), sid))
    End Function

    Private Sub ServeFile(ctx As HttpListenerContext, name As String)
        Dim f = Path.Combine(FilesDir, Path.GetFileName(name))
        If Not File.Exists(f) Then Send(ctx, 404, "text/plain", {}) : Return
        Send(ctx, 200, If(f.EndsWith(".xml"), "text/xml", If(f.EndsWith(".gif"), "image/gif", "application/octet-stream")), File.ReadAllBytes(f))
    End Sub
#End Region

#Region "Session"
    ''' <summary>The user of the Basic credentials; Nothing after answering 401 (with the challenge when none came).</summary>
    Private Function BasicUser(ctx As HttpListenerContext) As GsUser
        Dim h = If(ctx.Request.Headers("Authorization"), "")
        If Not h.StartsWith("Basic ") Then
            ctx.Response.AddHeader("WWW-Authenticate", "Basic realm=""gs""")
            Send(ctx, 401, "text/plain", {})
            Return Nothing
        End If
        Dim idpw = Encoding.UTF8.GetString(Convert.FromBase64String(h.Substring(6).Trim)).Split({":"c}, 2)
        Dim u As GsUser = Nothing
        If idpw.Length = 2 AndAlso Users.TryGetValue(idpw(0), u) AndAlso u.Password = idpw(1) Then Return u
        Send(ctx, 401, "text/plain", {})
        Return Nothing
    End Function

    ''' <summary>The user of the Bearer token; Nothing after answering a token error.</summary>
    Private Function BearerUser(ctx As HttpListenerContext) As GsUser
        Dim t As Token = Nothing
        If Not Tokens.TryGetValue(BearerOf(ctx), t) Then
            TokenError(ctx, "error.notfound.token", "The token is unknown.")
        ElseIf t.Expires < Date.Now Then
            TokenError(ctx, "error.timeover.token", "The token has expired.")
        ElseIf t.OtpPending Then
            TokenError(ctx, "error.cant.use.token", "The token waits for a one-time password.")
        Else
            Return Users(t.UserId)
        End If
        Return Nothing
    End Function

    Private Shared Function BearerOf(ctx As HttpListenerContext) As String
        Dim h = If(ctx.Request.Headers("Authorization"), "")
        Return If(h.StartsWith("Bearer "), h.Substring(7).Trim, "")
    End Function

    Private Function NewToken(u As GsUser, pending As Boolean) As String
        Dim t = Guid.NewGuid.ToString("N")
        Tokens(t) = New Token With {.UserId = u.Id, .Expires = Date.Now.AddSeconds(TokenSeconds), .OtpPending = pending}
        Return t
    End Function

    ''' <summary>Type 2: signed in; Type 3: a one-time password is still needed (Token is then only good for otplogin).</summary>
    Private Sub Login(ctx As HttpListenerContext, u As GsUser)
        Dim mailTo = "", sender = "", subject = "", sent = ""
        If u.UsesOtp Then
            u.LastOtp = Rnd.Next(0, 10000).ToString("0000")
            Directory.CreateDirectory(OtpDir)
            File.WriteAllText(Path.Combine(OtpDir, u.Id & ".txt"), u.LastOtp)
            mailTo = u.Mail : sender = MailFrom : subject = "One-time password" : sent = D(Date.Now)
        End If
        Xml(ctx, New XElement("ResultSet", Row("Result", "Type", If(u.UsesOtp, 3, 2), "Token", NewToken(u, u.UsesOtp),
            "SendMailTo", mailTo, "SendMailFrom", sender, "SendMailSubject", subject, "SendMailDate", sent)))
    End Sub

    Private Sub OtpLogin(ctx As HttpListenerContext, p As Dictionary(Of String, String))
        Dim t As Token = Nothing, tk = BearerOf(ctx)
        If Not Tokens.TryGetValue(tk, t) OrElse Not t.OtpPending OrElse t.UserId <> Arg(p, "userid") Then
            TokenError(ctx, "error.notfound.otptoken", "The one-time password request is unknown.")
        ElseIf t.Expires < Date.Now Then
            TokenError(ctx, "error.timeover.otptoken", "The one-time password has expired.")
        ElseIf Users(t.UserId).LastOtp <> Arg(p, "otPassword") Then
            TokenError(ctx, "error.miss.otpass", "The one-time password is wrong.")
        Else
            Tokens.Remove(tk)
            Xml(ctx, New XElement("ResultSet", Row("Result", "Token", NewToken(Users(t.UserId), False))))
        End If
    End Sub

    ''' <summary>The page the client opens in a browser (CMD=tokenLogin): names the requested page.</summary>
    Private Sub Page(ctx As HttpListenerContext, p As Dictionary(Of String, String))
        Dim t As Token = Nothing, html As String
        If Arg(p, "CMD") = "tokenLogin" AndAlso Tokens.TryGetValue(Arg(p, "cmn001Token"), t) AndAlso Not t.OtpPending AndAlso
                t.Expires >= Date.Now AndAlso t.UserId = Arg(p, "cmn001Userid") Then
            Dim u = Users(t.UserId)
            html = "<p>" & WebUtility.HtmlEncode(u.Sei & " " & u.Mei) & "</p><h1>" & WebUtility.HtmlEncode(Arg(p, "url")) & "</h1>"
        Else
            html = "<h1>Error</h1><p>The login token is not valid.</p>"
        End If
        Send(ctx, 200, "text/html; charset=UTF-8", Encoding.UTF8.GetBytes(
             "<!DOCTYPE html><html><head><meta charset=""UTF-8""><title>GS</title></head><body>" & html & "</body></html>"))
    End Sub
#End Region

#Region "Requests and replies"
    Private Shared Function Arg(d As Dictionary(Of String, String), key As String) As String
        Dim v As String = Nothing
        Return If(d.TryGetValue(key, v), v, "")
    End Function

    Private Shared Function Form(s As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each kv In s.Split("&"c)
            Dim i = kv.IndexOf("="c)
            If i > 0 Then d(kv.Substring(0, i)) = WebUtility.UrlDecode(kv.Substring(i + 1))
        Next
        Return d
    End Function

    ''' <summary>Fields go into p, the file part into fileName/fileBytes. Line breaks may be LF or CRLF.</summary>
    Private Shared Sub Multipart(body As Byte(), contentType As String, p As Dictionary(Of String, String), ByRef fileName As String, ByRef fileBytes As Byte())
        Dim l1 = Encoding.GetEncoding(28591)   ' one char per byte
        Dim s = l1.GetString(body)
        Dim d = "--" & contentType.Substring(contentType.IndexOf("boundary=") + 9).Trim(""""c)
        Dim nl = If(s.Substring(d.Length).StartsWith(vbCrLf), vbCrLf, vbLf)
        For Each part In s.Split({nl & d}, StringSplitOptions.None)
            Dim h = part.IndexOf(nl & nl)
            If h < 0 Then Continue For
            Dim head = Encoding.UTF8.GetString(l1.GetBytes(part.Substring(0, h)))
            Dim data = part.Substring(h + nl.Length * 2)
            Dim fm = Regex.Match(head, "filename=""([^""]*)""")
            If fm.Success Then
                fileName = fm.Groups(1).Value
                fileBytes = l1.GetBytes(data)
            Else
                p(Regex.Match(head, "; name=""([^""]*)""").Groups(1).Value) = Encoding.UTF8.GetString(l1.GetBytes(data))
            End If
        Next
    End Sub

    Private Shared Function D(t As Date) As String
        Return t.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Row(name As String, ParamArray kv() As Object) As XElement
        Dim e As New XElement(name)
        For i = 0 To kv.Length - 2 Step 2 : e.Add(New XElement(CStr(kv(i)), Convert.ToString(kv(i + 1)))) : Next
        Return e
    End Function

    ''' <summary>A list reply: the root carries TotalCount (so readers see the rows as their own table).</summary>
    Private Shared Sub List(ctx As HttpListenerContext, rows As IEnumerable(Of XElement), Optional total As Integer = -1, Optional extra As XAttribute = Nothing)
        Dim r = rows.ToList
        Xml(ctx, New XElement("ResultSet", New XAttribute("TotalCount", If(total < 0, r.Count, total)), extra, r))
    End Sub

    Private Shared Sub Ok(ctx As HttpListenerContext)
        Xml(ctx, New XElement("ResultSet", New XElement("Result", "OK")))
    End Sub

    Private Shared Sub Fail(ctx As HttpListenerContext, message As String)
        Xml(ctx, New XElement("Errors", New XElement("Message", message)))
    End Sub

    Private Shared Sub TokenError(ctx As HttpListenerContext, code As String, message As String)
        Xml(ctx, New XElement("Errors", New XElement("Message", message), New XElement("Ecode", code)))
    End Sub

    Private Shared Sub Xml(ctx As HttpListenerContext, root As XElement)
        Send(ctx, 200, "text/xml; charset=UTF-8", Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?>" & root.ToString(SaveOptions.DisableFormatting)))
    End Sub

    Private Shared Sub Send(ctx As HttpListenerContext, status As Integer, type As String, data As Byte())
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = type
        ctx.Response.ContentLength64 = data.Length
        ctx.Response.OutputStream.Write(data, 0, data.Length)
        ctx.Response.Close()
    End Sub
#End Region
End Class
