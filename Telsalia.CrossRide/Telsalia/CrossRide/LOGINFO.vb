Namespace TELSALIA.CrossRide
''' <summary>
''' Form that displays a log text passed to its constructor.
''' </summary>
Public Class LOGINFO

    Private Sub btnOK_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs
    ) Handles btnOK.Click
        Close()
    End Sub

    ''' <summary>
    ''' The text is set after InitializeComponent because that call creates rtxLog.
    ''' </summary>
    Public Sub New(ByVal p_strLogText As String)

        ' このメソッド呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        rtxLog.Text = p_strLogText
    End Sub

End Class
End Namespace
