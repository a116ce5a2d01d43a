Imports System.Diagnostics
Imports System.IO
Namespace TELSALIA.CrossRide
Public Class VERINFO
    '-----------------------------------------------------------------
    '機能：（ローカル）バージョン情報
    '-----------------------------------------------------------------
    Private m_strVersion As String = String.Empty

    '-----------------------------------------------------------------
    '機能　：（公開）ブラウザープロパティ
    '-----------------------------------------------------------------
    Public Property BaseBrowser As String = String.Empty
    '-----------------------------------------------------------------
    '機能　：（コンストラクタ）
    '引数　：p_strVersion     I   バージョン情報
    '戻り値：
    '備考　：
    '-----------------------------------------------------------------
    Public Sub New(p_strVersion As String)
        InitializeComponent()
        '指定されたVerをバージョン情報に設定
        m_strVersion = p_strVersion
    End Sub

    ''-----------------------------------------------------------------
    ''機能　：Load処理
    ''引数　：sender          I   作動したオブジェクト
    ''　　　：e               I   イベント(未使用)
    ''戻り値：なし
    ''備考　：
    ''-----------------------------------------------------------------
    Private Sub VERINFO_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A failure here is logged and the dialog still opens.
        Try
            'Ver設定
            lblVersion.Text = "Ver." & m_strVersion
            ' Links(0) is the single link the LinkLabel creates over its whole text. Storing the
            ' text as LinkData makes a click open the address that is shown.
            llbURL.Links(0).LinkData = llbURL.Text
        Catch ex As Exception
            'ログ出力
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''-----------------------------------------------------------------
    ''機能　：リンク(ラベルクリックによる)処理
    ''引数　：sender          I   作動したオブジェクト
    ''　　　：e               I   イベント
    ''戻り値：なし
    ''備考　：
    ''-----------------------------------------------------------------
    Private Sub llbURL_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbURL.LinkClicked
        Try
            'ブラウザー起動
            LF_LinkAccess(e.Link.LinkData.ToString)
        Catch ex As Exception
            'ログ出力
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''-----------------------------------------------------------------
    ''機能　：ブラウザー起動
    ''引数　：p_strURL        I   接続先アドレス
    ''戻り値：なし
    ''備考　：
    ''-----------------------------------------------------------------
    Private Sub LF_LinkAccess(p_strURL As String)
        Dim PSInfo As ProcessStartInfo = Nothing
        Try
            ' Only an existing browser file is launched through GetPSInfo. Otherwise Process.Start
            ' hands the URL to the shell's default handler.
            If File.Exists(Me.BaseBrowser) Then
                PSInfo = clsCOMMON.GetPSInfo(p_strURL, Me.BaseBrowser)
                ' A Nothing result ends quietly and does not fall back to the shell.
                If PSInfo Is Nothing Then Exit Sub
                Dim ps As New Process()
                'ブラウザー起動
                ps.StartInfo = PSInfo
                ps.Start()
            Else
                'ブラウザー起動
                Process.Start(Gs_Cmn.ShellStartInfo(p_strURL))
            End If
        Catch ex As Exception
            ' The exception is rethrown so that the link handler logs it.
            Throw
        Finally
            If Not PSInfo Is Nothing Then
                PSInfo = Nothing
            End If
        End Try

    End Sub
End Class
End Namespace
