''' <summary>
''' A modal text prompt that returns what the user typed. The constructor sets the caption, the
''' length limit and the icon, and Load clears the text box and gives it focus. The OK handler
''' closes with DialogResult.OK only when the required-input check passes. Result then reads the
''' text box, and gives String.Empty for any other outcome.
''' </summary>
Public Class InputBoxEx

#Region "変数宣言・プロパティ"
    Public ReadOnly Property Result As String
        Get
            ' Gives the typed text only after OK; for any other DialogResult it gives
            ' String.Empty, so a cancelled prompt reads the same as an empty entry.
            If Me.DialogResult.Equals(System.Windows.Forms.DialogResult.OK) Then
                Return Me.txbResult.Text
            End If
            Return String.Empty
        End Get
    End Property

    Protected ReadOnly Property IsNecessary As Boolean = False
#End Region

#Region "New・Load"
    Public Sub New(caption As String, Optional necessary As Boolean = False, Optional maxLength As Integer = 32767, Optional icon As Image = Nothing)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        lblCaption.Text = caption
        txbResult.MaxLength = maxLength
        ' Uses the shared resource icon when the caller passes none.
        picIcon.Image = If(icon Is Nothing, My.Resources.icon_gs, icon)
        ' Sets the backing field because the auto-property is ReadOnly, so the flag stays fixed
        ' for the life of the dialog.
        Me._IsNecessary = necessary
    End Sub

    Private Sub InputBoxEx_Load(sender As Object, e As EventArgs) Handles Me.Load
        txbResult.Clear()
        txbResult.Focus()
        txbResult.Select()
    End Sub
#End Region

#Region "ボタンイベント(OK,キャンセル)"
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' When input is required, whitespace-only text counts as empty, and the dialog stays open
        ' with focus back on the text box.
        If Me.IsNecessary AndAlso String.IsNullOrWhiteSpace(Me.txbResult.Text) Then
            Gs_Cmn.ShowMessageBoxEx(Me, "必ず入力してください。", "エラー", MessageBoxIcon.Error)
            txbResult.Focus()
            txbResult.Select()
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
