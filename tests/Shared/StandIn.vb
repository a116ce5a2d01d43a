Imports System.IO
Imports System.Net

''' <summary>
''' The server stand-in (stubs/Server) started in this process on a free port, with a fresh copy of its seed state.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Property Server As GsServer.StubServer
    ''' <summary>The program's server address setting (DMA_URL2), e.g. 127.0.0.1:PORT/gs</summary>
    Public ReadOnly Property Address As String
    Public ReadOnly Property OtpDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "gs-otp", Guid.NewGuid.ToString("N"))).FullName

    Public Shared ReadOnly Property StubsDir As String = FindStubs()

    Public Sub New()
        Dim port = FreePort()
        Server = New GsServer.StubServer(port, "gs", Path.Combine(StubsDir, "seed.xml"), OtpDir)
        Server.Start()
        Address = $"127.0.0.1:{port}/gs"
        ' The other stand-ins in stubs/ (the desktop's opener) are found first on PATH.
        Dim search = Environment.GetEnvironmentVariable("PATH")
        If Not search.StartsWith(StubsDir) Then Environment.SetEnvironmentVariable("PATH", StubsDir & IO.Path.PathSeparator & search)
    End Sub

    Public Shared Function FreePort() As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Private Shared Function FindStubs() As String
        Dim d = New DirectoryInfo(Path.GetDirectoryName(New Uri(GetType(StandIn).Assembly.CodeBase).LocalPath))
        Do Until File.Exists(Path.Combine(d.FullName, "stubs", "seed.xml"))
            d = d.Parent
        Loop
        Return Path.Combine(d.FullName, "stubs")
    End Function

    ''' <summary>Runs the window messages until the condition holds or the time is up (awaits in forms come back through them).</summary>
    Public Shared Function Pump(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim limit = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > limit Then Return False
            Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Stop()
    End Sub
End Class
