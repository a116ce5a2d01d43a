Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports System.Web
Imports Telsalia.CrossRide
Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "列挙体"
    ''' <summary>
    ''' ウィンドウ属性を表します
    ''' </summary>
    Private Enum DWMWINDOWATTRIBUTE
        ''' <summary>
        ''' Members after the first take consecutive values (NCRenderingPolicy = 2 … Cloak = 13,
        ''' FreezeRepresentation = 15), so inserting or reordering one renumbers every later member.
        ''' </summary>
        NCRenderingEnabled = 1
        NCRenderingPolicy
        TransitionsForceDisabled
        AllowNCPaint
        CaptionButtonBounds
        NonClientRtlLayout
        ForceIconicRepresentation
        Flip3DPolicy
        ExtendedFrameBounds
        HasIconicBitmap
        DisallowPeek
        ExcludedFromPeek
        Cloak
        Cloaked
        FreezeRepresentation
    End Enum

    Protected Enum ToastTag
        Information = 1
        [Error] = 2

        Schedule = 4
    End Enum

    ''' <summary>
    ''' Each member is a separate bit so modes can be combined. RefreshData is 31 and RemindCheck is
    ''' 1008; both hold AccList, so ORing them gives 1023.
    ''' </summary>
    <Flags()> Private Enum GetDataMode
        None = 0
        ''' <summary>
        ''' １　ユーザー情報
        ''' </summary>
        UserInfo = 1
        ''' <summary>
        ''' ２　ライセンス情報
        ''' </summary>
        License = 2
        ''' <summary>
        ''' ４　プラグイン情報
        ''' </summary>
        Plugin = 4
        ''' <summary>
        ''' ８　スケジュール情報
        ''' </summary>
        Schedule = 8
        ''' <summary>
        ''' １６　アカウント一覧
        ''' </summary>
        AccList = 16
        ''' <summary>
        ''' ３２　すもーるメール
        ''' </summary>
        RemindSML = 32
        ''' <summary>
        ''' ６４　クロノワイヤ
        ''' </summary>
        RemindCRC = 64
        ''' <summary>
        ''' １２８　掲示板
        ''' </summary>
        RemindBBS = 128
        ''' <summary>
        ''' ２５６　ワークフロー
        ''' </summary>
        RemindRNG = 256
        ''' <summary>
        ''' ５１２　ワークロケーション
        ''' </summary>
        RemindWML = 512

        ''' <summary>
        ''' １　ユーザー情報（ビット0）
        ''' ２　ライセンス情報（ビット1）
        ''' ４　プラグイン情報（ビット2）
        ''' ８　スケジュール情報（ビット3）
        ''' １６　アカウント一覧（ビット4）
        ''' </summary>
        RefreshData = UserInfo Or License Or Plugin Or Schedule Or AccList
        ''' <summary>
        ''' １６　アカウント一覧（ビット4）
        ''' ３２　すもーるメール
        ''' ６４　クロノワイヤ
        ''' １２８　掲示板
        ''' ２５６　ワークフロー
        ''' ５１２　ワークロケーション
        ''' </summary>
        RemindCheck = AccList Or RemindSML Or RemindCRC Or RemindBBS Or RemindRNG Or RemindWML
    End Enum
#End Region

#Region "内部構造体"
    ''' <summary>
    ''' マージン情報持つ内部構造体を表します。
    ''' </summary>
    Private Structure MARGINS
        ''' <summary>
        ''' A Structure defaults to sequential layout, so this field order is the memory order when
        ''' passed to native code.
        ''' </summary>
        Public leftWidth As Integer
        Public rightWidth As Integer
        Public topHeight As Integer
        Public bottomHeight As Integer
    End Structure
#End Region

#Region "定数"
    ''' <summary>
    ''' ブラウザー一覧 (HKLM) と各ブラウザーの起動コマンド
    ''' </summary>
    Protected Const REG_KEY_BROWSERS As String = "software\clients\startmenuinternet"
    Protected Const REG_KEY_COMMANDS As String = "\shell\open\command"
    ''' <summary>
    ''' スタートアップ (HKCU) とCrossRideの値名
    ''' </summary>
    Protected Const REG_KEY_STARTUP As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Protected Const REG_KEY_CROSSRIDE As String = "CrossRide"
    ''' <summary>
    ''' スタートアップから起動されたことを示す引数
    ''' </summary>
    Protected Const CMD_OPT_FROM_STARTUP As String = "STARTUP"
    Protected Const TOAST_IMG_PATH_SCHEDULE As String = "img/toast_schedule.png"
#End Region

#Region "フィールド"

#End Region

#Region "プロパティ"

#End Region

#Region "コンストラクタ"

#End Region

#Region "関数"
    <DllImport("user32.dll")>
    Private Shared Function PostMessage(hWnd As Integer, msg As Integer, wParam As Integer, lParam As Integer) As Boolean
    End Function

    Private Const SPI_GETSCREENSAVERRUNNING As Integer = &H72

    <DllImport("user32.dll")>
    Private Shared Function SystemParametersInfo(action As Integer, param As Integer, ByRef value As Boolean, winIni As Integer) As Boolean
    End Function

    <DllImport("dwmapi.dll")>
    Private Shared Function DwmIsCompositionEnabled(ByRef enabled As Boolean) As Integer
    End Function

    <DllImport("dwmapi.dll")>
    Private Shared Function DwmSetWindowAttribute(hWnd As IntPtr, attribute As DWMWINDOWATTRIBUTE, ByRef value As Integer, size As Integer) As Integer
    End Function

    <DllImport("dwmapi.dll")>
    Private Shared Function DwmExtendFrameIntoClientArea(hWnd As IntPtr, ByRef margins As MARGINS) As Integer
    End Function

    ''' <summary>
    ''' GSから mode のビットが示すデータを取得し、各プロパティに反映します。設定が無い場合は False を
    ''' 返します。通信の失敗は CrossRideException (InnerException に原因) として呼び出し元に返します。
    ''' 未ライセンスの場合、ライセンス以降のデータは取得しません。
    ''' </summary>
    Private Async Function GetGsData(mode As GetDataMode, isSub As Boolean) As Task(Of Boolean)
        If ConfigRow Is Nothing Then Return False

        Try
            IsBusyRefresh = True

            If mode.HasFlag(GetDataMode.UserInfo) Then
                Using ds As DataSet = ConvertToDataSet(Await RequestGsData("api/user/whoami.do?", "GetGSUser", "GSユーザ情報取得", String.Empty, isSub))
                    For Each rw As DataRow In ds.Tables("Result").Rows
                        TokenManager.UserSID(isSub) = Convert.ToInt32(rw.Field(Of String)("Usid"))
                        TokenManager.UserName(isSub) = $"{rw.Field(Of String)("NameSei")} {rw.Field(Of String)("NameMei")}"
                    Next
                End Using
            End If

            If mode.HasFlag(GetDataMode.License) Then
                Dim xmlDoc As New Xml.XmlDocument
                xmlDoc.LoadXml(Await RequestGsData("lic/api/crossride.do", "GetLicense", "ライセンス情報取得", String.Empty, isSub))
                ' Zero means missing or expired, as in the connection test.
                IsLicenced = Not Convert.ToInt32(xmlDoc.ChildNodes(1).InnerText).Equals(0)
            End If
            If Not IsLicenced Then Return True

            If mode.HasFlag(GetDataMode.Plugin) Then
                Dim buttons As New Dictionary(Of String, CustomButton) From {
                    {"zaiseki", btn02_ZAI}, {"schedule", btn03_SCH}, {"smail", btn04_SML}, {"circular", btn05_CRC},
                    {"bulletin", btn06_BBS}, {"ringi", btn07_RNG}, {"webmail", btn08_WML}, {"file", btn09_FIL}}
                UsablePlugins.Clear()
                Using ds As DataSet = ConvertToDataSet(Await RequestGsData("api/main/plugin.do?", "GetPlugin", "プラグイン情報取得", String.Empty, isSub))
                    If ds.Tables.Contains("Result") Then
                        For Each rw As DataRow In ds.Tables("Result").Rows
                            Dim id As String = rw.Field(Of String)("Plgid")
                            If buttons.ContainsKey(id) Then UsablePlugins(id) = buttons(id)
                        Next
                    End If
                End Using
            End If

            If mode.HasFlag(GetDataMode.Schedule) Then
                ' The list is replaced only once the reply is in, so a reminder tick meanwhile still
                ' sees the entries.
                Dim items As New List(Of ScheduleItem)
                If UsablePlugins.ContainsKey("schedule") Then
                    Using ds As DataSet = ConvertToDataSet(Await RequestGsData("api/schedule/search.do?", "GetSchedule", "GSスケジュール情報取得", $"usid={TokenManager.UserSID(isSub)}", isSub))
                        If ds.Tables.Contains("Result") Then
                            ' Only timed entries (TimeKbn 0) have a start to remind of; UserKbn other than
                            ' 0 marks a group entry.
                            For Each rw As DataRow In ds.Tables("Result").Select("TimeKbn = '0'")
                                items.Add(New ScheduleItem(Convert.ToInt32(rw.Field(Of String)("Schsid")),
                                                           Not rw.Field(Of String)("UserKbn").Equals("0"),
                                                           rw.Field(Of String)("StartDateTime"),
                                                           rw.Field(Of String)("EndDateTime"),
                                                           rw.Field(Of String)("Title"),
                                                           rw.Field(Of String)("Naiyo")))
                            Next
                        End If
                    End Using
                End If
                ScheduleList.Clear()
                ScheduleList.AddRange(items)
            End If

            If mode.HasFlag(GetDataMode.AccList) AndAlso UsablePlugins.ContainsKey("webmail") Then
                Dim accounts As New DataTable("Result")
                accounts.Columns.Add("WacSid", GetType(String))
                accounts.Columns.Add("WacName", GetType(String))
                accounts.Columns.Add("CountM", GetType(Integer))
                ' 1: not notified (the accounts saved in DMA_WMACC), 0: notified.
                accounts.Columns.Add("NoticeFlg", GetType(Integer))
                Dim unNotified As New List(Of String)
                If Not String.IsNullOrEmpty(ConfigRow.DMA_WMACC) Then
                    Using saved As DataSet = ConvertToDataSet(ConfigRow.DMA_WMACC)
                        If saved.Tables.Count > 0 Then unNotified.AddRange(saved.Tables(0).AsEnumerable.Select(Function(rw) rw.Field(Of String)("WacSid")))
                    End Using
                End If
                Using ds As DataSet = ConvertToDataSet(Await RequestGsData("api/webmail/aclist.do?", "GetWebMailAccount", "WEBメールアカウント取得", String.Empty, isSub))
                    If ds.Tables.Contains("Result") Then
                        For Each rw As DataRow In ds.Tables("Result").Rows
                            Dim sid As String = rw.Field(Of String)("WacSid")
                            accounts.Rows.Add(sid, rw.Field(Of String)("WacName"), Convert.ToInt32(rw.Field(Of String)("CountM")), If(unNotified.Contains(sid), 1, 0))
                        Next
                    End If
                End Using
                WebMailAccounts = accounts
                AccListSource = accounts.Copy()
            End If

            ' Unread counts of each area whose notice is on.
            For Each area In {Tuple.Create(GetDataMode.RemindSML, "smail", ConfigRow.DMA_SMAIL), Tuple.Create(GetDataMode.RemindCRC, "circular", ConfigRow.DMA_KAIRA),
                              Tuple.Create(GetDataMode.RemindBBS, "bulletin", ConfigRow.DMA_KEIJI), Tuple.Create(GetDataMode.RemindRNG, "ringi", ConfigRow.DMA_RINGI)}
                If Not mode.HasFlag(area.Item1) Then Continue For
                RemindPlugins.Remove(area.Item2)
                If area.Item3.Equals(1) AndAlso UsablePlugins.ContainsKey(area.Item2) Then
                    RemindPlugins(area.Item2) = Await CountUnread($"api/{area.Item2}/countm.do?", String.Empty, isSub)
                End If
            Next
            If mode.HasFlag(GetDataMode.RemindWML) Then
                RemindPlugins.Remove("webmail")
                If ConfigRow.DMA_WMAIL.Equals(1) AndAlso WebMailAccounts IsNot Nothing Then
                    For Each rw As DataRow In WebMailAccounts.Select("NoticeFlg = 0")
                        rw("CountM") = Await CountUnread("api/webmail/countm.do?", $"wmlViewAccount={rw("WacSid")}", isSub)
                    Next
                    RemindPlugins("webmail") = WebMailAccounts.Select("NoticeFlg = 0").Sum(Function(rw) rw.Field(Of Integer)("CountM"))
                End If
            End If

            Return True
        Catch ex As CrossRideException
            Throw
        Catch ex As Exception
            Throw New CrossRideException(ex)
        Finally
            IsBusyRefresh = False
        End Try
    End Function

    ''' <summary>
    ''' GetGsData の一要求を行い、応答を返します。
    ''' </summary>
    Private Function RequestGsData(api As String, userAgentTag As String, action As String, postData As String, isSub As Boolean) As Task(Of String)
        Dim arg As WebRequestArgument = TokenManager.CreateDefaultArgument(api, userAgentTag, postData, isSub)
        Return TokenManager.GetResponseAsync(arg, TokenManager.ToLogStringWithPOS(action, api, postData, isSub), False, True, isSub)
    End Function

    ''' <summary>
    ''' 未読件数 (countm の ResultSet の TotalCount) を取得します。
    ''' </summary>
    Private Async Function CountUnread(api As String, postData As String, isSub As Boolean) As Task(Of Integer)
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(Await RequestGsData(api, "GetUnreadCount", "未読件数取得", postData, isSub))
        Return Convert.ToInt32(xmlDoc.DocumentElement.GetAttribute(Gs_Web.FLD_CMN_TOTALCOUNT))
    End Function

    ''' <summary>
    ''' 在席状況を更新します
    ''' </summary>
    Private Async Function UpdateZaiStatusAsync(status As Integer, fgComm As Integer, comment As String, logOption As String, Optional throwErr As Boolean = True) As Task(Of Boolean)
        Dim sb As New System.Text.StringBuilder()

        Try
            ' A missing config, a missing licence or a missing "zaiseki" plugin skips the update
            ' and still reports success.
            If ConfigRow Is Nothing Then
                Return True
            End If
            If Not IsLicenced Then
                Return True
            End If
            If Not UsablePlugins.ContainsKey("zaiseki") Then
                Return True
            End If

            ' A SID of -1 means user info is not loaded yet. If loading reports failure, False is
            ' returned without raising, whatever throwErr is.
            If TokenManager.UserSID(False).Equals(-1) Then
                If Not Await GetGsData(GetDataMode.UserInfo, False) Then
                    Return False
                End If
            End If

            sb.Clear()
            ' Only the comment is URL-encoded, as UTF-8, so "&" or "=" in it cannot split the
            ' form, e.g. "a&b" is sent as "a%26b".
            sb.AppendFormat("usid={0}&status={1}&comment={2}&comeflg={3}", TokenManager.UserSID(False), status, HttpUtility.UrlEncode(comment, System.Text.Encoding.UTF8), fgComm)

            Dim arg As WebRequestArgument = TokenManager.CreateDefaultArgument("api/zaiseki/edit.do?", "UpdZaiseki", sb.ToString(), False)
            ' A blank logOption adds nothing; "x" makes the log label "在席管理更新(x)".
            Dim optionText As String = If(String.IsNullOrWhiteSpace(logOption), String.Empty, "(" & logOption & ")")
            Dim logText As String = TokenManager.ToLogStringWithSID("在席管理更新" & optionText, "api/zaiseki/edit.do?", False)
            Dim response As String = Await TokenManager.GetResponseAsync(arg, logText, False, True, False)

            Return True

        Catch ex As CrossRideException
            ' Already a CrossRideException, so it is rethrown as is and not logged again. When
            ' throwErr is False, every failure ends as False.
            If throwErr Then Throw
            Return False
        Catch ex As GsApiTokenException
            Gs_Cmn.WriteLog(ex, LogType.Warning)
            If throwErr Then Throw New CrossRideException(ex)
            Return False
        Catch ex As GsApiException
            Gs_Cmn.WriteLog(ex.Message, LogType.Warning)
            If throwErr Then Throw New CrossRideException(ex)
            Return False
        Catch ex As Exception
            ' This catch must stay last, or it would take the more specific exceptions above.
            Gs_Cmn.WriteLog(ex, LogType.Error)
            If throwErr Then Throw New CrossRideException(ex)
            Return False
        End Try
    End Function
#End Region

#Region "コマンド"

#End Region

#Region "イベント"

#End Region

End Class
End Namespace
