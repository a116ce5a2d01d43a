' Shows a schedule reminder window whose lead time in minutes, title, start and end text and
' content are passed in through the constructor and are only displayed. On Load the form is first
' hidden and the fields are copied into its controls. On Shown it is made visible and brought to
' the front, so the controls are filled before the user sees them. Pressing OK hides the form
' again and closes it.
Namespace TELSALIA.CrossRide
Public Class SCHF0001

  '-------------------------------------------------------------------------------
  '　機能：フィールド宣言
  '　引数：なし
  '　戻値：なし
  '-------------------------------------------------------------------------------
#Region "フィールド宣言 "
  ''' <summary>
  ''' スケジュールテーブルのユニークキー
  ''' </summary>
  Private m_strSchedSID As String = String.Empty
  ''' <summary>
  ''' Minutes before the start; zero selects the start-time message in LF_INIT instead of a
  ''' countdown message.
  ''' </summary>
  Private m_intDTTUT As Integer = 0
  Private m_strTITLE As String = String.Empty
  Private m_strDTSTR As String = String.Empty
  Private m_strDTEND As String = String.Empty
  Private m_strNAIYO As String = String.Empty
#End Region

#Region "プロパティ"
  ''' <summary>
  ''' スケジュールテーブルのユニークキー
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property proSchedSID() As String
    Get
      Return m_strSchedSID
    End Get
    Set(ByVal value As String)
      m_strSchedSID = value
    End Set
  End Property
#End Region

#Region "コンストラクタ"
  ''' <summary>
  ''' Only stores the arguments; they reach the controls later, in LF_INIT during Load, after
  ''' InitializeComponent has created those controls.
  ''' </summary>
  Public Sub New(p_intDTTUT As Integer,
                p_strTITLE As String,
                p_strDTSTR As String,
                p_strDTEND As String,
                p_strNAIYO As String)

    ' この呼び出しは、Windows フォーム デザイナで必要です。 
    Me.InitializeComponent()
    m_intDTTUT = p_intDTTUT
    m_strTITLE = p_strTITLE
    m_strDTSTR = p_strDTSTR
    m_strDTEND = p_strDTEND
    m_strNAIYO = p_strNAIYO
  End Sub

#End Region

#Region "Event"
  '-------------------------------------------------------------------------------
  '　機能：フォーム開始処理
  '　備考：
  '-------------------------------------------------------------------------------
  Private Sub SCHF0001_Load(sender As System.Object, e As System.EventArgs) _
                          Handles MyBase.Load
    'フォーム非表示
    LF_FormActive(False)
    '項目初期化
    Call LF_INIT()

  End Sub

  '-------------------------------------------------------------------------------
  '　機能：フォーム表示後
  '　備考：
  '-------------------------------------------------------------------------------
  Private Sub SCHF0001_Shown(sender As System.Object, e As System.EventArgs) _
                            Handles MyBase.Shown
    'フォーム表示
    LF_FormActive(True)
  End Sub

  '-------------------------------------------------------------------------------
  '　機能：OKボタンをクリックする
  '　備考：
  '-------------------------------------------------------------------------------
  Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) _
                          Handles btnOK.Click

    'フォーム非表示
    LF_FormActive(False)
    Me.Close()

  End Sub
#End Region

#Region "private method"
  '-------------------------------------------------------------------------------
  '　機能：項目を初期化する
  '　引数：
  '　戻値：なし
  '　備考：
  '-------------------------------------------------------------------------------
  Private Sub LF_INIT()
    Dim strMessage As String = String.Empty
    ' Example: 0 gives 開始時間です。, while 5 gives 開始5分前です。, built by concatenating the number into the
    ' text.
    If m_intDTTUT.Equals(0) Then
      strMessage = ("開始時間です。")
    Else
      strMessage = "開始" + m_intDTTUT.ToString() + "分前です。"
    End If
    '初期表示メッセージ
    Me.lblMESGE.Text = strMessage

    '入力項目値を格納
    Me.txtTITLE.Text = m_strTITLE
    Me.txtDTSTR.Text = m_strDTSTR
    Me.txtDTEND.Text = m_strDTEND
    Me.txtNAIYO.Text = m_strNAIYO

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
        Me.ShowInTaskbar = True         ' タスクバーへの表示
        Me.Visible = True               ' フォームを表示する
        ' Restores from the minimized state set while hidden, otherwise the visible window would
        ' stay minimized.
        If (Me.WindowState = FormWindowState.Minimized) Then
          Me.WindowState = FormWindowState.Normal
        End If
        ' Opacity is a fraction, so 100 leaves the form fully opaque, undoing the 0 set while
        ' hidden.
        Me.Opacity = 100
        Me.Activate()                   ' フォームを前面にする
      Else
        Me.Opacity = 0
        Me.WindowState = FormWindowState.Minimized
        ' Lets pending window messages run so the transparent, minimized state is applied before
        ' the taskbar entry and visibility are removed.
        Application.DoEvents()
        Me.ShowInTaskbar = False   ' タスクバーに表示しない
        Me.Visible = False         ' フォームを表示しない
      End If
    Catch ex As Exception
      ' Rethrows unchanged to the caller; the Finally block still resumes layout and repaints, so
      ' a failure does not leave layout suspended.
      Throw
    Finally
      ' レイアウトの有効化
      Me.ResumeLayout()
      Me.Refresh()
    End Try
  End Sub

#End Region

End Class
End Namespace
