'************************************************************************************************
' システム名        : 
' サブシステム名    : バージョン情報
' プログラム名      : VERINFO.vb
' 作成日付          : 2009/6/9
'------------------------------------------------------------------------------------------------
' 更新日付  : 
' 更新者    : 
' 進捗状況  : 
' 変更履歴  : 
'************************************************************************************************

Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Namespace CMNF0001
''' <summary>
''' Version dialog: shows the version, loads a dataset file whose path is passed in, opens the link
''' through a configured browser or the shell default, and deletes that file on close.
''' </summary>
Public Class VERINFO

#Region "変数定義"
    ''' <summary>
    ''' Path of the XML dataset file; it is read in Load and deleted in FormClosing.
    ''' </summary>
    Private m_strMainDstPass As String = String.Empty       'Main用データセットパス保存
    Private m_strVersion As String = String.Empty           'カレントバージョン格納
    Private m_clsCOMMON As clsCOMMON = Nothing              '共通関数クラス
    Private m_dstMainData As dstCMNF0001                    'Main用データセット
#End Region

    Public Sub New(ByVal p_strMainDstPass As String, ByVal p_strVersion As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '共通関数クラス生成
        m_clsCOMMON = New clsCOMMON()

        m_strMainDstPass = p_strMainDstPass
        m_strVersion = p_strVersion

    End Sub


#Region "VERINFO_Load "
    ''' <summary>
    ''' VERINFO_Load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub VERINFO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'データセットインスタンス化
            m_dstMainData = New dstCMNF0001

            lblVersion.Text = "Ver." & m_strVersion

            ' The link's data is the label text itself, which LinkClicked later passes to
            ' LF_LinkAccess as the target.
            llbURL.Links(0).LinkData = llbURL.Text

            ' ReadSchema takes the schema from the file; a file that cannot be read is only
            ' logged, and with no DT_MAIN rows LF_LinkAccess falls back to Process.Start.
            m_dstMainData.ReadXml(m_strMainDstPass, XmlReadMode.ReadSchema)

        Catch ex As Exception
            '例外が発生した時の処理
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub
#End Region

#Region "VERINFO_FormClosing "
    ''' <summary>
    ''' VERINFO_FormClosing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub VERINFO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try

            ' The file is deleted whenever the dialog closes, so a path serves only one showing;
            ' delete errors are ignored.
            If System.IO.File.Exists(m_strMainDstPass) = True Then
                '定期終了時の場合はバージョン情報のみなので無条件に取り出し
                System.IO.File.Delete(m_strMainDstPass)
            End If

        Catch ex As Exception
            'メモリー解放のエラーは無視
        End Try

        If m_clsCOMMON IsNot Nothing Then
            m_clsCOMMON = Nothing
        End If

    End Sub
#End Region

#Region "llbURL_LinkClicked ハイパーリンクアクセス"
    Private Sub llbURL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbURL.LinkClicked

        Try

            'ハイパーリンクアクセス
            LF_LinkAccess(e.Link.LinkData.ToString)

        Catch ex As Exception
            '例外が発生した時の処理
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub
#End Region

#Region "LF_LinkAccess　ハイパーリンクアクセス"
    ''' <summary>
    ''' LF_LinkAccess　ハイパーリンクアクセス
    ''' </summary>
    ''' <param name="p_strURL">ハイパーリンク先</param>
    ''' <remarks></remarks>
    Private Sub LF_LinkAccess(ByVal p_strURL As String)

        Dim strBrowsURL As String = String.Empty                        'ブラウザパス
        Dim psInfo As ProcessStartInfo = Nothing                        'プロセス情報
        Dim drMainData As dstCMNF0001.DT_MAINRow = Nothing              'DB_MAIN
        Dim drBrowsData As dstCMNF0001.DT_BROWSRow = Nothing            'DT_BROWS

        Try

            ' Only the first DT_MAIN row is consulted for the browser name.
            If m_dstMainData.DT_MAIN.Rows.Count > 0 Then

                drMainData = m_dstMainData.DT_MAIN.Rows(0)

                ' Both a DBNull and an empty DMA_BROWS skip the browser lookup.
                If drMainData("DMA_BROWS").Equals(DBNull.Value) = False AndAlso _
                    Not drMainData.DMA_BROWS.ToString.Length.Equals(0) = True Then

                    ' Single quotes are doubled to escape them in the DataTable filter; when
                    ' several URL_NAME rows match, the first is used.
                    If m_dstMainData.DT_BROWS.Select("URL_NAME='" & drMainData.DMA_BROWS.Replace("'", "''") & "'").Length > 0 Then

                        drBrowsData = m_dstMainData.DT_BROWS.Select("URL_NAME='" & drMainData.DMA_BROWS.Replace("'", "''") & "'")(0)

                        ' A browser path that does not exist on disk is ignored, leaving
                        ' strBrowsURL empty so the default route is taken.
                        If System.IO.File.Exists(drBrowsData.URL_PATH) Then
                            strBrowsURL = drBrowsData.URL_PATH
                        End If

                    End If

                End If

            End If

            If strBrowsURL.Length > 0 Then

                'ExeFileの実行環境取得
                psInfo = m_clsCOMMON.PF_GetPSInfo(p_strURL, strBrowsURL)

                ' A Nothing start info ends the method without opening anything.
                If psInfo Is Nothing Then
                    Exit Sub
                End If

                'ハイパーリンク先起動
                Dim p As New Process()

                p.StartInfo = psInfo
                p.Start()

            Else
                ' Without a usable browser, the URL is handed to Process.Start, which opens it
                ' with the shell's default handler.
                Process.Start(p_strURL)
            End If


        Catch
            ' Errors go back to llbURL_LinkClicked, which logs them.
            Throw
        Finally
            If psInfo IsNot Nothing Then
                psInfo = Nothing
            End If
        End Try

    End Sub
#End Region

End Class
End Namespace
