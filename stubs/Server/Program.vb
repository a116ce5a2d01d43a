' Runs the stand-in for the groupware web server (StubServer.vb) until the process is ended:
'   mono GsServer.exe <port> <prefix> <seed file> <otp folder>
' e.g. mono stubs/Server/bin/Debug/net48/GsServer.exe 8080 gs stubs/seed.xml stubs/run/otp
' serves http://127.0.0.1:8080/gs/ (the client's server URL: http, 127.0.0.1:8080/gs).
Module Program
    Sub Main(args As String())
        Dim server As New StubServer(CInt(args(0)), args(1), args(2), args(3))
        server.Start()
        Console.WriteLine("GsServer listening on " & server.Url)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
