' On load, shows the support site URL from resources in the link label and stores it as the link's
' data; a click opens that stored value, and both handlers log exceptions rather than raising
' them.
Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
Public Class LicenseErrorDialog

    Private Sub LicenseErrorDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ''サポートサイトURL
            llbURL.Text = My.Resources.SupportSiteURL
            ' The click handler reads LinkData, not Text, so the URL must be copied into the first
            ' link here.
            llbURL.Links(0).LinkData = llbURL.Text


        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)

        End Try

    End Sub

    Private Sub LlbURL_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llbURL.LinkClicked

        Try
            Process.Start(Gs_Cmn.ShellStartInfo(e.Link.LinkData.ToString))


        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)

        End Try

    End Sub

End Class
End Namespace
