' Sends authenticated requests to a web API and turns the XML replies into strings, temporary
' files, DataSets or DataTables. GetHttpWebResponse takes a WebRequestArgument, builds the URL
' with GetURL, applies Basic or Bearer authentication and posts any body. It then returns either
' the UTF-8 text or the path of a temporary file holding the body. Text replies first pass through
' HandleCommonMessage, which throws API exceptions when the reply holds error elements named by
' constants in the partial class. Callers then parse the text with ConvertToDataSet or
' ConvertToDataTable, and GetSvErrMessage maps a WebException from a failed request to a display
' message.
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Public Class Gs_Web
    Public Const WV2_RUNTIME_DIR_NAME As String = "Microsoft.WebView2.FixedVersionRuntime"

    ''' <summary>
    ''' HTTPプロトコルソース
    ''' </summary>
    Public Shared ReadOnly Property ProtocolSource As New Dictionary(Of Integer, String) From {
        {0, "http://"}, {1, "https://"}
    }

    ''' <summary>
    ''' 構成されたURLを返す
    ''' </summary>
    ''' <param name="url_1">URL第1パーツ</param>
    ''' <param name="url_2">URL第2パーツ</param>
    ''' <returns></returns>
    Public Shared Function GetURL(url_1 As String, url_2 As String) As String
        Return Path.Combine(url_1, url_2).Replace(Path.DirectorySeparatorChar, "/"c)
    End Function

#Region "XML by API"
    ''' <summary>
    ''' XMLデータの置き換えを行う
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    Public Shared Function ReplaceXMLData(ByVal source As String) As String
        Dim ret As String = source
        ret = ret.Replace("<BR>", Environment.NewLine)
        ret = ret.Replace("&nbsp;", " ")
        ret = ret.Replace("&apos;", "'")
        ret = ret.Replace("&quot;", """")
        ret = ret.Replace("&gt;", ">")
        ret = ret.Replace("&lt;", "<")
        ' This runs last so that "&amp;lt;" becomes "&&lt;" and not "<". Each "&amp;" yields two
        ' ampersands.
        ret = ret.Replace("&amp;", "&&")

        Return ret
    End Function

    ''' <summary>
    ''' HttpWebResponseのストリーム読み込み
    ''' </summary>
    ''' <param name="arg">HTTPリクエスト引数</param>
    ''' <returns></returns>
    Public Shared Function GetHttpWebResponse(arg As WebRequestArgument) As String
        Dim req As HttpWebRequest = Nothing
        Dim ret As String = String.Empty
        Dim rspFile As String = String.Empty
        Try
            ' ServicePointManager settings are process-wide, so these lines reset them for every
            ' request in the process each time this method runs.
            ServicePointManager.DefaultConnectionLimit = 10
            ServicePointManager.MaxServicePointIdleTime = 1000
            ' The callback accepts a server certificate only when the platform reported no policy
            ' errors.
            ServicePointManager.ServerCertificateValidationCallback = Function(sender As Object, certificate As X509Certificate, chain As X509Chain, sslPolicyErrors As SslPolicyErrors) sslPolicyErrors = SslPolicyErrors.None
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

            req = WebRequest.CreateHttp(GetURL(arg.RootURL, arg.ApiURL))
            req.KeepAlive = False
            req.Timeout = arg.TimeOut
            req.Proxy = arg.Proxy
            req.PreAuthenticate = True
            ' UseBasic picks exactly one scheme: NetworkCredential for Basic, or a hand-written
            ' Bearer header carrying Token.
            If arg.UseBasic Then
                req.Credentials = New NetworkCredential(arg.ID, arg.Password)
            Else
                req.Headers("Authorization") = String.Format("Bearer {0}", arg.Token)
            End If
            req.UserAgent = arg.UserAgent
            req.Referer = arg.RootURL.TrimEnd("/"c) + "/api/"

            ' Only a non-empty PostData makes the request a POST; with Nothing or zero bytes the
            ' request keeps the default method.
            If arg.PostData IsNot Nothing AndAlso arg.PostData.Length > 0 Then
                req.Method = "POST"
                req.ContentType = arg.ContentType
                ' ContentLength must be set before GetRequestStream is opened, and it must match
                ' the bytes written below.
                req.ContentLength = arg.PostData.Length

                Using streamPost As Stream = req.GetRequestStream
                    streamPost.Write(arg.PostData, 0, arg.PostData.Length)
                End Using
            End If

            ' GetResponse throws WebException for error HTTP statuses; with ret still empty, the
            ' Catch below rethrows it unchanged for GetSvErrMessage to map.
            Using rsp As HttpWebResponse = CTypeDynamic(Of HttpWebResponse)(req.GetResponse)
                Using rspStream As Stream = rsp.GetResponseStream()
                    Dim contentdis As String = rsp.GetResponseHeader("Content-Disposition")
                    ' AndAlso binds tighter than OrElse, so text is always read when IsWriteFile
                    ' is False. When it is True, a text/xml reply with a positive length and no
                    ' attachment disposition is still read as text, so an error XML reply raises
                    ' an exception instead of landing in a file. ContentLength is -1 when the
                    ' length is unknown, which sends such a reply down the file path.
                    If Not arg.IsWriteFile OrElse
                            (String.IsNullOrWhiteSpace(contentdis) OrElse Not contentdis.StartsWith("attachment")) AndAlso
                            rsp.ContentType.Contains("text/xml") AndAlso 0 < rsp.ContentLength Then
                        '文字データであるかを判別する

                        Using reader As StreamReader = New StreamReader(rspStream, Encoding.UTF8)
                            ' The body is decoded as UTF-8 whatever charset the response header
                            ' declares.
                            ret = reader.ReadToEnd
                        End Using

                        '共通エラーメッセージの場合は例外に飛ばす
                        HandleCommonMessage(ret)

                        '文字データを返す
                        Return ret
                    ElseIf arg.IsWriteFile Then
                        ' This creates an empty file that is then overwritten. Its path goes to
                        ' the caller, and it is deleted here only when the copy fails.
                        rspFile = IO.Path.GetTempFileName()
                        Try
                            Using fs As FileStream = New FileStream(rspFile, FileMode.Create, FileAccess.Write)
                                rspStream.CopyTo(fs)
                                fs.Flush()
                            End Using
                        Catch
                            File.Delete(rspFile)
                            Throw
                        End Try

                        ' When the file is missing, control falls through and the method returns
                        ' the empty ret.
                        If File.Exists(rspFile) Then
                            Return rspFile
                        End If
                    End If
                End Using
            End Using
            Return ret
        Catch ex As GsApiException
            Throw
        Catch ex As Exception
            ' When text was already read (for example, LoadXml fails on a non-XML body), the text
            ' is attached to a GsApiUnexpectedException so the caller can see it.
            If Not String.IsNullOrWhiteSpace(ret) Then
                '既知の例外で返却された文字データがある場合
                Throw New GsApiUnexpectedException(ex.Message, ex, ret)
            Else
                Throw
            End If
        End Try
    End Function

    ''' <summary>
    ''' XML文字データをDataSetに変換する
    ''' </summary>
    ''' <param name="source">XML文字データ</param>
    ''' <returns>DataSet</returns>
    Public Shared Function ConvertToDataSet(ByVal source As String) As DataSet
        Try
            Using ds As DataSet = New DataSet()
                Using sr As StringReader = New StringReader(source)
                    ds.ReadXml(sr, XmlReadMode.InferSchema)
                    ' Copy gives the caller a DataSet that lives on after the Using block disposes
                    ' ds.
                    Return ds.Copy
                End Using
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' XML文字データをDataTableに変換する
    ''' </summary>
    ''' <param name="source">XML文字データ</param>
    ''' <param name="target">対象テーブル名</param>
    ''' <param name="rename">変更テーブル名</param>
    ''' <returns>DataTable</returns>
    Public Shared Function ConvertToDataTable(ByVal source As String, target As String, Optional rename As String = "") As DataTable
        Try
            Using ds As DataSet = New DataSet()
                Using sr As StringReader = New StringReader(source)
                    ds.ReadXml(sr, XmlReadMode.InferSchema)
                End Using

                ' An absent table yields Nothing rather than an exception, so callers must check
                ' the result.
                If Not ds.Tables.Contains(target) Then
                    Return Nothing
                End If

                If String.IsNullOrWhiteSpace(rename) Then
                    rename = target
                End If
                ' The table is renamed first and then looked up under the new name. An empty
                ' rename keeps the target name, and Copy detaches the returned table from the
                ' disposed DataSet.
                ds.Tables(target).TableName = rename
                Return ds.Tables(rename).Copy
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' GsAPI共通エラーメッセージ判別
    ''' </summary>
    ''' <param name="source">GsAPIレスポンスXML文字データ</param>
    Protected Shared Sub HandleCommonMessage(source As String)
        Dim xDoc As XmlDocument = New XmlDocument
        Dim ecode As String = String.Empty
        Dim sbmsg As New StringBuilder

        ' LoadXml throws on empty or malformed text; GetHttpWebResponse wraps that exception
        ' together with the text.
        xDoc.LoadXml(source)

        ' Only the first Errors/Ecode value is kept, while every Errors/Message value is joined
        ' line by line.
        For Each xnl As XmlNode In xDoc.DocumentElement.SelectNodes($"//{Gs_Web.TBL_ERROR}/{Gs_Web.FLD_ERR_ERRCODE}")
            ecode = xnl.InnerText
            Exit For
        Next

        For Each xnl As XmlNode In xDoc.DocumentElement.SelectNodes($"//{Gs_Web.TBL_ERROR}/{Gs_Web.FLD_ERR_MESSAGE}")
            sbmsg.AppendLine(xnl.InnerText)
        Next

        ' An error code takes precedence over messages. Messages containing the fixed
        ' unexpected-exception phrase raise GsApiUnexpectedException, and other messages raise
        ' GsApiException. A reply with neither returns normally.
        If Not String.IsNullOrWhiteSpace(ecode) Then '現在はTokenエラーの場合に値が返却される
            Throw New GsApiTokenException(sbmsg.ToString.Trim, source, ecode)
        ElseIf 0 < sbmsg.Length Then  'XMLのエラーメッセージを取得する
            If sbmsg.ToString.Contains("予測不能な例外") Then
                Throw New GsApiUnexpectedException(sbmsg.ToString.Trim, source)
            Else
                Throw New GsApiException(sbmsg.ToString.Trim, source)
            End If
        End If
    End Sub

    ''' <summary>
    ''' アプリケーションサーバーエラーメッセージを取得する
    ''' </summary>
    ''' <param name="ex">例外</param>
    ''' <returns>表示用エラーメッセージ</returns>
    Public Shared Function GetSvErrMessage(ex As Exception) As String
        ' An empty string means there is no specific message, both for non-WebException errors and
        ' for statuses other than those listed below.
        If ex Is Nothing Then Return String.Empty

        Dim wex As WebException = TryCast(ex, WebException)
        If wex Is Nothing Then Return String.Empty

        Select Case wex.Status
            Case WebExceptionStatus.Timeout
                Return "操作はタイムアウトになりました。"
            Case WebExceptionStatus.ConnectFailure
                Return "ネットワークに接続できません。"
            Case WebExceptionStatus.ProtocolError
                ' With ProtocolError the exception carries the server response, whose status code
                ' selects the message for 401 and 404.
                Dim httpResponse As HttpWebResponse = CTypeDynamic(Of HttpWebResponse)(wex.Response)
                Select Case httpResponse.StatusCode
                    Case HttpStatusCode.Unauthorized
                        Return "ユーザIDまたはパスワードが不正です。"
                    Case HttpStatusCode.NotFound
                        Return String.Format("ページがみつかりません。{0}WEB API が無効になっている可能性があります。", Environment.NewLine)
                    Case Else
                        Return String.Empty
                End Select
            Case Else
                Return String.Empty
        End Select
    End Function

End Class

''' <summary>
''' Carries every input for a single GetHttpWebResponse call. UseBasic selects ID/Password or Token,
''' and a non-empty PostData makes the call a POST. IsWriteFile asks for the body to be saved to a
''' temporary file.
''' </summary>
Public Class WebRequestArgument
    Public Property UseBasic As Boolean = False
    Public Property RootURL As String = String.Empty
    Public Property ApiURL As String = String.Empty
    Public Property TimeOut As Integer = 0
    Public Property Proxy As IWebProxy = Nothing
    Public Property ID As String = String.Empty
    Public Property Password As String = String.Empty
    Public Property Token As String = String.Empty
    Public Property UserAgent As String = String.Empty
    Public Property ContentType As String = String.Empty
    Public Property IsWriteFile As Boolean = False
    Public Property PostData As Byte() = Nothing
End Class
