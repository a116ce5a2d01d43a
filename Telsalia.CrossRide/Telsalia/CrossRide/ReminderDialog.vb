Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
''' <summary>
''' 未読通知: the unread count of each area and of each notified web mail account. A link opens that
''' area's page in the browser through the main window.
''' </summary>
Public Class ReminderDialog
    ''' <summary>
    ''' Plugin id -> label and page (the same pages as the tray menu).
    ''' </summary>
    Protected Shared ReadOnly Property Pages As New Dictionary(Of String, String()) From {
        {"smail", {"ショートメール", "../smail/sml010.do"}},
        {"circular", {"回覧板", "../circular/cir010.do"}},
        {"bulletin", {"掲示板", "../bulletin/bbs010.do"}},
        {"ringi", {"稟議", "../ringi/rng010.do"}},
        {"webmail", {"WEBメール", "../webmail/wml010.do"}}
    }

    Protected ReadOnly Property MainWindow As Main

    Public Sub New(owner As Main, plugins As Dictionary(Of String, Integer), accounts As DataTable)
        InitializeComponent()
        _MainWindow = owner

        For Each kvp In plugins.Where(Function(p) p.Value > 0 AndAlso Pages.ContainsKey(p.Key))
            AddLink($"{Pages(kvp.Key)(0)}：{kvp.Value}件", Pages(kvp.Key)(1))
        Next
        If accounts IsNot Nothing Then
            For Each rw As DataRow In accounts.Select("NoticeFlg = 0 AND CountM > 0")
                AddLink($"{Pages("webmail")(0)} {rw("WacName")}：{rw("CountM")}件", $"{Pages("webmail")(1)}?wmlViewAccount={rw("WacSid")}")
            Next
        End If
    End Sub

    Private Sub AddLink(text As String, page As String)
        Dim link As New LinkLabel With {.Text = text, .AutoSize = True, .Tag = page}
        AddHandler link.LinkClicked, AddressOf Link_LinkClicked
        flpItems.Controls.Add(link)
    End Sub

    Private Sub Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Try
            MainWindow.AccessToGs(CStr(CType(sender, LinkLabel).Tag))
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Close()
    End Sub
End Class
End Namespace
