' Sends folder and file operations for the file manager form to the web API and reports whether
' they succeeded. Each request follows the same steps: a query string is formatted into a
' StringBuilder, wrapped by TokenManager.CreateDefaultArgument, paired with a log line from
' ToLogStringWithPOS, and awaited through TokenManager.GetResponseAsync. A reply is read either as
' a "Result" table through Gs_Web.ConvertToDataTable or as XML whose second top-level node must
' read "OK". The two editing functions turn any failure into a log entry, a DisplayConnectError
' message and a False result, while the lock-name helper passes exceptions on to its caller.
Imports System.IO
Imports System.Text
Imports Telsalia.LibraryCR
Imports System.Threading
Imports System.Web
Imports System.Xml

Namespace Telsalia.CrossRide
Partial Public Class FileManager
    Inherits System.Windows.Forms.Form

#Region "Function"

    ''' <summary>ロック中ユーザ名の列を追加し、ユーザ情報を取得して名称をセットする</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    Private Async Function AddLockUserNameColumn(source As DataTable) As Task
        ' The same builder is cleared and reused for each user lookup, so each request carries
        ' only its own usrSid parameter.
        Dim sb As New StringBuilder

        Try
            ' Adding a column whose name already exists raises an exception, so this must run only
            ' once per table.
            source.Columns.Add("LockUsrName", GetType(String))

            ' 自分がロックしている行
            For Each row As DataRow In source.Select(String.Format("{0}='{1}'", "LockUsrSid", TokenManager.UserSID(False)))
                ' Rows locked by the current user get the name from TokenManager, with no request
                ' sent.
                row.SetField("LockUsrName", TokenManager.UserName(False))
            Next

            ' 他のユーザがロックしている行
            For Each usrSid As String In source.Select(String.Format("Not {0} In ( '-1', '{1}' )", "LockUsrSid", TokenManager.UserSID(False))).Select(Function(r) r.Field(Of String)("LockUsrSid")).Distinct()
                ' Distinct sends one request per other user even when that user locks many rows,
                ' and '-1' and the current user's SID are left out of the lookup.
                sb.Clear()
                sb.AppendFormat("usrSid={0}", usrSid)

                Dim args As WebRequestArgument = TokenManager.CreateDefaultArgument("api/user/inf.do?", "Getfile", sb.ToString(), False)
                Dim log As String = TokenManager.ToLogStringWithPOS("ユーザ情報取得", "api/user/inf.do?", sb.ToString(), False)

                ' Lookups are awaited one at a time, so the time taken grows with the number of
                ' distinct users.
                Dim response As String = Await TokenManager.GetResponseAsync(args, log, False, True, False)

                Using t As DataTable = Gs_Web.ConvertToDataTable(response, "Result", "")
                    ' If the reply gives no table or no rows, that user's rows keep an empty
                    ' LockUsrName and the loop moves on.
                    If t Is Nothing OrElse t.Rows.Count.Equals(0) Then
                        Continue For
                    End If

                    ' The two name parts are joined with no separator, so "A" and "B" give "AB".
                    Dim usrName As String = String.Concat(t.Rows(0).Field(Of String)("Usisei"), t.Rows(0).Field(Of String)("Usimei"))

                    For Each lockRow As DataRow In source.Select(String.Format("{0}='{1}'", "LockUsrSid", usrSid))
                        lockRow.SetField("LockUsrName", usrName)
                    Next
                End Using
            Next

        Catch ex As Exception
            ' Rethrowing keeps the original stack trace, and the caller must handle the failure.
            Throw
        End Try
    End Function

#Region "ディレクトリ追加・編集"

    ''' <summary>ディレクトリを追加・編集する</summary>
    ''' <returns></returns>
    Private Async Function EditDirectory(mode As Command, sid As String, name As String) As Task(Of Boolean)
        Dim sb As StringBuilder = New StringBuilder()
        Dim doc As System.Xml.XmlDocument = New XmlDocument

        Try
            ' The Add flag picks the endpoint, and any other mode is sent as an edit.
            Dim commandUrl = If(mode.HasFlag(Command.Add), "api/file/addfolder.do?", "api/file/editfolder.do?")

            sb.Clear()
            ' With Add, sid "10" and name "a b", the query is "fdrParentSid=10&fdrName=a+b". An
            ' edit of the same folder sends "fdrSid=10&fdrName=a+b".
            sb.AppendFormat("fdr{0}Sid={1}&fdrName={2}",
                If(mode.HasFlag(Command.Add), "Parent", String.Empty),
                sid,
                HttpUtility.UrlEncode(name, Encoding.UTF8)
            )

            Dim args = TokenManager.CreateDefaultArgument(commandUrl, "file", sb.ToString(), False)

            Dim msg = TokenManager.ToLogStringWithPOS(
                    $"ファイル管理(ディレクトリ{If(mode.HasFlag(Command.Add), "追加", "変更")})",
                    commandUrl,
                    sb.ToString(),
                    False)

            Dim response = Await TokenManager.GetResponseAsync(args, msg, False, True, False)

            If mode.HasFlag(Command.Add) Then

                ' 新規ディレクトリの時
                ' nullならば false
                ' ディレクトリSIDのレコードがあればOK
                Using t As DataTable = Gs_Web.ConvertToDataTable(response, "Result", "")

                    ' No result table counts as a failed add.
                    If t Is Nothing Then
                        Return False
                    End If

                    ' Success needs at least one returned row with a non-blank FdrSid.
                    For Each row As DataRow In t.Rows

                        If Not String.IsNullOrWhiteSpace(row.Field(Of String)("FdrSid")) Then
                            Return True
                        End If

                    Next

                End Using

                Return False

            Else

                ' 編集モード
                doc.LoadXml(response)
                ' An edit succeeds only when the second top-level node of the reply reads exactly
                ' "OK".
                If doc.ChildNodes(1).InnerText.Equals("OK") Then

                    Return True
                Else
                    ' Any other text in that node is written to the log as the reason.
                    Gs_Cmn.WriteLog(doc.ChildNodes(1).InnerText, LogType.Error)
                    Return False
                End If

            End If

        Catch ex As GsApiTokenException
            ' VB uses the first Catch that matches, so these handlers must stay in this order with
            ' the general Exception handler last.
            Gs_Cmn.WriteLog(ex, LogType.Error)
            DisplayConnectError(ex, MSG_MODIFY_ERR, "")
            Return False
        Catch ex As GsApiException
            Gs_Cmn.WriteLog(ex.Message, LogType.Error)
            DisplayConnectError(ex, MSG_MODIFY_ERR, "")
            Return False
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Exception)
            DisplayConnectError(ex, MSG_MODIFY_ERR, "")
            Return False
        End Try

    End Function

#End Region

    ''' <summary>ファイル情報（ショートカット・ロック・削除）を登録する</summary>
    ''' <returns></returns>
    Private Async Function RegistFileInfo(mode As Command, items As IEnumerable(Of ListViewItemEx), Optional comment As String = "") As Task(Of Boolean)
        Dim sb As New StringBuilder
        Dim doc = New XmlDocument
        Dim commandUrl As String
        Dim category As String
        Dim userAgentTag As String
        Dim options As String
        Dim args As WebRequestArgument
        Dim log As String
        Dim response As String

        Try
            ' The Shortcut flag is checked first and wins over the File, Add and Del flags.
            If mode.HasFlag(Command.Shortcut) Then
                commandUrl = "api/file/shortcut.do?"
                category = "ファイル管理(ショートカット設定)"
                userAgentTag = "shortcut"
                ' With Shortcut and Add, an item named "123" sends "fdrSid=123&shcKbn=1", and
                ' without Add it sends shcKbn=0.
                options = "fdrSid={0}&shcKbn=" & If(mode.HasFlag(Command.Add), 1, 0)
            Else
                ' The File flag selects delete whether or not Add is set.
                If mode.HasFlag(Command.File) Then
                    commandUrl = "api/file/delete.do?"
                Else
                    commandUrl = If(mode.HasFlag(Command.Add), "api/file/lock.do?", "api/file/unlock.do?")
                End If
                category = "ファイル管理(ファイル設定)"
                userAgentTag = "file"
                options = "fdrSid={0}"
                ' The comment depends on the Del flag alone, not on the chosen endpoint. UrlEncode
                ' escapes braces, so the comment cannot disturb the {0} placeholder used by
                ' AppendFormat.
                If mode.HasFlag(Command.Del) AndAlso Not String.IsNullOrEmpty(comment) Then
                    options &= "&comment=" & HttpUtility.UrlEncode(comment, Encoding.UTF8)
                End If
            End If

            ' Items are sent one after another. The first reply that is not "OK" stops the loop,
            ' and items already processed are not undone.
            For Each item As ListViewItemEx In items
                sb.Clear()
                sb.AppendFormat(options, item.Name)

                args = TokenManager.CreateDefaultArgument(commandUrl, userAgentTag, sb.ToString(), False)
                log = TokenManager.ToLogStringWithPOS(
                        category,
                        commandUrl,
                        sb.ToString(),
                        False)

                response = Await TokenManager.GetResponseAsync(args, log, False, True, False)

                ' LoadXml replaces the previous item's reply, so one document serves the whole
                ' loop.
                doc.LoadXml(response)
                If doc.ChildNodes(1).InnerText.Equals("OK") Then
                Else
                    Gs_Cmn.WriteLog(doc.ChildNodes(1).InnerText, LogType.Error)
                    Return False
                End If
            Next

            ' An empty item list reaches this point without sending any request and reports
            ' success.
            Return True

        Catch ex As GsApiTokenException
            Gs_Cmn.WriteLog(ex, LogType.Error)
            DisplayConnectError(ex, MSG_MODIFY_ERR, "")
            Return False
        Catch ex As GsApiException
            Gs_Cmn.WriteLog(ex.Message, LogType.Error)
            DisplayConnectError(ex, MSG_MODIFY_ERR, "")
            Return False
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Exception)
            DisplayConnectError(ex, MSG_MODIFY_ERR, "")
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
