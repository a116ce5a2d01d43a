' A modal dialog for entering one line of text. The caller sets the title label, picture and
' maximum length through the properties, shows the form, and reads InputText once the result is
' OK. Load clears and focuses the box, so each showing starts empty. OK refuses an empty entry and
' keeps the form open. Cancel closes the form with a Cancel result.
Namespace TELSALIA.CrossRide
Public Class INPTEXT

    '=========================================================
    'クラス名      ：INPTEXT
    '   
    'クラス説明    ：テキスト入力フォーム
    '（変数なし）
    '（定数なし）
    '(列挙体なし)
    '
    '=========================================================
#Region "プロパティ"
    ''' <summary>
    ''' 入力テキストのタイトルテキストを設定します。
    ''' </summary>
    Public Property TextTile() As String
        Get
            Return lblTitle.Text
        End Get
        Set(
        ByVal p_value As String)
            lblTitle.Text = p_value
        End Set
    End Property
    ''' <summary>
    ''' タイトルイメージを設定します。
    ''' </summary>
    Public Property TextImage() As Image
        Get
            Return picInput.BackgroundImage
        End Get
        Set(
        ByVal p_value As Image)
            picInput.BackgroundImage = p_value
        End Set
    End Property

    ''' <summary>
    ''' 入力結果のテキストを取得します。
    ''' </summary>
    Public ReadOnly Property InputText() As String
        Get
            Return txtInput.Text
        End Get
    End Property
    ''' <summary>
    ''' 入力テキストの長さを設定します。
    ''' </summary>
    Public Property InputTextLength() As Integer
        Get
            ' This reads and writes the text box's MaxLength, so it caps how many characters the
            ' user can type.
            Return txtInput.MaxLength
        End Get
        Set(
        ByVal p_value As Integer)
            txtInput.MaxLength = p_value
        End Set
    End Property
#End Region
#Region "メソッド"
    Private Sub INPTEXT_Load(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
    ) Handles Me.Load
        ' The text is cleared on every load, so a form that is shown again does not keep the
        ' previous entry.
        txtInput.Text = ""

        ' Focus and Select put the caret in the text box, so the user can type right away.
        txtInput.Focus()
        txtInput.Select()
    End Sub

    Private Sub INPTEXT_FormClosing(
        ByVal sender As Object,
        ByVal e As System.Windows.Forms.FormClosingEventArgs
    ) Handles Me.FormClosing

    End Sub

#End Region

    Private Sub btnOK_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
    ) Handles btnOK.Click

        ' The check uses only the length, so input made only of spaces, such as " " with length 1,
        ' is accepted.
        If txtInput.TextLength <= 0 Then
            ' The message box shows the title text with an error caption, and the form stays open
            ' for another try.
            clsCOMMON.ShowMessageBox(
                Me,
                lblTitle.Text,
                "エラー",
                MessageBoxIcon.Hand
            )
            txtInput.Focus()
            txtInput.Select()
            Return
        End If
        ' Setting DialogResult makes ShowDialog return OK, and the caller reads InputText only
        ' after that result.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnMsgOpt_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
    ) Handles btnCancel.Click
        ' After a Cancel result, the caller should ignore whatever is left in InputText.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
