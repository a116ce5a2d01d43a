Imports System.IO

''' <summary>
''' Downloader.exe run as its users run it, from a folder holding it, the settings file and a CrossRide.exe,
''' against the server stand-in's update files. Updater.exe and CrossRide.exe here are the stand-in's
''' placeholder, which records each start in a .ran file beside itself.
''' </summary>
Public Class DownloaderRunTests
    Implements IDisposable

    Private ReadOnly Gs As New StandIn
    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dlrun", Guid.NewGuid().ToString("N"))).FullName

    Public Sub New()
        Dim built = Path.GetDirectoryName(New Uri(GetType(Downloader).Assembly.CodeBase).LocalPath)
        For Each name In {"Downloader.exe", "Downloader.exe.config", "System.Resources.Extensions.dll", "System.Memory.dll", "System.Buffers.dll", "System.Runtime.CompilerServices.Unsafe.dll", "System.Numerics.Vectors.dll"}
            File.Copy(Path.Combine(built, name), Path.Combine(Dir, name))
        Next
        File.Copy(Path.Combine(StandIn.StubsDir, "files", "Updater.exe"), Path.Combine(Dir, "CrossRide.exe"))
        Using cfg As New Config
            Dim row = cfg.Main.NewMainRow()
            row.DMA_URL1 = 0
            row.DMA_URL2 = Gs.Address
            row.DMA_PROXY = 1
            cfg.Main.AddMainRow(row)
            cfg.WriteXml(Path.Combine(Dir, "GsCrossRide_Data.xml"))
        End Using
    End Sub

    Private Sub Run(ParamArray args As String())
        Using p = Process.Start(New ProcessStartInfo("mono", String.Join(" ", {"Downloader.exe"}.Concat(args))) With {.WorkingDirectory = Dir, .UseShellExecute = False})
            Assert.True(p.WaitForExit(60000), "the downloader did not end")
        End Using
        ' The program it started may still be writing its record.
        StandIn.Pump(Function() Directory.GetFiles(Dir, "*.ran").Length > 0, 10)
    End Sub

    <Fact>
    Public Sub NewVersionIsFetchedAndTheUpdaterStarted()
        Run()
        Assert.True(File.Exists(Path.Combine(Dir, "Updater.ran")))
        Assert.True(File.Exists(Path.Combine(Dir, "UpdateTmp", "CrossRideSetup.exe")))
        Assert.False(File.Exists(Path.Combine(Dir, "CrossRide.ran")))
    End Sub

    <Fact>
    Public Sub SameVersionStartsCrossRideWithTheArguments()
        File.Copy(Path.Combine(StandIn.StubsDir, "files", "GsCrossRide_Update.xml"), Path.Combine(Dir, "GsCrossRide_Update.xml"))
        Run("STARTUP", """my file.txt""")
        ' An argument with a space reaches it whole.
        Assert.Contains("STARTUP" & vbTab & "my file.txt" & Environment.NewLine, File.ReadAllText(Path.Combine(Dir, "CrossRide.ran")))
        Assert.False(File.Exists(Path.Combine(Dir, "Updater.ran")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Gs.Dispose()
    End Sub
End Class
