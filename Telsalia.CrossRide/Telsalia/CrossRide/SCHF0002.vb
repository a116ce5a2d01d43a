' Shows a small window that the user drags with the left mouse button from the form or either
' label, and that sends itself behind other windows whenever it is activated or moved. Load hides
' the form, and Shown makes it visible and activates it, which in turn raises the send-to-back
' handler. A size helper derives a window width and height from the content label's text, and the
' close menu item hides and then closes the form.
Namespace TELSALIA.CrossRide
Public Class SCHF0002

  '-------------------------------------------------------------------------------
  '　機能：フィールド宣言
  '　引数：なし
  '　戻値：なし
  '-------------------------------------------------------------------------------
#Region "フィールド宣言 "

  ''' <summary>
  ''' Grab offset within the control that received the left-button press; MouseMove subtracts it so
  ''' the point under the cursor stays fixed while dragging. Reset to (0,0) on closing.
  ''' </summary>
  Private m_objMousePoint As Point

  Private m_intWidth As Integer = 0                  'フォームの横幅
  Private m_intHeight As Integer = 0                 'フォームの縦幅
  ''' <summary>
  ''' These constants feed LF_GetWindowSize: width = 25 + 8 × widest row in bytes, height = 41 + 15
  ''' × row count.
  ''' </summary>
  Private m_intOneWidth_Init As Integer = 25       'フォームの初期値横幅（テキストが存在しない場合）
  Private m_intOneHeight_Init As Integer = 41       'フォームの初期値縦幅（テキストが１行のみの場合）
  Private m_intOneWidth_Size As Integer = 8         '文字列１文字での横幅
  Private m_intOneHeight_Size As Integer = 15       '文字列１文字での縦幅

#End Region

#Region "コンストラクタ"
  Public Sub New()

    ' この呼び出しは、Windows フォーム デザイナで必要です。 
    Me.InitializeComponent()
    ' MouseDown is wired here by hand while MouseMove uses Handles, so the form and both labels
    ' share one drag offset.
    AddHandler Me.MouseDown, AddressOf SCHF0002_MouseDown
    AddHandler lblTitle.MouseDown, AddressOf SCHF0002_MouseDown
    AddHandler lblNaiyo.MouseDown, AddressOf SCHF0002_MouseDown
  End Sub

#End Region

  '-------------------------------------------------------------------------------
  '　機能：フォームのコントロール処理
  '　引数：なし
  '　戻値：なし
  '-------------------------------------------------------------------------------
#Region "フォームのコントロール処理"

  Private Sub SCHF0002_Load(ByVal sender As System.Object, _
                      ByVal e As System.EventArgs) Handles MyBase.Load

    Try
      LF_FormActive(False)
    Catch ex As Exception
      ' A failure to hide is only logged, so loading continues.
      Call clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
    End Try

  End Sub

  Private Sub SCHF0002_Shown(sender As System.Object, e As System.EventArgs) _
                            Handles MyBase.Shown
    'フォーム表示
    LF_FormActive(True)
  End Sub

#End Region

  Private Sub SCHF0002_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles Me.FormClosing
    m_objMousePoint = Nothing
  End Sub

  '	機能：マウス押下時、つかんだ位置を記憶
  '—————————————————————————————————————
  Private Sub SCHF0002_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    If e.Button.Equals(MouseButtons.Left) Then
      m_objMousePoint = New Point(e.X, e.Y)
    End If
  End Sub

  '	機能：マウス移動時、マウスポインタに追従実行
  '—————————————————————————————————————
  Private Sub SCHF0002_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles MyBase.MouseMove, lblTitle.MouseMove, lblNaiyo.MouseMove
    ' e.X and e.Y are relative to the control being dragged, so the form moves by the cursor's
    ' change from the grab point. If no press was recorded, the offset is (0,0).
    If e.Button.Equals(MouseButtons.Left) Then
      '左ボタンが押されている場合
      Me.Location = New Point(Me.Location.X + e.X - m_objMousePoint.X, _
                              Me.Location.Y + e.Y - m_objMousePoint.Y)
    End If
  End Sub

  '	機能：アクティブ時にウィンドウを最背面に隠す
  '—————————————————————————————————————
  Private Sub SCHF0002_Activated(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles Me.Activated
    ' The Activate call in LF_FormActive raises this too, so every activation, including the first
    ' display, ends with the window at the back.
    Me.SendToBack()
  End Sub

  '	機能：位置が変更されたときにウィンドウを最背面に隠す
  '—————————————————————————————————————
  Private Sub SCHF0002_LocationChanged(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles Me.LocationChanged
    Me.SendToBack()
  End Sub

  Private Sub MenuItem_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Close.Click
    Call LF_Close()
  End Sub

  '-------------------------------------------------------------------------------
  '　機能：フォームサイズ格納処理
  '　引数：なし
  '　戻値：なし
  '-------------------------------------------------------------------------------
  Private Sub LF_GetWindowSize()
    Dim strMaxStr As String = String.Empty
    Dim strWorkArray() As String = Nothing
    Dim strOneRowStr As String = String.Empty
    Dim intMaxByte As Integer = 0
    Dim intByteCnt As Integer = 0
    Dim intRowByteCnt As Integer = 0
    Dim intCntRow As Integer = 0

    Try
      'フォームの横幅サイズを取得する。
      strWorkArray = Me.lblNaiyo.Text.Split(New String() {Environment.NewLine}, StringSplitOptions.None)

      For Each strOneRowStr In strWorkArray
        ' Shift_JIS counts full-width characters as 2 bytes and half-width characters as 1, so the
        ' count approximates display width in half-width cells.
        intByteCnt = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strOneRowStr)
        '１行５０バイトを超える場合
        If intByteCnt > 50 Then
          '横幅を５０バイトとする
          intMaxByte = 50
          intRowByteCnt = 0
          '５０バイトより大きい場合は２行以上文字がある
          Do While intByteCnt > intRowByteCnt
            intRowByteCnt = intRowByteCnt + 50
            If intByteCnt > intRowByteCnt Then
              intCntRow = intCntRow + 1
            End If
          Loop
        Else
          ' Once any row exceeds 50 bytes the width stays 50, since shorter rows cannot beat it.
          If intByteCnt > intMaxByte Then
            intMaxByte = intByteCnt
          End If
        End If

      Next

      'デフォルトサイズ＋文字サイズ*バイト数
      m_intWidth = m_intOneWidth_Init + (m_intOneWidth_Size * intMaxByte)
      'デフォルトサイズ＋文字サイズ*バイト数
      m_intHeight = m_intOneHeight_Init + (m_intOneHeight_Size * (strWorkArray.Length + intCntRow))

    Catch ex As Exception
      ' On failure in the split or the byte count, both size fields keep their previous values,
      ' because they are assigned only after the loop.
      Call clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
    End Try

  End Sub

  '-------------------------------------------------------------------------------
  '　機能：フォーム表示
  '　備考：
  '-------------------------------------------------------------------------------
  Private Sub LF_FormActive(ByVal p_blnActive As Boolean)
    Try
      'レイアウトの一時中断
      Me.SuspendLayout()

      If p_blnActive Then
        Me.Visible = True               ' フォームを表示する
        If (Me.WindowState = FormWindowState.Minimized) Then
          Me.WindowState = FormWindowState.Normal
        End If
        Me.Opacity = 100
        Me.Activate()                   ' フォームを前面にする
      Else
        Me.Opacity = 0
        Me.WindowState = FormWindowState.Minimized
        Me.Visible = False         ' フォームを表示しない
      End If
    Catch ex As Exception
      Throw
    Finally
      ' レイアウトの有効化
      Me.ResumeLayout()
      Me.Refresh()
    End Try
  End Sub

  '-------------------------------------------------------------------------------
  '　機能：フォームを閉じます
  '　備考：
  '-------------------------------------------------------------------------------
  Private Sub LF_Close()
    'フォーム非表示
    LF_FormActive(False)
    Me.Close()
  End Sub

End Class
End Namespace
