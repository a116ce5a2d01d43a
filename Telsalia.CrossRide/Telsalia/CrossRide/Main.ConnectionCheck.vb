' Runs a two-step connection check: a whoami request whose "Result" rows set the token manager's
' user name, then a license request whose XML reply decides validity. A license value of 0 logs a
' warning, shows the license error dialog and returns False. Every caught exception becomes a
' user-facing message, and any failure returns False.
Imports System.Runtime.InteropServices
Imports System.Web
Imports Telsalia.LibraryCR


Namespace Telsalia.CrossRide
Partial Public Class Main

    Inherits System.Windows.Forms.Form

    Private Async Function ConnTest() As Task(Of Boolean)

        Dim xmlDoc As New Xml.XmlDocument

        Try

            Dim wAgument As Telsalia.LibraryCR.WebRequestArgument
            Dim cmd_name As String
            Dim response As String

            wAgument = Me.TokenManager.CreateDefaultArgument("api/user/whoami.do?", "GetGSUser", String.Empty, True)
            cmd_name = Me.TokenManager.ToLogString("通信テスト(プロキシ)", "api/user/whoami.do?", True)

            response = Await TokenManager.GetResponseAsync(wAgument, cmd_name, False, True, True)

            Using ds As DataSet = ConvertToDataSet(response)

                ' If a row is missing a table named "Result", the lookup gives Nothing and the
                ' loop throws, which lands in the general catch; with several rows the last one
                ' wins.
                For Each dr As DataRow In ds.Tables("Result").Rows

                    Me.TokenManager.UserName(True) = $"{dr.Field(Of String)("NameSei")} {dr.Field(Of String)("NameMei")}"

                Next

            End Using

            wAgument = Me.TokenManager.CreateDefaultArgument("lic/api/crossride.do", "GetLicense", String.Empty, True)
            cmd_name = Me.TokenManager.ToLogString("通信テスト(ライセンス)", "lic/api/crossride.do", True)

            response = Await TokenManager.GetResponseAsync(wAgument, cmd_name, False, True, True)

            xmlDoc.LoadXml(response)

            ' Reads the document's second child node as an integer; non-numeric text throws
            ' FormatException, handled by the general catch.
            If Convert.ToInt32(xmlDoc.ChildNodes(1).InnerText).Equals(0) Then

                WriteLog("ライセンスの有効期限が切れているか、登録されていません。", LogType.Warning)

                Using licErrDialog As New LicenseErrorDialog

                    licErrDialog.ShowDialog(Me)

                End Using

                Return False

            End If

            Return True


        Catch ex As CrossRideException

            ' Token and API inner exceptions show their own message; other inner exceptions are
            ' passed through GetSvErrMessage first.
            If ex.InnerException Is Nothing Then

                ShowMessageBoxEx(Me, ex.Message, "エラー", MessageBoxIcon.Error)
            Else

                If TypeOf ex.InnerException Is GsApiTokenException OrElse TypeOf ex.InnerException Is GsApiException Then

                    Me.DisplayConnectError(ex.InnerException.Message)

                Else

                    Me.DisplayConnectError(GetSvErrMessage(ex.InnerException))

                End If

            End If

            Return False

        Catch ex As GsApiTokenException

            WriteLog(ex, LogType.Warning)
            ShowMessageBoxEx(Me, ex.Message, "エラー", MessageBoxIcon.Error)

            Return False

        Catch ex As Exception

            WriteLog(ex, LogType.Error)

            ' Falls back to a fixed failure message when no server error text can be drawn from
            ' the exception.
            If Not String.IsNullOrEmpty(GetSvErrMessage(ex)) Then

                ShowMessageBoxEx(Me, GetSvErrMessage(ex), "エラー", MessageBoxIcon.Error)

            Else

                ShowMessageBoxEx(Me, "通信テストに失敗しました。", "エラー", MessageBoxIcon.Error)

            End If

            Return False

        End Try

    End Function

End Class
End Namespace
