Imports System.IO
Imports System.Reflection

Friend Module TestLog
    ''' <summary>Points the library's log at a fresh folder (not the runner's folder) and returns it.</summary>
    Public Function NewDir() As String
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "gslog", Guid.NewGuid.ToString("N"))).FullName
        GetType(Gs_Cmn).GetField("_DirSystemLog", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, dir)
        Return dir
    End Function
End Module
