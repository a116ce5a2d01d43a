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

#End Region

#Region "フィールド"

#End Region

#Region "プロパティ"

#End Region

#Region "コンストラクタ"

#End Region

#Region "関数"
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
