' A notice form with a link label that is opened through the shell. Load stores the label's own
' text as the data of its first link. Clicking the link starts that text as a process. Errors are
' logged instead of being raised.
Namespace TELSALIA.CrossRide
Public Class LICINFO

    '=========================================================
    'クラス名      ：LICINFO
    '   
    'クラス説明    ：ライセンスエラー案内フォーム
    '（変数なし）
    '（定数なし）
    '(列挙体なし)
    '
    '=========================================================

    Private Sub LICINFO_Load(
        ByVal sender As Object,
        ByVal e As System.EventArgs
    ) Handles MyBase.Load
        Try
            ' Links(0) exists only if the label has a link area, so an error here is logged and
            ' not raised.
            llbURL.Links(0).LinkData = llbURL.Text
        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try

    End Sub

    Private Sub LICINFO_FormClosing(
        ByVal sender As Object,
        ByVal e As System.Windows.Forms.FormClosingEventArgs
    ) Handles Me.FormClosing

    End Sub

    Private Sub llbURL_LinkClicked(
        ByVal sender As Object,
        ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs
    ) Handles llbURL.LinkClicked
        Try
            ' The link data, which is the label text, is passed to Process.Start as a path or URL.
            Process.Start(e.Link.LinkData.ToString)
        Catch ex As Exception
            clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            ' This runs in Finally, so the form closes even when the launch fails.
            Me.Close()
        End Try
    End Sub
End Class
End Namespace
