Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The downloader's jobs through its own code: the settings it reads, the version compare, the download.
''' </summary>
Public Class DownloaderTests

    ''' <summary>
    ''' Only private instance members are reached, so CallPrivate and GetPrivate find no public or
    ''' shared member.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Shared Sub New()
        ' Without a message loop here, awaits must not come back through the form's context.
        Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
    End Sub

    ''' <summary>
    ''' Each test instance gets its own empty temp folder, so files from one test never meet
    ''' another's.
    ''' </summary>
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dltest", Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' Unwraps the reflection wrapper so that tests see the method's own exception type.
    ''' </summary>
    Private Shared Function CallPrivate(dl As Downloader, name As String, ParamArray args As Object()) As Object
        Try
            Return GetType(Downloader).GetMethod(name, Flags).Invoke(dl, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Private Shared Function GetPrivate(dl As Downloader, name As String) As Object
        Return GetType(Downloader).GetProperty(name, Flags).GetValue(dl)
    End Function

    ''' <summary>
    ''' The proxy port is always 3128; the address is Nothing when not given.
    ''' </summary>
    Private Function WriteSettings(url2 As String, proxy As Integer, Optional address As String = Nothing) As String
        Dim file = Path.Combine(Dir, "GsCrossRide_Data.xml")
        Using cfg As New Config
            Dim row = cfg.Main.NewMainRow()
            row.DMA_URL1 = 0
            row.DMA_URL2 = url2
            row.DMA_PROXY = proxy
            row.DMA_PRADD = address
            row.DMA_PRPOR = "3128"
            cfg.Main.AddMainRow(row)
            cfg.WriteXml(file)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Writes an update file for version 1.2.3 with the given revision; the tests below vary only
    ''' that part.
    ''' </summary>
    Private Function WriteVersion(name As String, revision As String) As String
        Dim file = Path.Combine(Dir, name)
        IO.File.WriteAllText(file, $"<UpdateInfo><Version><Major>1</Major><Minor>2</Minor><Build>3</Build><Revision>{revision}</Revision></Version></UpdateInfo>")
        Return file
    End Function

    <Fact>
    Public Sub SettingsWithServerUrlPointEveryFileAtTheServer()
        Using dl As New Downloader
            CallPrivate(dl, "LoadMainConfig", WriteSettings("127.0.0.1:8080/gs", 1))
            Dim config = CType(GetPrivate(dl, "Config"), TargetInfo)
            Assert.Equal("http://127.0.0.1:8080/gs/CrossRide/files/GsCrossRide_Update.xml", config.URI)
            Assert.Equal("http://127.0.0.1:8080/gs/CrossRide/files/Updater.exe", CType(GetPrivate(dl, "Updater"), TargetInfo).URI)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsWithoutServerUrlOrFileLeaveNoServer()
        Using dl As New Downloader
            ' A missing settings file and an empty DMA_URL2 both leave the update URI empty.
            CallPrivate(dl, "LoadMainConfig", Path.Combine(Dir, "missing.xml"))
            Assert.Equal(String.Empty, CType(GetPrivate(dl, "Config"), TargetInfo).URI)
            CallPrivate(dl, "LoadMainConfig", WriteSettings("", 1))
            Assert.Equal(String.Empty, CType(GetPrivate(dl, "Config"), TargetInfo).URI)
        End Using
    End Sub

    <Theory>
    <InlineData(1, "proxy.example", "")>
    <InlineData(2, "proxy.example", "http://proxy.example:3128")>
    <InlineData(2, "", "")>
    Public Sub ProxyChoiceSetsProxyAddress(choice As Integer, address As String, expected As String)
        Using dl As New Downloader
            CallPrivate(dl, "LoadMainConfig", WriteSettings("127.0.0.1/gs", choice, address))
            Assert.Equal(expected, GetPrivate(dl, "ProxyAddress"))
        End Using
    End Sub

    <Fact>
    Public Sub SystemProxyIsReadFromInternetSettings()
        Const keyName = "SOFTWARE\Microsoft\Windows\CurrentVersion\Internet Settings"
        Using key = Registry.CurrentUser.CreateSubKey(keyName)
            key.SetValue("ProxyServer", "osproxy.example:8080")
        End Using
        Try
            Using dl As New Downloader
                CallPrivate(dl, "LoadMainConfig", WriteSettings("127.0.0.1/gs", 0))
                Assert.Equal("http://osproxy.example:8080", GetPrivate(dl, "ProxyAddress"))
            End Using
        Finally
            ' The value is removed even when the assertion fails, so the user's registry is left
            ' without it.
            Using key = Registry.CurrentUser.OpenSubKey(keyName, True)
                key.DeleteValue("ProxyServer")
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub UpdateIsRequiredWhenVersionsDifferOrNoLocalFile()
        Using dl As New Downloader
            ' Same revision 4 needs no update; revision 3 against 4 needs one, as does a missing
            ' local file.
            Dim server = WriteVersion("server.xml", "4")
            Assert.False(CBool(CallPrivate(dl, "IsRequiredUpdate", WriteVersion("same.xml", "4"), server)))
            Assert.True(CBool(CallPrivate(dl, "IsRequiredUpdate", WriteVersion("older.xml", "3"), server)))
            Assert.True(CBool(CallPrivate(dl, "IsRequiredUpdate", Path.Combine(Dir, "none.xml"), server)))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadFromUnreachableServerThrowsDownloaderException()
        Using dl As New Downloader
            ' Nothing listens on a free port, so the download faults. Wait wraps the fault in an
            ' AggregateException whose inner exception is the DownloaderException.
            Dim task = CType(CallPrivate(dl, "FileDownload", $"http://127.0.0.1:{StandIn.FreePort()}/f", "UA", Path.Combine(Dir, "x")), Task(Of Boolean))
            Dim ex = Assert.Throws(Of AggregateException)(Sub() task.Wait())
            Assert.IsType(Of DownloaderException)(ex.InnerException)
        End Using
    End Sub
End Class
