Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The main window's reminders and notices, server pages in the browser, version, log folder,
''' web-mail account lists, start-up entry and licence link, with the
''' stand-in browser (stubs/browser.sh) chosen in the settings and the stand-in opener (stubs/xdg-open).
''' </summary>
Public Class MainNoticeTests
    Implements IDisposable

    ''' <summary>
    ''' Every start puts this name in the settings row's browser field, so pages open through the
    ''' chosen browser.
    ''' </summary>
    Private Const Browser As String = "GS Stand-in Browser"
    ''' <summary>
    ''' These flags reach non-public instance members: the nested GetDataMode type and the protected
    ''' raise methods of NotifyIcon and LinkLabel.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Each test instance gets its own temp folder. The browser log and the opener log both sit in
    ''' it.
    ''' </summary>
    Private ReadOnly BrowserLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "gs-browser", Guid.NewGuid.ToString("N"), "browser.log")
    Private App As MainWindow

    Public Sub New()
        ' The browser and opener write their logs into the folder named by this variable.
        Environment.SetEnvironmentVariable("GS_STUB_RUN", IO.Path.GetDirectoryName(BrowserLog))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' App is Nothing when a test failed before Start, leaving nothing to close.
        If App Is Nothing Then Return
        ' Hiding the tray icon closes its balloon while the display is still there.
        App.Ctl(Of NotifyIcon)("nicNotify").Visible = False
        App.Dispose()
        ' Deletes the test's log folder and everything in it.
        If IO.Directory.Exists(IO.Path.GetDirectoryName(BrowserLog)) Then IO.Directory.Delete(IO.Path.GetDirectoryName(BrowserLog), True)
    End Sub

#Region "Steps"
    ''' <summary>yamada's main window, whose Load meets the licence check (its dialog answered).</summary>
    Private Sub Start(Optional configure As Action(Of Config.MainRow) = Nothing, Optional onLicence As Action(Of LicenseErrorDialog) = Nothing)
        ' Load opens the licence error dialog. onLicence sees it first, then the dialog is closed
        ' so Load can finish.
        Using d As New DialogDriver(DialogDriver.On(Of LicenseErrorDialog)(Sub(f)
                                                                                onLicence?.Invoke(f)
                                                                                f.Close()
                                                                            End Sub))
            ' The browser is set first, then the test's own configure may change more of the row.
            App = New MainWindow("yamada", Sub(row)
                                               row.DMA_BROWS = Browser
                                               configure?.Invoke(row)
                                           End Sub)
        End Using
    End Sub

    ''' <summary>Behind the licence check: the flag it sets, then the rest of Load's fetch.</summary>
    Private Sub Licensed(Optional configure As Action(Of Config.MainRow) = Nothing, Optional seed As Action(Of GsServer.GsUser) = Nothing)
        Start(configure)
        ' The seed change runs after start but before Fetch, so the fetch reads it.
        seed?.Invoke(App.Gs.Server.Users("yamada"))
        ' Setting IsLicenced by reflection passes the licence check that Load failed.
        FileWindow.Set(App.Window, "IsLicenced", True)
        Fetch()
    End Sub

    ''' <summary>What Load does after the licence check passes: the fetch, pages, menu, account lists.</summary>
    Private Sub Fetch()
        ' No reminder tick in the middle of the fetch (it would find the schedule list empty).
        Dim timer = App.Ctl(Of Timer)("timSchedule"), running = timer.Enabled
        ' Stopping the timer keeps a tick from running mid-fetch. Its earlier state is restored at
        ' the end.
        timer.Stop()
        ' Mode 29 is 1 + 4 + 8 + 16.
        Assert.True(App.Run(Of Boolean)("GetGsData", Mode(29), False))
        App.Call("DisplayUsablePages")
        App.Call("SetEnabledContextMenu", True)
        App.Call("SetAccountListDataSource")
        timer.Enabled = running
    End Sub

    ''' <summary>GetGsData's mode: 29 = user, plugins, schedule, accounts (RefreshData but the licence); 512 = web-mail counts.</summary>
    Private Shared Function Mode(bits As Integer) As Object
        ' Enum.ToObject builds a value of the private nested enum from plain bits, so it can be
        ' passed by reflection.
        Return [Enum].ToObject(GetType(Main).GetNestedType("GetDataMode", Flags), bits)
    End Function

    ''' <summary>Reminder times are whole minutes: a test that compares them starts early in one.</summary>
    Private Shared Sub EarlyInTheMinute()
        ' Waits for the next minute while 50 or more seconds have passed, leaving room to finish
        ' within one minute.
        Do While Now.Second >= 50
            Threading.Thread.Sleep(500)
        Loop
    End Sub

    Private Shared Function Balloon() As Form
        ' SingleOrDefault gives Nothing when no balloon is open, and throws if there are two.
        Return Application.OpenForms.Cast(Of Form).SingleOrDefault(Function(f) f.GetType.Name = "BalloonWindow")
    End Function

    Private Sub ClickNotice()
        ' Raises BalloonTipClicked as a user's click would.
        GetType(NotifyIcon).GetMethod("OnBalloonTipClicked", Flags).Invoke(App.Ctl(Of NotifyIcon)("nicNotify"), {EventArgs.Empty})
    End Sub

    Private Shared Sub ClickLink(form As Form, Optional index As Integer = 0)
        ' Collects the llbURL link first, then the links inside flpItems. index picks among them
        ' in that order.
        Dim link = form.Controls.Find("llbURL", True).Concat(form.Controls.Find("flpItems", True).SelectMany(Function(p) p.Controls.Cast(Of Control))).OfType(Of LinkLabel)()(index)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Flags).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>What the stand-in browser (or the desktop's opener: opened.log) was asked to open, once it has been asked count times.</summary>
    Private Function Opened(count As Integer, Optional log As String = "browser.log") As String()
        Dim file = IO.Path.Combine(IO.Path.GetDirectoryName(BrowserLog), log)
        ' Waits until the log holds at least count lines, then returns every line.
        Assert.True(StandIn.Pump(Function() IO.File.Exists(file) AndAlso IO.File.ReadAllLines(file).Length >= count), log & ": nothing was opened")
        Return IO.File.ReadAllLines(file)
    End Function

    Private ReadOnly Property KickPage As String
        Get
            ' Reads the local page the browser opens, whose url field names the server page.
            Return IO.File.ReadAllText(App.Ctl(Of String)("KickHtmlPath"))
        End Get
    End Property

    Private Shared Function Texts(list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(AddressOf list.GetItemText).ToArray
    End Function
#End Region

    <Fact>
    Public Sub ReminderNoticeOpensItsEntryInScheduleDialog()
        EarlyInTheMinute()
        ' Reminders are on, with slot 1 set to 20 minutes before the start.
        Licensed(Sub(row)
                     row.DMA_RMIND = 1
                     row.DMA_FGTUT1 = 1
                     row.DMA_DTTUT1 = 20
                 End Sub)
        ' The timer's own ticks: the seed's 定例会議 starts in 20 minutes.
        Assert.True(StandIn.Pump(Function() Balloon() IsNot Nothing, 5), "no reminder")
        ' The seed user's first entry, the one the reminder names.
        Dim entry = App.Gs.Server.Users("yamada").Schedules(0)
        Assert.Equal($"「定例会議」{entry.Start:yyyy/MM/dd HH:mm}の20分前です。", Balloon.Text)

        ' The click hands the balloon's arguments to the dialog.
        ClickNotice()
        ' The click opens exactly one schedule dialog, filled from the balloon's entry.
        Dim dlg = App.Ctl(Of List(Of ScheduleDialog))("ScheduleDialogs").Single
        Assert.True(dlg.Visible)
        Assert.Equal({"1", "定例会議", "第2会議室", $"{entry.Start:G}", $"{entry.End:G}"},
                     {dlg.ScheduleSID.ToString, dlg.Title, dlg.Note, $"{dlg.StartTime:G}", $"{dlg.EndTime:G}"})
    End Sub

    <Fact>
    Public Sub RemindersComeAtEachSetOffsetForOwnEntriesOnceAMinute()
        EarlyInTheMinute()
        ' t is taken before start, so every entry starts a whole number of minutes after it.
        Dim t = Now
        Licensed(Sub(row)
                     row.DMA_FGTUT1 = 1 : row.DMA_DTTUT1 = 5
                     row.DMA_FGTUT2 = 1 : row.DMA_DTTUT2 = 30
                     row.DMA_FGTUT3 = 0 : row.DMA_DTTUT3 = 60
                 End Sub,
                 Sub(u)
                     u.Schedules.Clear()
                     ' Only entry 11 (own, 5 minutes) and entry 13 (30 minutes) match an enabled
                     ' slot. Entry 12 is a group entry (UserKbn 1), entry 14 falls on the disabled
                     ' 60-minute slot, and entry 15 on no slot.
                     For Each e In {(11, "自分", 5, 0), (12, "グループ", 5, 1), (13, "30分後", 30, 0), (14, "60分後", 60, 0), (15, "6分後", 6, 0)}
                         u.Schedules.Add(New GsServer.ScheduleEntry With {.Sid = e.Item1, .Title = e.Item2, .Naiyo = "", .Biko = "",
                                         .Start = t.AddMinutes(e.Item3), .End = t.AddMinutes(e.Item3 + 30), .UserKbn = e.Item4})
                     Next
                 End Sub)
        Dim shown As New List(Of String)
        ' Records each balloon's text as it shows.
        AddHandler App.Ctl(Of NotifyIcon)("nicNotify").BalloonTipShown, Sub() shown.Add(Balloon()?.Text)

        App.Call("TimSchedule_Tick", Nothing, EventArgs.Empty)
        ' The second tick falls in the same minute and must add no repeat notice.
        App.Call("TimSchedule_Tick", Nothing, EventArgs.Empty)
        Assert.Equal({$"「自分」{t.AddMinutes(5):yyyy/MM/dd HH:mm}の5分前です。", $"「30分後」{t.AddMinutes(30):yyyy/MM/dd HH:mm}の30分前です。"}, shown)
    End Sub

    <Fact>
    Public Sub UnreadCountsGiveANoticeWhoseListOpensTheAreaPages()
        Licensed(Sub(row)
                     ' All five notice kinds are switched on.
                     row.DMA_SMAIL = 1 : row.DMA_KAIRA = 1 : row.DMA_KEIJI = 1 : row.DMA_RINGI = 1 : row.DMA_WMAIL = 1
                 End Sub)
        ' The refresh tick fetches the unread counts and shows the notice balloon.
        App.Call("TimRefresh_Tick", Nothing, EventArgs.Empty)
        Assert.True(StandIn.Pump(Function() Balloon() IsNot Nothing), "no notice")

        ClickNotice()
        Dim dlg = App.Ctl(Of ReminderDialog)("ReminderInfo")
        Assert.True(dlg.Visible)
        ' Seed counts: smail 3, circular 1, bulletin 2, ringi 0; web mail 4 on account 1, 0 on account 2.
        Assert.Equal({"ショートメール：3件", "回覧板：1件", "掲示板：2件", "WEBメール：4件", "WEBメール yamada@example.invalid：4件"},
                     dlg.Controls.Find("flpItems", True).Single.Controls.Cast(Of Control).Select(Function(c) c.Text))
        ' Index 4 picks the per-account web-mail line, so the kick page targets account 1's view.
        ClickLink(dlg, 4)
        ' The browser is opened on the local kick page as a file URL, not on the server page
        ' itself.
        Assert.Equal({"file:///" & App.Ctl(Of String)("KickHtmlPath")}, Opened(1))
        Assert.Contains("name=""url"" value=""../webmail/wml010.do?wmlViewAccount=1""", KickPage)
    End Sub

    <Fact>
    Public Sub TrayItemsOpenTheServerPagesInTheChosenBrowser()
        Licensed()
        ' Each click rewrites the kick page and adds one line to the browser log.
        Dim pages = {("SCH", "../schedule/sch010.do"), ("WML", "../webmail/wml010.do")}
        For i = 0 To pages.Length - 1
            App.Ctl(Of ToolStripMenuItem)("tsmAccessGs_" & pages(i).Item1).PerformClick()
            Assert.Contains($"name=""url"" value=""{pages(i).Item2}""", KickPage)
            ' Opened(i + 1) waits for the i-th click's line, then line i is compared.
            Assert.Equal("file:///" & App.Ctl(Of String)("KickHtmlPath"), Opened(i + 1)(i))
        Next
    End Sub

    <Fact>
    Public Sub VersionButtonShowsTheVersionAndItsLinkGoesToTheOpener()
        Start()
        Dim shown As String() = Nothing
        ' The version dialog is read, its link clicked, then it is closed.
        Using d As New DialogDriver(DialogDriver.On(Of VERINFO)(Sub(f)
                                                                    shown = {f.Controls.Find("lblVersion", True).Single.Text, f.Controls.Find("llbURL", True).Single.Text}
                                                                    ClickLink(f)
                                                                    f.Close()
                                                                End Sub))
            App.Click("btnVersion")
        End Using
        Assert.Equal("Ver." & TokenManager.VersionString, shown(0))
        ' The version link goes to the desktop opener, not the chosen browser.
        Assert.Equal({shown(1)}, Opened(1, "opened.log"))
    End Sub

    <Fact>
    Public Sub LogButtonOpensTheLogFolder()
        Start()
        App.Click("btnLog")
        ' The log folder opens through the desktop opener.
        Assert.Equal({Gs_Cmn.DirSystemLog}, Opened(1, "opened.log"))
    End Sub

    <Fact>
    Public Sub WebMailAccountMovedOutOfTheNoticesIsSavedAndReadBack()
        ' A name with a single quote and double quotes checks that the saved account text reads
        ' back whole.
        Const Quoted As String = "o'hara ""sales""@example.invalid"
        ' The seed's second web-mail account gets the quoted name.
        Licensed(Sub(row) row.DMA_WMAIL = 1, Sub(u) u.WebMail(1).Name = Quoted)
        Dim notice = App.Ctl(Of ListBox)("lbxNotice"), unNotice = App.Ctl(Of ListBox)("lbxUnNotice")
        Assert.Equal({"yamada@example.invalid", Quoted}, Texts(notice))
        Assert.Empty(Texts(unNotice))

        App.Click("btn08_WML")
        notice.SetSelected(1, True)
        ' Moves the selected second account out of the notified list.
        App.Click("btnUnNotice")
        Assert.Equal({Quoted}, Texts(unNotice))
        ' The save meets a licence dialog, which is closed.
        Using d As New DialogDriver(DialogDriver.On(Of LicenseErrorDialog)(Sub(f) f.Close()))
            App.Click("btnSave")
        End Using
        Assert.Contains("o'hara", MainWindow.Saved.DMA_WMACC)

        ' The next fetch reads the saved accounts back; only the notified one is counted.
        FileWindow.Set(App.Window, "IsLicenced", True)
        ' Seven unread on the excluded account must not change the count.
        App.Gs.Server.Users("yamada").WebMail(1).Unread = 7
        Fetch()
        Assert.True(App.Run(Of Boolean)("GetGsData", Mode(512), False))
        Assert.Equal({"yamada@example.invalid"}, Texts(notice))
        Assert.Equal({Quoted}, Texts(unNotice))
        ' The web-mail count is 4, from account 1 alone.
        Assert.Equal(4, App.Ctl(Of Dictionary(Of String, Integer))("RemindPlugins")("webmail"))
    End Sub

    <Fact>
    Public Sub StartWithTheSystemWritesAndRemovesTheRunEntry()
        Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"
        ' Main registers the downloader beside the program (here the test runner's folder) when it is there.
        Dim downloader = IO.Path.Combine(Application.StartupPath, "Downloader.exe"), copied = Not IO.File.Exists(downloader)
        If copied Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Downloader.exe"), downloader)
        ' Removes any leftover value so the test starts with no entry.
        Registry.CurrentUser.CreateSubKey(RunKey).DeleteValue("CrossRide", False)
        Try
            Start()
            ' One licence dialog answer for each of the two saves.
            Using d As New DialogDriver(DialogDriver.On(Of LicenseErrorDialog)(Sub(f) f.Close()), DialogDriver.On(Of LicenseErrorDialog)(Sub(f) f.Close()))
                App.Ctl(Of RadioButton)("rbnSTUP1").Checked = True
                App.Click("btnSave")
                ' The entry is the quoted downloader path followed by the STARTUP argument.
                Assert.Equal($"""{downloader}"" STARTUP", Registry.CurrentUser.OpenSubKey(RunKey).GetValue("CrossRide"))
                Assert.Equal(1, MainWindow.Saved.DMA_STRUP)
                Assert.True(App.Ctl(Of RadioButton)("rbnSTUP1").Checked)

                App.Ctl(Of RadioButton)("rbnSTUP2").Checked = True
                App.Click("btnSave")
                ' Choosing the other option and saving removes the value entirely.
                Assert.Null(Registry.CurrentUser.OpenSubKey(RunKey).GetValue("CrossRide"))
                Assert.Equal(0, MainWindow.Saved.DMA_STRUP)
            End Using
        Finally
            ' Runs even on failure, so no entry stays in the user's Run key.
            Registry.CurrentUser.CreateSubKey(RunKey).DeleteValue("CrossRide", False)
            If copied Then IO.File.Delete(downloader)
        End Try
    End Sub

    <Fact>
    Public Sub LicenceDialogLinkOpensTheSupportAddress()
        Dim link As String = Nothing
        ' The link text is captured, then clicked before the dialog is closed.
        Start(onLicence:=Sub(f)
                             link = f.Controls.Find("llbURL", True).Single.Text
                             ClickLink(f)
                         End Sub)
        Assert.Equal("https://support.example/", link)
        ' The licence link goes to the desktop opener.
        Assert.Equal({link}, Opened(1, "opened.log"))
    End Sub
End Class
