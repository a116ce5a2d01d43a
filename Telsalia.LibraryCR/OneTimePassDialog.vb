' Collects a numeric one-time password, posts it with the user ID to the otplogin API under the
' token obtained when the password was requested, and stores any returned token in the
' TokenManager. IsSub picks which client's user ID and token slot are used throughout. The
' authenticate button and Enter in the text box both run AuthOnetimePass. Result turns True and
' the form closes only when that call succeeds; on failure a message box is shown and the dialog
' stays open for another attempt.
Imports System.Text
Imports System.Windows.Forms
Imports System.Data

Public Class OneTimePassDialog
    ''' <summary>
    ''' {0} receives the notification address passed to the constructor, so a sendMailTo of "a@b"
    ''' yields "a@bに通知メールを送りました。".
    ''' </summary>
    Protected Const FORMAT_CAUTION_01 As String = "{0}宛てに通知メールを送りました。"    'フォーマット：01行目
    Protected ReadOnly Property IsSub() As Boolean = False

    Public ReadOnly Property Manager() As TokenManager = Nothing

    Public ReadOnly Property FirstToken() As String = String.Empty

    ''' <summary>
    ''' Stays False when the dialog is closed without a successful authentication, so callers read
    ''' it after the form closes.
    ''' </summary>
    Public ReadOnly Property Result() As Boolean = False

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="manager">トークン管理</param>
    ''' <param name="firstToken">トークン（ワンタイムパスワードリクエスト時に取得したもの）</param>
    ''' <param name="sendMailTo">通知メールの送信先</param>
    ''' <param name="sendMailFrom">通知メールの送信元</param>
    ''' <param name="sendMailSubject">通知メールのタイトル</param>
    ''' <param name="sendMailDate">通知メールの送信日時</param>
    ''' <param name="isSub">サブクライアントかどうか</param>
    Public Sub New(manager As TokenManager, firstToken As String, ByVal sendMailTo As String, ByVal sendMailFrom As String, ByVal sendMailSubject As String, ByVal sendMailDate As String, Optional isSub As Boolean = False)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化をすぐ下に追加します。
        Me._Manager = manager
        Me._IsSub = isSub
        Me._FirstToken = firstToken

        Me.lblCaution_01.Text = String.Format(FORMAT_CAUTION_01, sendMailTo)    'フォーマット：01行目
        Me.lblFrom_CT.Text = sendMailFrom
        Me.lblTitle_CT.Text = sendMailSubject
        Me.lblDate_CT.Text = sendMailDate
        Me.txtOnetimePass.Clear()
    End Sub

    ''' <summary>
    ''' ロードイベント
    ''' </summary>
    ''' <param name="sender">発生源</param>
    ''' <param name="e">イベント引数</param>
    Private Sub OneTimePassBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        'テキストボックスにフォーカス
        Me.txtOnetimePass.Select()
        Me.txtOnetimePass.Focus()
        Me.Activate()
    End Sub

    ''' <summary>
    ''' txtOnetimePass キープレスイベント
    ''' </summary>
    ''' <param name="sender">発生源</param>
    ''' <param name="e">イベント引数</param>
    Private Sub TxtOnetimePass_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOnetimePass.KeyPress
        '数字とバックスペース以外の時は、イベントをキャンセルする
        e.Handled = ((e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar))
    End Sub

    ''' <summary>
    ''' btnAuthenticate_Click クリックイベント
    ''' </summary>
    ''' <param name="sender">発生源</param>
    ''' <param name="e">イベント引数</param>
    Private Sub BtnAuthenticate_Click(sender As Object, e As EventArgs) Handles btnAuthenticate.Click
        If AuthOnetimePass() = True Then
            Me._Result = True
            Me.Close()
            Return
        End If
    End Sub

    ''' <summary>
    ''' フォームに対してキーボードのキープレスがあった場合、この関数が呼ばれる。
    ''' 初期設定では「Tabキーで次へフォーカス移動」「Shiftキーで直前にフォーカス移動」だが、
    ''' 本関数を上書きすることでよりユーザー寄りに変更する。
    ''' </summary>
    ''' <param name="keyData">キーデータ</param>
    ''' <returns>True:イベント処理済み/False:イベント未処理</returns>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        'Enterキーの場合
        If Me.ActiveControl Is txtOnetimePass AndAlso (keyData And Keys.KeyCode).Equals(Keys.Enter) Then
            BtnAuthenticate_Click(btnAuthenticate, New EventArgs)
            ' Returning True marks Enter as handled, so the base dialog-key processing never sees
            ' it.
            Return True
        End If

        ' Any other key, or Enter on another control, gets the default Tab and arrow focus
        ' behaviour.
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Protected Function AuthOnetimePass() As Boolean
        Dim ret As Boolean
        Dim resultStr As String
        Dim sb As New StringBuilder()
        Dim requestArg As WebRequestArgument

        Try
            Gs_Cmn.WriteLog("ワンタイムパスワード認証", LogType.Info)
            sb.AppendFormat("userid={0}&otPassword={1}", Manager.UserID(IsSub), Me.txtOnetimePass.Text)
            requestArg = Manager.CreateDefaultArgument("api/cmn/otplogin.do?", String.Format("GSCrossRide v{0}", TokenManager.VersionString), sb.ToString, IsSub)
            ' The request is authorised with the token from the password request, not the token
            ' currently held by Manager.
            requestArg.Token = FirstToken

            resultStr = Gs_Web.GetHttpWebResponse(requestArg)
            Using dsSession As DataSet = Gs_Web.ConvertToDataSet(resultStr)
                ' If there is no Result table, the stored token is left unchanged, yet the method
                ' still returns True.
                If dsSession.Tables.Contains("Result") Then
                    For Each drResult As DataRow In dsSession.Tables("Result").Rows
                        ' Only the first Result row is read; Exit For ignores any further rows.
                        Manager.Token(IsSub) = drResult.Field(Of String)("Token")
                        Exit For
                    Next
                End If
            End Using

            ret = True
        Catch ex As GsApiTokenException
            Gs_Cmn.WriteLog(ex, LogType.Exception)
            Gs_Cmn.ShowMessageBoxEx(Me, ex.Message, "エラー", Windows.Forms.MessageBoxIcon.Error)
            ret = False
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Exception)
            Gs_Cmn.ShowMessageBoxEx(Me, Gs_Web.GetSvErrMessage(ex), "エラー", Windows.Forms.MessageBoxIcon.Error)
            ret = False
        End Try

        Return ret
    End Function
End Class
