' Stands in for the server's Updater.exe and CrossRideSetup.exe: records that it ran, with its
' arguments (tab between them), in a file next to itself (Updater.ran, CrossRideSetup.ran), and does nothing else.
Module Placeholder
    Sub Main(args As String())
        Dim self As String = Reflection.Assembly.GetEntryAssembly().Location
        IO.File.AppendAllText(IO.Path.ChangeExtension(self, ".ran"),
                              Date.Now.ToString("s") & " " & String.Join(vbTab, args) & Environment.NewLine)
    End Sub
End Module
