Option Explicit On

Imports System.IO
Imports System.Net
Imports System.Threading
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO

Public Class Downloader

#Region "クラス定数"
    ''' <summary>
    ''' Name of the named Mutex that the Load handler opens; other processes opening the same name
    ''' share one mutex, which is how a running instance is detected.
    ''' </summary>
    Private Const CONST_MUTEX_NAME As String = "http://www.vendor.example/applications/CrossRide"
#End Region

#Region "クラス変数"
    Private _Mutex As Mutex = Nothing
    Public ReadOnly Property ProtocolSource As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String) _
    From {{0, "http://"}, {1, "https://"}}
#End Region

#Region "クラス定数"
    Protected Const REG_KEY_WEB_SETTINGS As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings"
    Protected Const REG_KEY_PROXY_SERVER As String = "ProxyServer"
    Protected Const CMD_KEYWORD_RECURSIVE As String = "RECURSIVE"
    Protected Const PartOfServerPath As String = "CrossRide/files/"
    Protected Const TemporaryDirName As String = "UpdateTmp"
    Protected Const BackgroundImageName As String = "CrossRide_LOGO.gif"
    Protected Const ConfigFileName As String = "GsCrossRide_Update.xml"
    Protected Const UpdaterFileName As String = "Updater.exe"
    Protected Const SetupFileName As String = "CrossRideSetup.exe"
    Protected Const MainFileName As String = "CrossRide.exe"
    Protected Const MainDataFileName As String = "GsCrossRide_Data.xml"
#End Region

#Region "クラス変数"
    ''' <summary>
    ''' The background image has no temporary folder; FileDownload writes it straight to its
    ''' Destination, and it is shown only if that file exists afterwards.
    ''' </summary>
    Protected Property Background As TargetInfo =
        New TargetInfo() With {
            .DirDestination = Application.StartupPath,
            .FileName = BackgroundImageName
        }
    Protected Property Config As TargetInfo =
        New TargetInfo() With {
            .DirTemporary = Path.Combine(Application.StartupPath, TemporaryDirName),
            .DirDestination = Application.StartupPath,
            .FileName = ConfigFileName
        }
    Protected Property Updater As TargetInfo =
        New TargetInfo() With {
            .DirTemporary = Path.Combine(Application.StartupPath, TemporaryDirName),
            .DirDestination = Application.StartupPath,
            .FileName = UpdaterFileName
        }
    ''' <summary>
    ''' Setup sets no DirDestination; this class only downloads it to its Temporary path and never
    ''' copies it anywhere.
    ''' </summary>
    Protected Property Setup As TargetInfo =
        New TargetInfo() With {
            .DirTemporary = Path.Combine(Application.StartupPath, TemporaryDirName),
            .FileName = SetupFileName
        }
    ''' <summary>
    ''' Empty means FileDownload sets request.Proxy to Nothing, so requests connect directly instead
    ''' of using the system proxy.
    ''' </summary>
    Protected Property ProxyAddress As String = String.Empty
#End Region

#Region "イベント関連"
    Private Sub Downloader_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Any exception here, including one rethrown by LoadMainConfig, is logged, reported as an
        ' update-check error, and then the main program is started anyway.
        Try
            ' プロセス優先度を通常に設定
            Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.Normal

            ' メインデータファイル読込処理
            LoadMainConfig(Path.Combine(Application.StartupPath, MainDataFileName))

            ' CrossRide処理中かを調べるため、Mutexオブジェクトを生成
            _Mutex = New Mutex(False, CONST_MUTEX_NAME)

            ' Mutexの所有権を要求
            If Not (_Mutex.WaitOne(0, False) AndAlso Not My.Application.CommandLineArgs.Contains(CMD_KEYWORD_RECURSIVE)) OrElse
                String.IsNullOrWhiteSpace(Config.DirServer) Then

                ' CrossRideがすでに起動している場合
                ChainMoveToMain()
            End If
        Catch ex As Exception
            ' 例外が発生した場合
            WriteLog(ex, LogType.Exception)
            ShowErrorMessageBox(Me, OccurredStep.UpdateCheck)
            ChainMoveToMain()
        End Try
    End Sub

    Private Sub Downloader_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Releases the mutex if it is still held. ChainMoveToMain and UpdateMain close it
        ' themselves before calling End, because End terminates the process without raising form
        ' events.
        If _Mutex IsNot Nothing Then
            _Mutex.Close()
            _Mutex = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads the first Main row of the data file to set DirServer on all four targets and to choose
    ''' ProxyAddress. A missing file or an empty table leaves the defaults unchanged.
    ''' </summary>
    Private Sub LoadMainConfig(path As String)
        Try
            ' メインデータファイルが存在しない場合、終了
            If Not My.Computer.FileSystem.FileExists(path) Then
                Return
            End If

            ' メインデータファイルの読込
            Using mainConfig As New Config

                mainConfig.ReadXml(path, XmlReadMode.InferSchema)
                If mainConfig.Main Is Nothing OrElse mainConfig.Main.Rows.Count.Equals(0) Then Return

                ' ダウンロード用のURLをサーバー名の設定があれば更新
                If Not String.IsNullOrWhiteSpace(mainConfig.Main.First.DMA_URL2) Then
                    Dim serverUrl As String = ProtocolSource(mainConfig.Main.First.DMA_URL1) & mainConfig.Main.First.DMA_URL2 &
                        If(mainConfig.Main.First.DMA_URL2.EndsWith("/"), String.Empty, "/") & PartOfServerPath
                    For Each target As TargetInfo In {Background, Config, Updater, Setup}
                        target.DirServer = serverUrl
                    Next
                End If

                ' プロキシ設定、デフォルト(システム)
                Select Case mainConfig.Main.First.DMA_PROXY
                    Case 0
                        ' Proxy mode 0 reads the current user's Internet Settings ProxyServer
                        ' value.
                        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(REG_KEY_WEB_SETTINGS, False)
                            If key.GetValue(REG_KEY_PROXY_SERVER) IsNot Nothing Then
                                Dim addr As String() = If(key.GetValue(REG_KEY_PROXY_SERVER), String.Empty).ToString.Split(":"c)
                                If addr.Length.Equals(2) Then
                                    ProxyAddress = $"{ProtocolSource.First.Value}{addr.First}:{addr.Last}"
                                Else
                                    ProxyAddress = String.Empty
                                End If
                            Else
                                ProxyAddress = String.Empty
                            End If
                        End Using

                    ' プロキシ未使用
                    Case 1
                        ProxyAddress = String.Empty

                    ' プロキシサーバー設定
                    Case Else
                        If Not String.IsNullOrWhiteSpace(mainConfig.Main.First.DMA_PRADD) Then
                            ProxyAddress = $"{ProtocolSource.First.Value}{mainConfig.Main.First.DMA_PRADD}:{mainConfig.Main.First.DMA_PRPOR}"
                        Else
                            ProxyAddress = String.Empty
                        End If
                End Select
            End Using
        Catch ex As Exception
            ' Rethrows with the original stack, so the Load handler's catch logs the error and
            ' reports it.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the temporary update folder and releases the mutex. It then starts the main
    ''' executable from Config.DirDestination, passing on the current arguments without RECURSIVE,
    ''' and terminates this process with End. If any step throws, the error is logged and shown, End
    ''' is skipped, and control returns to the caller.
    ''' </summary>
    Private Sub ChainMoveToMain()

        Dim args As New List(Of String)
        Try
            ' 一時フォルダの削除
            If My.Computer.FileSystem.DirectoryExists(Config.DirTemporary) = True Then
                My.Computer.FileSystem.DeleteDirectory(
                    Config.DirTemporary, DeleteDirectoryOption.DeleteAllContents)
            End If

            If _Mutex IsNot Nothing Then
                _Mutex.Close()
                _Mutex = Nothing
            End If

            ' 再帰呼出でなかった場合
            args.AddRange(My.Application.CommandLineArgs.Except({CMD_KEYWORD_RECURSIVE}))
            ' Each forwarded argument is quoted by QuoteArgument, so arguments containing spaces
            ' or quotes arrive intact as single arguments.
            Using p As Process = New Process
                p.StartInfo.FileName = Path.Combine(Config.DirDestination, MainFileName)
                p.StartInfo.WorkingDirectory = Config.DirDestination
                p.StartInfo.Arguments = String.Join(" ", args.Select(AddressOf QuoteArgument))
                p.Start()
            End Using

            ' アプリケーション停止
            End

        Catch ex As Exception
            ' 主に一時フォルダの削除で例外発生した場合
            WriteLog(ex, LogType.Exception)
            ShowErrorMessageBox(Me, OccurredStep.KickMain)
        End Try
    End Sub

    ''' <summary>
    ''' Quotes one argument using the Windows command-line parsing rules. A non-empty argument with
    ''' no space, tab or quote is returned unchanged, and an empty one becomes "". Example: say "hi"
    ''' becomes "say \"hi\"", and a b\ becomes "a b\\".
    ''' </summary>
    Private Shared Function QuoteArgument(arg As String) As String
        If arg.Length > 0 AndAlso arg.IndexOfAny({" "c, ControlChars.Tab, """"c}) < 0 Then Return arg
        Dim sb As New System.Text.StringBuilder("""")
        Dim backslashes As Integer = 0
        For Each c As Char In arg
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                ' Backslashes before a quote are doubled, and one more is added to escape the
                ' quote itself; backslashes anywhere else stay literal.
                sb.Append("\"c, backslashes * 2 + 1).Append(c)
                backslashes = 0
            Else
                sb.Append("\"c, backslashes).Append(c)
                backslashes = 0
            End If
        Next
        ' Trailing backslashes are doubled so the closing quote is not escaped.
        sb.Append("\"c, backslashes * 2).Append(""""c)
        Return sb.ToString()
    End Function

    Private Function IsRequiredUpdate(clientPath As String, serverPath As String) As Boolean
        Try

            ' ローカルデータファイル存在チェック
            If My.Computer.FileSystem.FileExists(clientPath) = False Then Return True

            ' ローカルファイルとサーバーファイルのバージョンチェック
            Using configClient As New UpdateInfo, configServer As New UpdateInfo
                ' データローカルファイルの読込
                configClient.ReadXml(clientPath, XmlReadMode.InferSchema)

                ' データサーバーファイルの読込
                configServer.ReadXml(serverPath, XmlReadMode.InferSchema)

                ' 対象データが存在しない場合
                If configClient.Version.Rows.Count.Equals(0) Then Return True

                ' バージョンチェック
                If Not (configClient.Version.First.Major = configServer.Version.First.Major _
                    AndAlso configClient.Version.First.Minor = configServer.Version.First.Minor _
                    AndAlso configClient.Version.First.Build = configServer.Version.First.Build) _
                    OrElse Not (configClient.Version.First.Revision = configServer.Version.First.Revision) Then

                    ' The grouped test is equivalent to asking whether any one of the four version
                    ' parts differs.
                    Return True
                End If
            End Using

            ' Reached only when all four version parts match, which means no update is needed.
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "非同期処理"
    ''' <summary>
    ''' Runs after the form appears. Any failure, whether while downloading the background image or
    ''' inside UpdateMain, still ends in ChainMoveToMain at the bottom, unless UpdateMain has
    ''' already ended the process by starting the updater.
    ''' </summary>
    Private Async Sub Downloader_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' 背景画像ファイルダウンロード
            Await FileDownload(Background.URI, "ImageFileDL", Background.Destination)

            ' 背景画像設定
            If My.Computer.FileSystem.FileExists(Background.Destination) Then
                ' The image is copied into a new Bitmap so that both streams can be closed without
                ' leaving the downloaded file locked.
                Using backImage As New FileStream(Background.Destination, FileMode.Open, FileAccess.Read)
                    Using loadedImage As System.Drawing.Image = System.Drawing.Image.FromStream(backImage)
                        flpBackground.BackgroundImage = New System.Drawing.Bitmap(loadedImage)
                    End Using
                End Using
            End If

            lblStatus.Text = "アップデート確認中 ..."

            ' Taskbar表示、不透明度100%、Topmost Off
            ShowInTaskbar = True
            Opacity = 100.0
            TopMost = False
            Await Task.Delay(100)

            ' 更新処理
            Await UpdateMain()

            lblStatus.Text = "CrossRide起動中 ..."
            Await Task.Delay(100)
        Catch ex As DownloaderException
            ' FileDownload has already logged this exception before wrapping it, so it is only
            ' reported here.
            ShowErrorMessageBox(Me, OccurredStep.Download)

        Catch ex As Exception
            WriteLog(ex, LogType.Exception)
            ShowErrorMessageBox(Me, OccurredStep.KickMain)
        End Try

        ChainMoveToMain()
    End Sub

    ''' <summary>
    ''' Downloads the update data file into the temporary folder and compares it with the installed
    ''' copy. When an update is needed, it downloads Updater and Setup, replaces the installed
    ''' updater, and starts it with the forwarded arguments, then ends. The Boolean result is not
    ''' used by Downloader_Shown.
    ''' </summary>
    Private Async Function UpdateMain() As Task(Of Boolean)

        Dim args As New List(Of String)
        Try
            ' 一時ディレクトリが存在しない場合、作成
            If Not My.Computer.FileSystem.DirectoryExists(Config.DirTemporary) Then
                My.Computer.FileSystem.CreateDirectory(Config.DirTemporary)
            End If

            ' データファイルダウンロード
            If Await FileDownload(Config.URI, "ConfigDL", Config.Temporary) = False Then
                Return False
            Else
                ' ダウンロードしたデータファイルの比較・確認
                If IsRequiredUpdate(Config.Destination, Config.Temporary) = False Then
                    Return True

                Else
                    lblStatus.Text = "ダウンロード中 ..."
                    ' アップデーター(Exe)ダウンロード
                    Dim updaterDownloadFailed = Not Await FileDownload(Updater.URI, "UpdaterDL", Updater.Temporary)
                    If updaterDownloadFailed OrElse Not Await FileDownload(Setup.URI, "SetupDL", Setup.Temporary) Then
                        Return False
                    End If

                    WriteLog("更新ファイル取得", LogType.Info)

                    ' アップデータの上書き
                    My.Computer.FileSystem.CopyFile(Updater.Temporary, Updater.Destination, True)

                    ' The mutex is closed before End, for the same reason as in ChainMoveToMain.
                    If _Mutex IsNot Nothing Then
                        _Mutex.Close()
                        _Mutex = Nothing
                    End If

                    ' 再帰呼出でなかった場合
                    args.AddRange(My.Application.CommandLineArgs.Except({CMD_KEYWORD_RECURSIVE}))
                    Using p As Process = New Process
                        p.StartInfo.FileName = Updater.Destination
                        p.StartInfo.WorkingDirectory = Updater.DirDestination
                        p.StartInfo.Arguments = String.Join(" ", args.Select(AddressOf QuoteArgument))
                        p.Start()
                    End Using

                    ' アプリケーション停止
                    End
                End If
            End If

        Catch ex As DownloaderException
            ShowErrorMessageBox(Me, OccurredStep.Download)
        Catch ex As Exception
            WriteLog(ex, LogType.Exception)
            ShowErrorMessageBox(Me, OccurredStep.Install)
        End Try

        ' Reached only after one of the catches has handled an error.
        Return False
    End Function

    ''' <summary>
    ''' 指定されたファイル(URI)をダウンロードする
    ''' </summary>
    ''' <param name="url">ダウンロードするファイルのURI</param>
    ''' <param name="destination">保存先ファイルパス</param>
    Private Async Function FileDownload(url As String, userAgent As String, destination As String) As Task(Of Boolean)

        ' HttpWebRequestリクエストオブジェクトの初期化
        Dim request As HttpWebRequest = Nothing
        ' Every failure is logged and rethrown as a DownloaderException, which callers catch
        ' separately from other exceptions. A normal run returns True only if the destination file
        ' exists after writing.
        Try
            ' デフォルトすべてのセキュリティプロトコルを有効化
            ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault

            ' 指定されたURIでアクセス
            request = WebRequest.CreateHttp(url)
            request.KeepAlive = False
            ' HttpWebRequest.Timeout does not apply to GetResponseAsync, so the same 10000 ms is
            ' enforced below with Task.Delay.
            request.Timeout = 10000
            request.UserAgent = userAgent

            ' 必要な場合プロキシを設定する
            If Not String.IsNullOrWhiteSpace(ProxyAddress) Then
                request.Proxy = New WebProxy(ProxyAddress)
            Else
                request.Proxy = Nothing
            End If

            ' HttpWebRequestレスポンスオブジェクトの初期化
            Dim responseTask As Task(Of WebResponse) = request.GetResponseAsync()
            ' If the delay finishes first, Abort cancels the request, and awaiting responseTask
            ' then throws a WebException, which the catch wraps.
            If Await Task.WhenAny(responseTask, Task.Delay(request.Timeout)) IsNot responseTask Then
                request.Abort()
            End If
            Using response As HttpWebResponse = CTypeDynamic(Of HttpWebResponse)(Await responseTask),
                    rs As Stream = response.GetResponseStream()

                ' FileMode.Create overwrites any earlier copy at the destination path.
                Using fs As New FileStream(destination, FileMode.Create, FileAccess.Write)
                    ' ダウンロードとファイル保存
                    Await rs.CopyToAsync(fs)

                    ' ファイル書込
                    fs.Flush()
                End Using

                If System.IO.File.Exists(destination) = True Then
                    Return True
                End If
            End Using

            ' Reached only if the destination file does not exist after the copy.
            Return False

        Catch ex As Exception
            WriteLog(ex, LogType.Exception)
            Throw New DownloaderException(ex)
        End Try
    End Function
#End Region
End Class
