''' <summary>
''' OptionCheckBoxが追加されたメッセージボックス
''' </summary>
Public Class MessageBoxEx

    ''' <summary>
    ''' Holds every distinct message shown in the dialog, in the order added; the Previous and Next
    ''' buttons page through it, and AdjustWindow measures all of it to size the form.
    ''' </summary>
    Protected Property MessageText As New List(Of String)
    ''' <summary>
    ''' Position in MessageText of the message now shown; DisplayMessageText sets it to -1 so that
    ''' the next paging step lands on index 0.
    ''' </summary>
    Protected Property MessageIndex As Integer = 0
    ''' <summary>
    ''' Maps each visible option button to the result it returns; insertion order matters because
    ''' FormClosing falls back to the last entry added.
    ''' </summary>
    Protected Property ResultSet As New Dictionary(Of Button, DialogResult)

    ''' <summary>
    ''' OptionCheckBoxの選択状態を取得します。
    ''' </summary>
    Public ReadOnly Property OptionChecked As Boolean
        Get
            ' Reads the check box live, so the value reflects whatever the user left it at when
            ' the dialog closed.
            Return cbxOpCheck.Checked
        End Get
    End Property

    ''' <summary>
    ''' メッセージボックスオブジェクトを生成します。
    ''' </summary>
    ''' <param name="message"></param>
    ''' <param name="caption"></param>
    ''' <param name="icon"></param>
    ''' <param name="buttons"></param>
    ''' <param name="optText"></param>
    Public Sub New(ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon, ByVal buttons As MessageBoxButtons, Optional optText As String = "")
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        TopMost = True
        ' Must run after InitializeComponent because it configures the designer-created controls.
        InitializeDialog(message, caption, icon, buttons, optText)
    End Sub

    ''' <summary>
    ''' ウィンドウが前面に表示されたときに、TopMostを解除し他のウィンドウの背後に表示できるようにする
    ''' </summary>
    Private Sub MessageBoxEx_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' TopMost is held only until the first show, so the dialog surfaces above other windows
        ' once and can then go behind them.
        TopMost = False
    End Sub

    ''' <summary>
    ''' フォームが閉じられるときに DialogResult の状態をチェックし、未選択の場合は最後のボタンの戻り値を設定する
    ''' </summary>
    Private Sub MessageBoxEx_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' [ALT]+[F4]などで閉じられた場合に、最後のボタンの戻り値を設定する
        If Equals(DialogResult, DialogResult.None) Then
            ' With no button pressed the last registered result is used, e.g. YesNoCancel gives
            ' Cancel, YesNo gives No, OK gives OK; if no buttons were registered, LastOrDefault
            ' yields the enum default, None.
            DialogResult = ResultSet.Values.LastOrDefault
        End If
    End Sub

    ''' <summary>
    ''' メッセージを切り替え表示します。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub BtnFeedMsg_Click(sender As Object, e As EventArgs) Handles btnNextMsg.Click, btnPrevMsg.Click
        ' Steps one position and clamps at both ends; any other sender leaves the index unchanged
        ' and only refreshes the display.
        If sender Is btnPrevMsg AndAlso 0 < MessageIndex Then
            MessageIndex -= 1
        ElseIf sender Is btnNextMsg AndAlso MessageIndex < MessageText.Count - 1 Then
            MessageIndex += 1
        End If

        ' Example with three messages at index 2: Previous is enabled, Next is disabled, and both
        ' stay visible.
        lblMsgText.Text = MessageText(MessageIndex)

        btnPrevMsg.Enabled = 0 < MessageIndex
        btnNextMsg.Enabled = MessageIndex < MessageText.Count - 1
        ' The paging buttons are hidden entirely when there is only one message.
        btnPrevMsg.Visible = 1 < MessageText.Count
        btnNextMsg.Visible = 1 < MessageText.Count
    End Sub

    ''' <summary>
    ''' 選択したボタンに応じたダイアログ戻り値を選択してフォームを閉じます。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub BtnMsgOptX_Click(sender As Object, e As EventArgs) Handles btnMsgOpt3.Click, btnMsgOpt2.Click, btnMsgOpt1.Click
        ' Only visible buttons can be clicked, and InitializeDialog registers exactly the buttons
        ' it makes visible, so the lookup finds the sender.
        DialogResult = ResultSet(CTypeDynamic(Of Button)(sender))

        ' アクティブ状態の変更ちらつきを抑制して非表示にしてからクローズする
        Opacity = 0
        ' The form is made fully transparent and hidden, then repainted, before Close so no change
        ' in the active window is seen.
        Visible = False
        Refresh()

        Close()
    End Sub

    ''' <summary>
    ''' フォームにメッセージを追加します。
    ''' </summary>
    ''' <param name="message"></param>
    Public Sub AppendMessage(ByVal message As String)
        ' アクティブ状態の変更ちらつきを抑制して非表示にしてから表示する
        Opacity = 0
        ' Hidden while the message list and layout change so the resize is not visible.
        Visible = False
        Refresh()

        DisplayMessageText(message)

        ' Activateを行わないと、前面のウィンドウがアクティブのまま表示される
        Visible = True
        ' Restores full opacity.
        Opacity = 100
        ' Without Activate the dialog reappears behind whatever window currently has focus.
        Activate()

        ' 再描画が行われないボタン状態封じ
        Refresh()
    End Sub

    ''' <summary>
    ''' 追加されるメッセージを表示可能化します。
    ''' </summary>
    ''' <param name="message"></param>
    Protected Sub DisplayMessageText(ByVal message As String)
        ' A message already in the list is not added twice, so the window is only resized when the
        ' list actually grows.
        If Not MessageText.Contains(message) Then
            MessageText.Add(message)
            AdjustWindow()
        End If
        ' Starting from -1, the simulated Next click moves to index 0, so the first message is
        ' shown after each append rather than the newest one.
        MessageIndex = -1
        BtnFeedMsg_Click(btnNextMsg, New EventArgs)
    End Sub

    ''' <summary>
    ''' 最初に指定されたメッセージをセットアップします。
    ''' </summary>
    ''' <param name="message"></param>
    ''' <param name="caption"></param>
    ''' <param name="icon"></param>
    ''' <param name="buttons"></param>
    ''' <param name="optText"></param>
    Protected Sub InitializeDialog(ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon, ByVal buttons As MessageBoxButtons, Optional optText As String = "")
        ' The caption is trimmed and shown after a fixed prefix.
        Text = $"CrossRide  {caption.Trim}"

        ' ダイアログアイコン
        Select Case icon
            ' Only these four icon values get an image; Error and Stop share Hand's value, Warning
            ' shares Exclamation's, and Information shares Asterisk's; every other value leaves
            ' the icon empty.
            Case MessageBoxIcon.Hand
                picMsgIcon.BackgroundImage = SystemIcons.Hand.ToBitmap
            Case MessageBoxIcon.Question
                picMsgIcon.BackgroundImage = SystemIcons.Question.ToBitmap
            Case MessageBoxIcon.Exclamation
                picMsgIcon.BackgroundImage = SystemIcons.Exclamation.ToBitmap
            Case MessageBoxIcon.Asterisk
                picMsgIcon.BackgroundImage = SystemIcons.Asterisk.ToBitmap
            Case Else
                picMsgIcon.BackgroundImage = Nothing
        End Select

        ' Centering is applied only when an image was set.
        If picMsgIcon.BackgroundImage IsNot Nothing Then
            picMsgIcon.BackgroundImageLayout = ImageLayout.Center
        End If

        ' ダイアログボタン
        Select Case buttons
            ' Each case labels and shows the buttons from left to right and registers their
            ' results in that order, which fixes the fallback result used when the form is closed
            ' without a button.
            Case MessageBoxButtons.OK
                btnMsgOpt1.Text = "OK"
                btnMsgOpt1.Visible = True
                btnMsgOpt2.Visible = False
                btnMsgOpt3.Visible = False

                ResultSet.Add(btnMsgOpt1, DialogResult.OK)

            Case MessageBoxButtons.OKCancel
                btnMsgOpt1.Text = "OK"
                btnMsgOpt2.Text = "キャンセル"
                btnMsgOpt1.Visible = True
                btnMsgOpt2.Visible = True
                btnMsgOpt3.Visible = False

                ResultSet.Add(btnMsgOpt1, DialogResult.OK)
                ResultSet.Add(btnMsgOpt2, DialogResult.Cancel)

            Case MessageBoxButtons.RetryCancel
                btnMsgOpt1.Text = "再試行(&R)"
                btnMsgOpt2.Text = "キャンセル"
                btnMsgOpt1.Visible = True
                btnMsgOpt2.Visible = True
                btnMsgOpt3.Visible = False

                ResultSet.Add(btnMsgOpt1, DialogResult.Retry)
                ResultSet.Add(btnMsgOpt2, DialogResult.Cancel)

            Case MessageBoxButtons.AbortRetryIgnore
                btnMsgOpt1.Text = "中止(&A)"
                btnMsgOpt2.Text = "再試行(&R)"
                btnMsgOpt3.Text = "無視(&I)"
                btnMsgOpt1.Visible = True
                btnMsgOpt2.Visible = True
                btnMsgOpt3.Visible = True

                ResultSet.Add(btnMsgOpt1, DialogResult.Abort)
                ResultSet.Add(btnMsgOpt2, DialogResult.Retry)
                ResultSet.Add(btnMsgOpt3, DialogResult.Ignore)

            Case MessageBoxButtons.YesNo
                btnMsgOpt1.Text = "はい(&Y)"
                btnMsgOpt2.Text = "いいえ(&N)"
                btnMsgOpt1.Visible = True
                btnMsgOpt2.Visible = True
                btnMsgOpt3.Visible = False

                ResultSet.Add(btnMsgOpt1, DialogResult.Yes)
                ResultSet.Add(btnMsgOpt2, DialogResult.No)

            Case MessageBoxButtons.YesNoCancel
                btnMsgOpt1.Text = "はい(&Y)"
                btnMsgOpt2.Text = "いいえ(&N)"
                btnMsgOpt3.Text = "キャンセル"
                btnMsgOpt1.Visible = True
                btnMsgOpt2.Visible = True
                btnMsgOpt3.Visible = True

                ResultSet.Add(btnMsgOpt1, DialogResult.Yes)
                ResultSet.Add(btnMsgOpt2, DialogResult.No)
                ResultSet.Add(btnMsgOpt3, DialogResult.Cancel)
        End Select

        ' Empty or whitespace option text hides the check box and clears its text; AdjustWindow
        ' checks that text to choose the button-row column layout.
        If String.IsNullOrWhiteSpace(optText) Then
            ' レイアウト幅を最小化
            cbxOpCheck.Text = String.Empty
            cbxOpCheck.AutoSize = False
            cbxOpCheck.Visible = False
        Else
            ' The size is zeroed before AutoSize is turned on, so the control is measured from
            ' nothing instead of its designer size.
            cbxOpCheck.Size = New Size(0, 0)
            cbxOpCheck.Text = optText
            cbxOpCheck.AutoSize = True
            cbxOpCheck.Visible = True
        End If

        ' Must come after the check box setup because the AdjustWindow call it makes reads
        ' cbxOpCheck.Text.
        DisplayMessageText(message)

    End Sub

    ''' <summary>
    ''' フォームのサイズを調整
    ''' </summary>
    Protected Sub AdjustWindow()
        ' メッセージラベル以外のサイズで初期値を設定
        tlpMsgBtns.Anchor = AnchorStyles.Top Or AnchorStyles.Left
        ' The button panel is anchored top-left and its size reset so it can be measured on its
        ' own, without stretching to the form.
        tlpMsgBtns.Size = New Size
        ' Starting size is the button panel's width plus its margins, and the client height minus
        ' the height of row 2 of the base layout.
        Dim newSize As New Size(tlpMsgBtns.Width + tlpMsgBtns.Margin.Horizontal, ClientSize.Height - tlpBase.GetRowHeights()(2))
        ' The form is first set to the full working-area size, so the label measurements below are
        ' taken at that size.
        Size = SystemInformation.WorkingArea.Size
        ' 全てのメッセージの表示領域を取得
        MessageText.ForEach(Sub(s)
                                ' Each message is put into the label and measured in turn, keeping
                                ' the widest width and tallest height; the label is left showing
                                ' the last message, so DisplayMessageText redraws the current one
                                ' afterwards.
                                lblMsgText.Text = s
                                lblMsgText.Size = New Size
                                newSize.Width = Math.Max(newSize.Width, lblMsgText.Width + lblMsgText.Margin.Horizontal)
                                newSize.Height = Math.Max(newSize.Height, lblMsgText.Height + lblMsgText.Margin.Vertical)
                            End Sub)
        ' BTNレイアウトロジック結果による列幅と、現在の行高を追加
        newSize = newSize + New Size(tlpBase.GetColumnWidths()(0) + tlpBase.GetColumnWidths()(2), tlpBase.GetRowHeights()(2))
        ClientSize = newSize
        ' The right anchor is restored after sizing so the button panel stretches with the form
        ' again.
        tlpMsgBtns.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

        ' Without option text, columns 1 and 5 split the free space evenly at 50 percent each;
        ' with option text, column 1 takes width 100 and column 5 auto-sizes.
        If String.IsNullOrEmpty(cbxOpCheck.Text) Then
            tlpMsgBtns.ColumnStyles(5).SizeType = SizeType.Percent
            tlpMsgBtns.ColumnStyles(1).Width = 50
            tlpMsgBtns.ColumnStyles(5).Width = 50
        Else
            tlpMsgBtns.ColumnStyles(5).SizeType = SizeType.AutoSize
            tlpMsgBtns.ColumnStyles(1).Width = 100
            tlpMsgBtns.ColumnStyles(5).Width = 0
        End If
    End Sub

End Class
