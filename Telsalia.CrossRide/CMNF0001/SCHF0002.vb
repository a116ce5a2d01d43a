'************************************************************************************************
' システム名        :B201
' サブシステム名    :共通機能
' プログラム名      :SCHF0002.vb
' 作成日付          :08/04/14
'------------------------------------------------------------------------------------------------
' 更新日付  : 
' 更新者    : 
' 進捗状況  : 
' 変更履歴  : 
'************************************************************************************************
Imports System.Text

Namespace CMNF0001
''' <summary>
''' Note window that starts hidden, is revealed on Shown, can be dragged by the form or either
''' label, and keeps sending itself behind other windows.
''' </summary>
Public Class SCHF0002

#Region "変数定義"
    Private m_clsCOMMON As clsCOMMON                'COMMON関数
    ''' <summary>
    ''' Drag reference point that SCHF0002_MouseMove subtracts from the pointer position.
    ''' </summary>
    Private m_objMousePoint As Point                'マウス座標

    '--------------------------------------------------
    'ウィンドウサイズ自動調整処理用変数宣言
    '--------------------------------------------------
    Private m_intWidth As Integer = 0               '幅(文字ｻｲｽﾞ)
    ''' <summary>
    ''' Filled by LF_GetWindowSize: the width comes from the widest line's Shift_JIS byte count, and
    ''' the height from the row count including wrapped rows.
    ''' </summary>
    Private m_intHeight As Integer = 0              '高さ(改行数)
    ''' <summary>
    ''' Pixels per half-width byte and per row are added to these bases; empty text still yields one
    ''' empty row, so the size is 25 by 56.
    ''' </summary>
    Private m_intOneWidth_Init As Integer = 25      '初期幅設定値
    Private m_intOneHeight_Init As Integer = 41     '初期高さ設定値
    Private m_intOneWidth_Size As Integer = 8       '幅1文字サイズ
    Private m_intOneHeight_Size As Integer = 15     '高さ改行1行サイズ
#End Region

#Region "SCHF0002_Load"
    ''' <summary>
    ''' Keeps the form transparent, minimized and invisible until Shown.
    ''' </summary>
    Private Sub SCHF0002_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            LF_FormActive(False)

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub
#End Region

#Region " SCHF0002_Shown 起動時処理"
    ''' <summary>
    ''' 起動時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SCHF0002_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        LF_FormActive(True)

    End Sub
#End Region

#Region " SCHF0002_FormClosing 閉じる処理 "
    ''' <summary>
    ''' 閉じる処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SCHF0002_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        '共通機能初期化
        If m_clsCOMMON IsNot Nothing Then
            m_clsCOMMON = Nothing
        End If

        m_objMousePoint = Nothing

    End Sub
#End Region

#Region " SCHF0002_MouseMove マウス移動"
    ''' <summary>
    ''' マウス移動
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SCHF0002_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, lblTitle.MouseMove, lblNaiyo.MouseMove

        ' Only a held left button drags: on every move, the pointer's offset from m_objMousePoint
        ' is added to the location.
        If e.Button.Equals(Windows.Forms.MouseButtons.Left) Then

            Me.Location = New Point(Me.Location.X + e.X - m_objMousePoint.X, _
                                    Me.Location.Y + e.Y - m_objMousePoint.Y)

        End If

    End Sub
#End Region

#Region "SCHF0002_Activated、SCHF0002_LocationChanged"
    Private Sub SCHF0002_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Activation, and every location change during a drag, push the window back behind the
        ' others.
        Me.SendToBack()

    End Sub

    Private Sub SCHF0002_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

        Me.SendToBack()

    End Sub
#End Region

#Region "MenuItem_Close_Click 閉じる"
    ''' <summary>
    ''' 閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Close.Click

        LF_Close()

    End Sub
#End Region

#Region "LF_"
    ''' <summary>
    ''' LF_GetWindowSize フォーム表示サイズ調整
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LF_GetWindowSize()

        Dim strTempList() As String = Nothing       'ウィンドウ内容テキスト格納
        Dim intByteMax As Integer = 0               '最大文字ｻｲｽﾞ保存
        Dim intByteCnt As Integer = 0               '文字ｻｲｽﾞカウントアップ用

        Dim intReturnCnt As Integer = 0             '自動改行に伴う改行カウントアップ用

        Try

            '改行コード毎に分割
            strTempList = Me.lblNaiyo.Text.Split(New String() {System.Environment.NewLine}, StringSplitOptions.None)

            ' Lines are split only on Environment.NewLine, so each line is measured separately.
            For Each strTempData As String In strTempList

                '改行コード毎のｻｲｽﾞを取得
                intByteCnt = Encoding.GetEncoding("Shift_JIS").GetByteCount(strTempData)

                ' Shift_JIS counts full-width characters as two bytes, so 50 bytes is the wrap
                ' limit; a longer line caps the width at 50 and adds a row for each further
                ' 50-byte block.
                If intByteCnt > 50 Then

                    intByteMax = 50

                    Dim intCnt As Integer = 0

                    ' For 120 bytes, intCnt values 50 and 100 are below 120 and add 2 rows, then
                    ' 150 ends the loop; exactly 100 bytes adds only 1 row.
                    Do Until intByteCnt <= intCnt
                        intCnt += 50

                        If intByteCnt > intCnt Then
                            intReturnCnt += 1
                        End If

                    Loop

                Else
                    If intByteCnt > intByteMax Then
                        intByteMax = intByteCnt
                    End If
                End If
            Next

            m_intWidth = m_intOneWidth_Init + (m_intOneWidth_Size * intByteMax)
            ' Lines of 120 and 30 bytes give a width of 25 + 8 * 50 = 425 and a height of 41 + 15
            ' * (2 + 2) = 101.
            m_intHeight = m_intOneHeight_Init + (m_intOneHeight_Size * (strTempList.Length + intReturnCnt))

        Catch ex As Exception
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub
#End Region

#Region "LF_FormActive フォームアクティブ制御"
    Private Sub LF_FormActive(ByVal p_blnActive As Boolean)

        Try

            ' Layout resumes and the form repaints in Finally, so this also happens when the
            ' exception is rethrown to the caller.
            Me.SuspendLayout()

            If p_blnActive = True Then


                Me.Visible = True

                If Me.WindowState = FormWindowState.Minimized Then
                    Me.WindowState = FormWindowState.Normal
                End If

                Me.Opacity = 100
                Me.Activate()

            Else

                ' Opacity goes to 0 first so the minimize and hide steps are not seen.
                Me.Opacity = 0
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False

            End If

        Catch ex As Exception
            Throw
        Finally
            Me.ResumeLayout()
            Me.Refresh()
        End Try

    End Sub
#End Region

#Region "LF_Close 閉じる"
    Private Sub LF_Close()

        ' The form is hidden before Close runs.
        LF_FormActive(False)
        Me.Close()

    End Sub
#End Region

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        'Windous-API関連機能生成
        m_clsCOMMON = New clsCOMMON()

        ' The form and both labels get the MouseDown handler, the same three sources
        ' SCHF0002_MouseMove handles, so a drag can start on any of them.
        AddHandler Me.MouseDown, AddressOf SCHF0002_MouseDown
        AddHandler lblTitle.MouseDown, AddressOf SCHF0002_MouseDown
        AddHandler lblNaiyo.MouseDown, AddressOf SCHF0002_MouseDown

    End Sub

End Class
End Namespace
