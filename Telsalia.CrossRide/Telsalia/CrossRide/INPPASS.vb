' Prompts for a one-time password that was sent by email, sends it to the server, and keeps the
' new token when the check succeeds. The constructor must supply the token manager, the IsSub flag
' and the OTP token before the form is shown. IsSub picks which entry of the manager's indexed
' members (web client, user id, token) is used throughout. Enter or the button runs
' LF_AuthenticateOTP. On success it sets Result to True and closes the form; on failure the form
' stays open so the user can try again.
Namespace TELSALIA.CrossRide
Public Class INPPASS

    ''' <summary>
    ''' {0} receives the recipient address passed to the constructor.
    ''' </summary>
    Private Const CONST_STR_FMT_CAUTION_01 As String = "{0}宛てに通知メールを送りました。"

    ''' <summary>
    ''' Set only through its backing field in the constructor. It is the index into TokenManager's
    ''' indexed members.
    ''' </summary>
    Protected ReadOnly Property IsSub As Boolean = False
    Public ReadOnly Property TokenManager As clsTokenManager = Nothing

    Private _strOtpToken As String = String.Empty
    Public ReadOnly Property OTP_Token As String
        Get
            Return _strOtpToken
        End Get
    End Property

    ''' <summary>
    ''' Read from TokenManager on every access, so it always reflects the manager's current entry
    ''' for IsSub.
    ''' </summary>
    Protected ReadOnly Property GS_WEB As clsGS_WEB
        Get
            Return TokenManager(IsSub)
        End Get
    End Property


    ''' <summary>
    ''' Stays False unless authentication succeeds. Callers read it after the dialog closes.
    ''' </summary>
    Private _blnResult As Boolean = False
    ReadOnly Property Result As Boolean
        Get
            Return _blnResult
        End Get
    End Property

    Sub New(manager As clsTokenManager _
            , isSub As Boolean, otpToken As String _
            , sendMailTo As String _
            , sendMailFrom As String _
            , sendMailSubject As String _
            , sendMailDate As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me._TokenManager = manager
        ' Read-only auto-properties are written through their generated backing fields.
        Me._IsSub = isSub
        Me._strOtpToken = otpToken

        Me.lblCaution_01.Text = String.Format(CONST_STR_FMT_CAUTION_01, sendMailTo)
        Me.lblFrom_CT.Text = sendMailFrom
        Me.lblTitle_CT.Text = sendMailSubject
        Me.lblDate_CT.Text = sendMailDate

        Me.txtOTP.Clear()
        Me._blnResult = False
    End Sub

    Private Sub INPPASS_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Gives the code box focus so the user can type at once.
        Me.txtOTP.Select()
        Me.txtOTP.Focus()
        'フォームをアクティブにする
        Me.Activate()
    End Sub

    Private Sub txtOTP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOTP.KeyPress
        ' Digits pass through. Control keys such as Backspace also pass, so editing still works.
        ' Any other character, for example "a", is swallowed.
        If e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
            If Char.IsControl(e.KeyChar) = False Then
                e.Handled = True
            End If
        End If
    End Sub
    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
        If Me.ActiveControl Is Me.txtOTP Then
            ' Masking with KeyCode strips modifier bits, so Shift+Enter also submits.
            Select Case keyData And Keys.KeyCode
                Case Keys.Enter 'エンターキー
                    Call Me.btnAuthenticate_Click(Me.btnAuthenticate, New EventArgs)
                    ' Returning True marks the key as handled, so the base class does not process
                    ' it.
                    Return True
            End Select
        End If

        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub btnAuthenticate_Click(sender As Object, e As EventArgs) Handles btnAuthenticate.Click
        ' Error messages are shown inside LF_AuthenticateOTP, so a failure here just leaves the
        ' dialog open.
        If LF_AuthenticateOTP() = True Then
            Me._blnResult = True
            Me.Close()
        End If
    End Sub

    Private Function LF_AuthenticateOTP() As Boolean
        ' Defaults to False. It is set to True only after the token has been stored, so any
        ' exception yields False.
        Dim ret As Boolean

        Dim sb As New System.Text.StringBuilder
        Dim response As String = String.Empty

        Try
            Call clsCOMMON.WriteLog(String.Concat("ワンタイムパスワード認証", Environment.NewLine), clsCOMMON.Log_Type.Output_Debug)

            sb.AppendFormat("userid={0}&otPassword={1}" _
                            , TokenManager.IDUSR(IsSub) _
                            , Me.txtOTP.Text)

            '-------------------------------------------------------------
            'サーバー処理(XML returns)
            response = GS_WEB.GetHttpWebResponse(GS_WEB.GetUrl("api/cmn/otplogin.do?") _
                                   , OTP_Token _
                                   , String.Format("GSCrossRide v{0}", TokenManager.CR_Version) _
                                   , System.Text.Encoding.ASCII.GetBytes(sb.ToString))

            '-------------------------------------------------------------
            'ワンタイムパスワード認証結果を参照
            Using ds As New DataSet
                Using reader As New System.IO.StringReader(response)
                    Dim settings As New System.Xml.XmlReaderSettings
                    ' The reader rejects DTDs and has no resolver, so it cannot fetch external
                    ' resources.
                    settings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
                    settings.XmlResolver = Nothing
                    Using xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(reader, settings)
                        ds.ReadXml(xmlReader, XmlReadMode.InferSchema)
                    End Using

                    ' Expects a "Result" table with at least one row holding a Token column. If
                    ' any of these is missing, an exception is thrown and handled by the general
                    ' catch below.
                    With ds.Tables("Result").Rows(0)
                        ' Overwrites the token for the selected entry only.
                        TokenManager.TOKEN(IsSub) = .Field(Of String)("Token")
                        If IsSub = False Then
                            '正規品は情報更新
                            TokenManager.SaveToXML()
                        End If
                    End With

                End Using
            End Using

            ret = True

        Catch ex As GSApiTokenException
            ' Token exceptions show their own message. Every other exception shows the text from
            ' GetServerErrorMsg.
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            clsCOMMON.ShowMessageBox(Me, ex.Message, "エラー", MessageBoxIcon.Error)
        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            clsCOMMON.ShowMessageBox(Me, clsCOMMON.GetServerErrorMsg(ex), "エラー", MessageBoxIcon.Error)
        End Try

        Return ret

    End Function

End Class
End Namespace
