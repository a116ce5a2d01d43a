Imports System.Reflection
Imports System.Threading

''' <summary>
''' The main window created as the program creates it (the application's main form), with or without
''' a settings file beside the program, against a fresh server stand-in. The shared main session is
''' emptied first, as at a program start.
''' </summary>
Public Class MainWindow
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    Public Shared ReadOnly Property DataXml As String = IO.Path.Combine(Gs_Cmn.DirSystemSetting, "GsCrossRide_Data.xml")
    Public ReadOnly Property Gs As New StandIn
    Public ReadOnly Property Window As Main
    Public ReadOnly Property Session As New TokenManager

    ''' <param name="user">A seed user whose settings file is written first; Nothing: no file.</param>
    ''' <param name="configure">Changes to that file's settings row.</param>
    Public Sub New(Optional user As String = Nothing, Optional configure As Action(Of Config.MainRow) = Nothing)
        ' Awaits inside the forms come back through the window messages that Pump runs.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        For Each slot In {"GSessionURL", "UserID", "Password", "Token", "UserName", "ProxyAddress"}
            GetType(TokenManager).GetProperty(slot).SetValue(Session, String.Empty, {False})
        Next
        Session.UserSID(False) = -1
        IO.File.Delete(DataXml)
        If user IsNot Nothing Then WriteSettings(user, configure)

        Reopen()
    End Sub

    ''' <summary>A new main window (the program started again), reading the settings file as it is now.</summary>
    Public Sub Reopen()
        Window?.Dispose()
        _Window = New Main
        Window.Show()
        ' Load starts this timer last, whatever happened before.
        Assert.True(StandIn.Pump(Function() Ctl(Of Windows.Forms.Timer)("timScreenSaver").Enabled), "Load did not end")
    End Sub

    Public Sub WriteSettings(user As String, Optional configure As Action(Of Config.MainRow) = Nothing)
        Using cfg As New Config
            Dim row = cfg.Main.NewMainRow()
            row.DMA_URL1 = 0
            row.DMA_URL2 = Gs.Address
            row.DMA_IDUSR = user
            row.DMA_PSWRD = Gs.Server.Users(user).Password
            row.DMA_PROXY = 1
            row.DMA_KBDAT = 30 * 60 * 1000
            row.DMA_APSTR = 1
            configure?.Invoke(row)
            cfg.Main.AddMainRow(row)
            cfg.WriteXml(DataXml)
        End Using
    End Sub

    ''' <summary>The settings as saved in the file.</summary>
    Public Shared Function Saved() As Config.MainRow
        Dim cfg As New Config
        cfg.ReadXml(DataXml)
        Return cfg.Main.First
    End Function

    Public Function Ctl(Of T)(name As String) As T
        Return FileWindow.Get(Of T)(Window, name)
    End Function

    Public Function [Call](name As String, ParamArray args() As Object) As Object
        Try
            Return GetType(Main).GetMethods(Flags).First(Function(m) m.Name = name AndAlso m.GetParameters.Length = args.Length).Invoke(Window, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Calls a private async function and runs the window messages until it has ended.</summary>
    Public Function Run(Of T)(name As String, ParamArray args() As Object) As T
        Dim task = CType([Call](name, args), Task(Of T))
        Assert.True(StandIn.Pump(Function() task.IsCompleted, 60), name & " did not end")
        Return task.GetAwaiter.GetResult
    End Function

    ''' <summary>Clicks a button of the window and runs the window messages until the form is enabled again.</summary>
    Public Sub Click(name As String)
        Ctl(Of Button)(name).PerformClick()
        Assert.True(StandIn.Pump(Function() Window.Enabled), name & " left the window locked")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The tray icon goes first: left to its finalizer, it outlives the display and stalls the run.
        Ctl(Of NotifyIcon)("nicNotify")?.Dispose()
        Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot Window).ToList.ForEach(Sub(f) f.Close())
        Window.Dispose()
        IO.File.Delete(DataXml)
        Gs.Dispose()
    End Sub
End Class
