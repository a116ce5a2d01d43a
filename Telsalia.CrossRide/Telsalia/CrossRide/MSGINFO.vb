' A custom message box that stands in for MessageBox. The constructors set the caption, a system
' icon, the button set and an optional checkbox, then pass the text to the shared display routine.
' Each new distinct text is added to a list, and the window is re-measured to fit the largest one.
' A "next" picture pages through the list. Clicking a button returns that button's mapped
' DialogResult, and closing by X falls back to the last mapped button. TopMost is on only until
' the form is first shown.
Imports System.Windows.Forms

Namespace TELSALIA.CrossRide
Public Class MSGINFO

#Region " MEMBER "

    ''' <summary>
    ''' Distinct message texts in the order they were added. Index 0 is shown again after every
    ''' append.
    ''' </summary>
    Private m_lstMsgTxt As New List(Of String)
    ''' <summary>
    ''' Index into m_lstMsgTxt of the text now in lblMsgText.
    ''' </summary>
    Private m_intDspMsg As Integer = 0
    ''' <summary>
    ''' Maps each button kept in flpMsgBtns to the result it returns. It is filled left to right by
    ''' LS_Window_Init, and FormClosing reads the last key copied out.
    ''' </summary>
    Private m_dicResult As New Dictionary(Of Button, System.Windows.Forms.DialogResult)

#End Region

#Region " INTERFACE "

    ''' <summary>
    ''' Same as the five-argument overload with an empty option text, which keeps the checkbox
    ''' hidden.
    ''' </summary>
    Public Sub New(ByVal p_strMsgText As String, _
                   ByVal p_strCaption As String, _
                   ByVal p_objMsgIcon As System.Windows.Forms.MessageBoxIcon, _
                   ByVal p_objMsgBtns As System.Windows.Forms.MessageBoxButtons)

        ' この呼び出しはデザイナで必要です。
        Me.InitializeComponent()

        ' Set before init so the dialog first appears above other windows. MSGINFO_Shown clears
        ' it.
        Me.TopMost = True

        Me.LS_Window_Init(p_strMsgText, _
                          p_strCaption, _
                          p_objMsgIcon, _
                          p_objMsgBtns, "")
    End Sub

    Public Sub New(ByVal p_strMsgText As String, _
                   ByVal p_strCaption As String, _
                   ByVal p_objMsgIcon As System.Windows.Forms.MessageBoxIcon, _
                   ByVal p_objMsgBtns As System.Windows.Forms.MessageBoxButtons, _
                   ByVal p_strOptText As String)

        ' この呼び出しはデザイナで必要です。
        Me.InitializeComponent()

        Me.TopMost = True

        Me.LS_Window_Init(p_strMsgText, _
                          p_strCaption, _
                          p_objMsgIcon, _
                          p_objMsgBtns, p_strOptText)
    End Sub

    ''' <summary>
    ''' Reads the optional checkbox. This is only meaningful when an option text was passed, because
    ''' otherwise the box is hidden.
    ''' </summary>
    Public ReadOnly Property ResultOption As Boolean
        Get
            Return Me.cbxOpCheck.Checked
        End Get
    End Property

    Private Sub MSGINFO_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Dropped after the first display so the dialog does not stay above other windows while
        ' the user works.
        Me.TopMost = False
    End Sub

    Private Sub MSGINFO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Xボタンクリック対応
        If Me.DialogResult = Windows.Forms.DialogResult.None Then
            ' The array has upper bound Count - 1, i.e. Count slots. Keys are copied out because
            ' the key collection cannot be indexed.
            Dim l_arrBtn(m_dicResult.Count - 1) As Button
            m_dicResult.Keys.CopyTo(l_arrBtn, 0)
            Me.DialogResult = m_dicResult(l_arrBtn(l_arrBtn.Length - 1))
        End If

    End Sub

    Private Sub picNextMsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picNextMsg.Click

        ' Advances only while a later message exists. For example, with 3 texts at index 1, the
        ' index moves to 2, then 3 > 3 is false and the arrow hides.
        If m_lstMsgTxt.Count > m_intDspMsg + 1 Then
            m_intDspMsg += 1
            Me.lblMsgText.Text = m_lstMsgTxt(m_intDspMsg)
        End If

        Me.picNextMsg.Visible = m_lstMsgTxt.Count > m_intDspMsg + 1

    End Sub

    Private Sub btnMsgOpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsgOpt1.Click, btnMsgOpt2.Click, btnMsgOpt3.Click

        ' Removed buttons raise no clicks, so the clicked sender is always a key here.
        Me.DialogResult = m_dicResult(DirectCast(sender, Button))
        Me.LS_Close()
    End Sub

#End Region

#Region " METHOD : PUBLIC "

    ''' <summary>
    ''' Adds a text to an already open dialog. The form is hidden and transparent during
    ''' re-measuring so the resize is not seen, then shown and activated.
    ''' </summary>
    Public Sub AppendMessage(ByVal p_strMsgText As String)
        Me.Opacity = 0
        Me.Visible = False
        Me.Refresh()

        Me.LS_DisplayMessageText(p_strMsgText)

        Me.Visible = True
        Me.Opacity = 100
        Me.Activate()
        Me.Refresh()
    End Sub

#End Region

#Region " METHOD : PRIVATE "

    Private Sub LS_Window_Init(ByVal p_strMsgText As String, _
                               ByVal p_strCaption As String, _
                               ByVal p_objMsgIcon As System.Windows.Forms.MessageBoxIcon, _
                               ByVal p_objMsgBtns As System.Windows.Forms.MessageBoxButtons, _
                               ByVal p_strOptText As String)

        ' Uses the system message-box font, so label measurement matches standard dialogs.
        Me.Font = System.Drawing.SystemFonts.MessageBoxFont
        Me.Text = "CrossRide  " & p_strCaption.Trim

        'アイコンをセット
        Select Case p_objMsgIcon
            Case MessageBoxIcon.Error   ' MessageBoxIcon.Stop | MessageBoxIcon.Hand
                Me.picMsgIcon.BackgroundImage = System.Drawing.SystemIcons.Hand.ToBitmap
            Case System.Windows.Forms.MessageBoxIcon.Question
                Me.picMsgIcon.BackgroundImage = System.Drawing.SystemIcons.Question.ToBitmap
            Case System.Windows.Forms.MessageBoxIcon.Warning    'MessageBoxIcon.Exclamation | MessageBoxIcon.Warning 
                Me.picMsgIcon.BackgroundImage = System.Drawing.SystemIcons.Exclamation.ToBitmap
            Case System.Windows.Forms.MessageBoxIcon.Information    ' MessageBoxIcon.Asterisk | MessageBoxIcon.Information 
                Me.picMsgIcon.BackgroundImage = System.Drawing.SystemIcons.Asterisk.ToBitmap
            ' Other icon values show no picture, and the layout is left untouched below.
            Case Else
                Me.picMsgIcon.BackgroundImage = Nothing
        End Select

        If Not Me.picMsgIcon.BackgroundImage Is Nothing Then
            Me.picMsgIcon.BackgroundImageLayout = ImageLayout.Center
        End If

        'ボタンをセット
        Select Case p_objMsgBtns
            Case MessageBoxButtons.OK
                Me.btnMsgOpt1.Text = "OK"
                Me.flpMsgBtns.Controls.Remove(Me.btnMsgOpt2)
                Me.flpMsgBtns.Controls.Remove(Me.btnMsgOpt3)
                Me.m_dicResult.Add(Me.btnMsgOpt1, System.Windows.Forms.DialogResult.OK)
            Case MessageBoxButtons.OKCancel
                Me.btnMsgOpt1.Text = "OK"
                Me.btnMsgOpt2.Text = "キャンセル"
                Me.flpMsgBtns.Controls.Remove(Me.btnMsgOpt3)
                Me.m_dicResult.Add(Me.btnMsgOpt1, System.Windows.Forms.DialogResult.OK)
                Me.m_dicResult.Add(Me.btnMsgOpt2, System.Windows.Forms.DialogResult.Cancel)
            Case MessageBoxButtons.AbortRetryIgnore
                Me.btnMsgOpt1.Text = "中止(&A)"
                Me.btnMsgOpt2.Text = "再試行(&R)"
                Me.btnMsgOpt3.Text = "無視(&I)"
                Me.m_dicResult.Add(Me.btnMsgOpt1, System.Windows.Forms.DialogResult.Abort)
                Me.m_dicResult.Add(Me.btnMsgOpt2, System.Windows.Forms.DialogResult.Retry)
                Me.m_dicResult.Add(Me.btnMsgOpt3, System.Windows.Forms.DialogResult.Ignore)
            Case MessageBoxButtons.YesNoCancel
                Me.btnMsgOpt1.Text = "はい(&Y)"
                Me.btnMsgOpt2.Text = "いいえ(&N)"
                Me.btnMsgOpt3.Text = "キャンセル"
                Me.m_dicResult.Add(Me.btnMsgOpt1, System.Windows.Forms.DialogResult.Yes)
                Me.m_dicResult.Add(Me.btnMsgOpt2, System.Windows.Forms.DialogResult.No)
                Me.m_dicResult.Add(Me.btnMsgOpt3, System.Windows.Forms.DialogResult.Cancel)
            Case MessageBoxButtons.YesNo
                Me.btnMsgOpt1.Text = "はい(&Y)"
                Me.btnMsgOpt2.Text = "いいえ(&N)"
                Me.flpMsgBtns.Controls.Remove(Me.btnMsgOpt3)
                Me.m_dicResult.Add(Me.btnMsgOpt1, System.Windows.Forms.DialogResult.Yes)
                Me.m_dicResult.Add(Me.btnMsgOpt2, System.Windows.Forms.DialogResult.No)
            Case MessageBoxButtons.RetryCancel
                Me.btnMsgOpt1.Text = "再試行(&R)"
                Me.btnMsgOpt2.Text = "キャンセル"
                Me.flpMsgBtns.Controls.Remove(Me.btnMsgOpt3)
                Me.m_dicResult.Add(Me.btnMsgOpt1, System.Windows.Forms.DialogResult.Retry)
                Me.m_dicResult.Add(Me.btnMsgOpt2, System.Windows.Forms.DialogResult.Cancel)
        End Select

        With Me.cbxOpCheck
            ' Starts the checkbox at zero size so AutoSize grows it to its text. With no text, it
            ' stays empty, which makes Text.Length 0 for the layout check in LS_Window_Size.
            .Size = New System.Drawing.Size(0, 0)
            If String.IsNullOrWhiteSpace(p_strOptText) Then
                .Text = ""
                .AutoSize = False
                .Visible = False
            Else
                .Text = p_strOptText
                .AutoSize = True
                .Visible = True
            End If
        End With

        ' Runs last because measuring reads the button panel and checkbox configured above.
        Me.LS_DisplayMessageText(p_strMsgText)
    End Sub

    Private Sub LS_DisplayMessageText(ByVal p_strMsgText As String)

        ' A duplicate text is not added and does not resize the form. Either way, display returns
        ' to the first message.
        If Not Me.m_lstMsgTxt.Contains(p_strMsgText) Then
            m_lstMsgTxt.Add(p_strMsgText)
            Me.LS_Window_Size()
        End If

        Me.m_intDspMsg = 0

        '次へボタンの表示制御
        Me.picNextMsg.Visible = m_lstMsgTxt.Count > 1

        Me.lblMsgText.Text = m_lstMsgTxt(m_intDspMsg)

    End Sub

    ''' <summary>
    ''' For each text, the form is grown to the screen working area and the label is shrunk to zero
    ''' so auto-sizing fits the text. The label is then measured, and the widest and tallest results
    ''' set the client size.
    ''' </summary>
    Private Sub LS_Window_Size()

        Me.flpMsgBtns.Size = New System.Drawing.Size(0, 0)

        Dim l_intWidth As Integer = 0
        Dim l_intHeight As Integer = 0
        Dim l_intFtrW As Integer = System.Convert.ToInt32(Me.tlpBase.ColumnStyles(0).Width + Me.tlpBase.ColumnStyles(2).Width)
        ' The minimum message-row height, taken from the current ClientSize before the loop. As a
        ' result, an append never shortens the message row.
        Dim l_intClientH As Integer = Me.ClientSize.Height - System.Convert.ToInt32(Me.tlpBase.RowStyles(1).Height)
        Dim l_intFtrBtnW As Integer = Me.flpMsgBtns.Width + Me.flpMsgBtns.Margin.Left + Me.flpMsgBtns.Margin.Right

        For Each l_strMsg As String In Me.m_lstMsgTxt

            Me.lblMsgText.Text = l_strMsg
            Me.Size = System.Windows.Forms.SystemInformation.WorkingArea.Size
            Me.lblMsgText.Size = New System.Drawing.Size(0, 0)

            ' Width is the label plus its margins plus tlpBase columns 0 and 2, but never less
            ' than the button panel's width.
            Dim l_intClientW As Integer = Me.lblMsgText.Width + Me.lblMsgText.Margin.Left + Me.lblMsgText.Margin.Right + l_intFtrW
            If l_intClientW < l_intFtrBtnW Then l_intClientW = l_intFtrBtnW
            If l_intWidth < l_intClientW Then l_intWidth = l_intClientW

            ' Height is the label plus its margins, raised to the minimum row height.
            Dim l_intClientH2 As Integer = Me.lblMsgText.Height + Me.lblMsgText.Margin.Top + Me.lblMsgText.Margin.Bottom
            If l_intClientH2 < l_intClientH Then l_intClientH2 = l_intClientH
            If l_intHeight < l_intClientH2 Then l_intHeight = l_intClientH2

        Next

        ' サイズ調整
        Me.tlpBase.RowStyles(0).Height = l_intHeight
        ' Adds the footer row that holds the buttons and checkbox.
        l_intHeight += System.Convert.ToInt32(Me.tlpBase.RowStyles(1).Height)
        Me.ClientSize = New System.Drawing.Size(l_intWidth, l_intHeight)

        ' With a checkbox and surplus width, the checkbox absorbs the extra width and the panel
        ' moves to the left margin. For example, a width of 500 with buttons at 200 widens the
        ' checkbox by 300. Otherwise the panel is centred: a width of 400 with the panel at 180
        ' gives x = 200 - 90 = 110.
        If l_intWidth > l_intFtrBtnW And Me.cbxOpCheck.Text.Length > 0 Then
            'チェックボックスあり メッセージが長い場合(CL:上　OpCB:下　Btn:なし) 
            Me.cbxOpCheck.Size = New System.Drawing.Size(Me.cbxOpCheck.Width + (l_intWidth - l_intFtrBtnW), Me.cbxOpCheck.Height)
            Me.cbxOpCheck.AutoSize = False
            Me.flpMsgBtns.Size = New System.Drawing.Size(0, 0)
            Me.flpMsgBtns.Location = New System.Drawing.Point(Me.flpMsgBtns.Margin.Left, Me.flpMsgBtns.Location.Y)
        Else
            'Btn中央寄せ 
            Me.flpMsgBtns.Location = New System.Drawing.Point(System.Convert.ToInt32(l_intWidth / 2 - Me.flpMsgBtns.Width / 2), Me.flpMsgBtns.Location.Y)
        End If

    End Sub

    Private Sub LS_Close()
        ' Hides the form before Close so it disappears at once.
        Me.Opacity = 0
        Me.Visible = False
        Me.Refresh()
        Me.Close()
    End Sub

#End Region


End Class
End Namespace
