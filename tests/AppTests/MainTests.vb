''' <summary>
''' The main window's start, settings, connection test, data fetch and login.
''' </summary>
Public Class MainTests

    ''' <summary>
    ''' Returns a DialogDriver handler that closes a LicenseErrorDialog as soon as it opens. Each
    ''' licence check a test expects needs one such handler, and d.Seen lists the dialog types the
    ''' handlers met, in order.
    ''' </summary>
    Private Shared Function CloseLicenceDialog() As KeyValuePair(Of Type, Action(Of Form))
        Return DialogDriver.On(Of LicenseErrorDialog)(Sub(f) f.Close())
    End Function

    <Fact>
    Public Sub StartsWithoutSettingsFileShowingTheSettings()
        ' No user is passed, so the constructor deletes DataXml and writes none; Load finds no
        ' settings and leaves the window shown, the URL box empty, saving disabled and IsLicenced
        ' False.
        Using main As New MainWindow
            Assert.True(main.Window.Visible)
            Assert.Equal("", main.Ctl(Of TextBox)("txbURL2").Text)
            Assert.False(main.Ctl(Of Button)("btnSave").Enabled)
            Assert.False(FileWindow.Get(Of Boolean)(main.Window, "IsLicenced"))
        End Using
    End Sub

    <Fact>
    Public Sub StartsWithSettingsFileLogsInAndMeetsTheLicenceCheck()
        ' The server in Gs refuses the licence, so exactly one LicenseErrorDialog is expected and
        ' IsLicenced stays False even though the login itself succeeds.
        Using d As New DialogDriver(CloseLicenceDialog())
            ' Passing a seed user writes that user's settings file before Reopen, so Load reads
            ' URL, user and password from it and logs in.
            Using main As New MainWindow("yamada")
                Assert.Equal({GetType(LicenseErrorDialog)}, d.Seen)
                Assert.Equal(main.Gs.Address, main.Ctl(Of TextBox)("txbURL2").Text)
                ' The label shows the display name the server returned for the logged-in user, not
                ' the typed ID.
                Assert.Equal("山田 太郎", main.Ctl(Of Label)("lblUserName").Text)
                Assert.False(FileWindow.Get(Of Boolean)(main.Window, "IsLicenced"))
                Assert.False(main.Ctl(Of Button)("btnFileManager").Visible)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Records the text of the message box's lblMsgText label, then clicks the given button
    ''' (btnMsgOpt1 by default). Single throws if the label is missing or duplicated. Texts collect
    ''' in the order the boxes appear.
    ''' </summary>
    Private Shared Function Answer(texts As List(Of String), Optional button As String = "btnMsgOpt1") As KeyValuePair(Of Type, Action(Of Form))
        Return DialogDriver.On(Of MessageBoxEx)(Sub(f)
                                                    texts.Add(f.Controls.Find("lblMsgText", True).Single.Text)
                                                    DialogDriver.Click(f, button)
                                                End Sub)
    End Function

    ''' <summary>
    ''' Only sets the connection boxes; nothing reaches the file until btnSave or btnOK is clicked.
    ''' </summary>
    Private Shared Sub Type(main As MainWindow, url2 As String, user As String, password As String)
        main.Ctl(Of TextBox)("txbURL2").Text = url2
        main.Ctl(Of TextBox)("txbIDUSR").Text = user
        main.Ctl(Of TextBox)("txbPSWRD").Text = password
    End Sub

    <Fact>
    Public Sub ConnectionTestUsesTypedValuesAndMeetsTheLicenceCheck()
        Using main As New MainWindow
            Type(main, main.Gs.Address, "yamada", "yamada01")
            ' The driver wraps only this click, so only a dialog opened by the connection test is
            ' handled here.
            Using d As New DialogDriver(CloseLicenceDialog())
                main.Click("btnConnTest")
                Assert.Equal({GetType(LicenseErrorDialog)}, d.Seen)
            End Using
            ' The True index is the connection-test slot of the form's own TokenManager. The login
            ' result lands there, while main.Session's False slot and the file stay empty.
            Assert.Equal("山田 太郎", main.Ctl(Of TokenManager)("TokenManager").UserName(True))
            ' Typed, not saved: the main session and the file are untouched.
            Assert.Equal("", main.Session.GSessionURL(False))
            ' The constructor deleted DataXml, so its absence shows the connection test wrote
            ' nothing.
            Assert.False(IO.File.Exists(MainWindow.DataXml))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionTestWithWrongPasswordSaysItFailed()
        Using main As New MainWindow
            Type(main, main.Gs.Address, "yamada", "wrong")
            Dim texts As New List(Of String)
            ' The refused login shows one message box, whose text Answer records.
            Using d As New DialogDriver(Answer(texts))
                main.Click("btnConnTest")
            End Using
            Assert.Equal({"ユーザIDまたはパスワードが不正です。"}, texts)
        End Using
    End Sub

    <Fact>
    Public Sub SaveButtonWritesTheTypedSettingsAndTheyLoadBack()
        Using main As New MainWindow
            Type(main, main.Gs.Address, "yamada", "yamada01")
            main.Ctl(Of RadioButton)("rbnPROX3").Checked = True
            main.Ctl(Of TextBox)("txbPRADD").Text = "proxy.example"
            main.Ctl(Of TextBox)("txbPRPOR").Text = "3128"
            main.Ctl(Of TextBox)("txbDTTUT1").Text = "15"
            main.Ctl(Of CheckBox)("cbxFGTUT2").Checked = True
            main.Ctl(Of TextBox)("txbDTTUT2").Text = "5"
            main.Ctl(Of RadioButton)("rbnPROX2").Checked = True
            ' Editing the settings enabled btnSave; a successful save disables it again.
            Assert.True(main.Ctl(Of Button)("btnSave").Enabled)
            ' Saving logs in and runs the licence check, so one licence dialog has to be closed.
            Using d As New DialogDriver(CloseLicenceDialog())
                main.Click("btnSave")
            End Using
            Assert.False(main.Ctl(Of Button)("btnSave").Enabled)
            Dim row = MainWindow.Saved()
            Assert.Equal({main.Gs.Address, "yamada", "1", "proxy.example", "3128", "15", "5", "1"},
                         {row.DMA_URL2, row.DMA_IDUSR, row.DMA_PROXY.ToString, row.DMA_PRADD, row.DMA_PRPOR, row.DMA_DTTUT1.ToString, row.DMA_DTTUT2.ToString, row.DMA_FGTUT2.ToString})
            Assert.DoesNotContain("yamada01", IO.File.ReadAllText(MainWindow.DataXml))
            Assert.Equal("山田 太郎", main.Ctl(Of Label)("lblUserName").Text)
            Using d As New DialogDriver(CloseLicenceDialog())
                ' Reopen disposes the window and creates a new Main, like a program restart that
                ' reads the file as now saved.
                main.Reopen()
            End Using
            Assert.Equal("yamada01", main.Ctl(Of TextBox)("txbPSWRD").Text)
            Assert.Equal("15", main.Ctl(Of TextBox)("txbDTTUT1").Text)
            Assert.True(main.Ctl(Of RadioButton)("rbnPROX2").Checked)
        End Using
    End Sub

    ''' <summary>
    ''' Parses names into Main's non-public nested GetDataMode enum. Enum.Parse combines a comma
    ''' list as flags, so Mode("UserInfo", "Plugin") parses "UserInfo,Plugin". An unknown name
    ''' throws.
    ''' </summary>
    Private Shared Function Mode(ParamArray names As String()) As Object
        Return [Enum].Parse(GetType(Main).GetNestedType("GetDataMode", Reflection.BindingFlags.NonPublic), String.Join(",", names))
    End Function

    ''' <summary>The settings file of a seed user read as Load reads it, without Load's own fetch.</summary>
    Private Shared Sub LoadSettings(main As MainWindow, user As String, Optional configure As Action(Of Config.MainRow) = Nothing)
        ' The constructor already ran Load with no file. Calling LoadFromXml after writing fills
        ' the form from this file without the fetch that Load would start.
        main.WriteSettings(user, configure)
        main.Call("LoadFromXml")
    End Sub

    <Fact>
    Public Sub SaveRefusesMissingProxyAndReminderValuesWithTheirMessages()
        Using main As New MainWindow
            Type(main, main.Gs.Address, "yamada", "yamada01")
            Dim texts As New List(Of String)
            ' Each action clears the previous refusal and triggers the next one. Checking rbnPROX3
            ' leaves the address missing; the address leaves the port missing; the port is filled
            ' but txbDTTUT1 is cleared; then txbDTTUT1 and the checked txbDTTUT3 are both 5, a
            ' duplicate.
            Dim cases As Action() = {
                Sub() main.Ctl(Of RadioButton)("rbnPROX3").Checked = True,
                Sub() main.Ctl(Of TextBox)("txbPRADD").Text = "proxy.example",
                Sub()
                    main.Ctl(Of TextBox)("txbPRPOR").Text = "3128"
                    main.Ctl(Of TextBox)("txbDTTUT1").Text = ""
                End Sub,
                Sub()
                    main.Ctl(Of TextBox)("txbDTTUT1").Text = "5"
                    main.Ctl(Of CheckBox)("cbxFGTUT3").Checked = True
                    main.Ctl(Of TextBox)("txbDTTUT3").Text = "5"
                End Sub}
            ' Each save is clicked under its own driver. The four recorded texts therefore match
            ' the four cases in order.
            For Each c In cases
                c()
                Using d As New DialogDriver(Answer(texts))
                    main.Click("btnSave")
                End Using
            Next
            Assert.Equal({"プロキシのアドレスを入力してください。", "プロキシのポートを入力してください。",
                          "リマインダーの通知時間を設定してください。", "リマインダーの通知時間に重複があります。"}, texts)
            ' None of the refused saves wrote the file.
            Assert.False(IO.File.Exists(MainWindow.DataXml))
        End Using
    End Sub

    <Fact>
    Public Sub ChangingTheUserAsksForLoginAgain()
        ' Two licence dialogs are expected: one from the start-up login and one from the login
        ' after the user is changed.
        Using d As New DialogDriver(CloseLicenceDialog(), CloseLicenceDialog())
            Using main As New MainWindow("yamada")
                Type(main, main.Gs.Address, "sato", "sato01")
                main.Click("btnSave")
                Assert.Equal("佐藤 次郎", main.Ctl(Of Label)("lblUserName").Text)
                ' The token now held by the main session maps to the new user on the server, so
                ' saving a different ID logged in afresh.
                Assert.Equal("sato", main.Gs.Server.Tokens(main.Session.Token(False)).UserId)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub OkSavesAndHidesCancelHidesAndPutsTheSavedSettingsBack()
        Using d As New DialogDriver(CloseLicenceDialog(), CloseLicenceDialog())
            Using main As New MainWindow("yamada")
                main.Ctl(Of TextBox)("txbDTTUT1").Text = "10"
                ' btnOK saves and hides the window; the saved row holds the new reminder value 10.
                main.Click("btnOK")
                Assert.False(main.Window.Visible)
                Assert.Equal(10, MainWindow.Saved().DMA_DTTUT1)

                ' Shows the window again so that it can be edited and cancelled.
                main.Call("SwitchActiveStatus", True)
                main.Ctl(Of TextBox)("txbDTTUT1").Text = "20"
                ' Cancel hides the window and puts the saved value back, here 20 back to 10,
                ' leaving btnSave disabled since nothing differs from the file.
                main.Click("btnCancel")
                Assert.False(main.Window.Visible)
                Assert.Equal("10", main.Ctl(Of TextBox)("txbDTTUT1").Text)
                Assert.False(main.Ctl(Of Button)("btnSave").Enabled)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub FetchBehindTheLicenceFillsPluginsScheduleAccountsAndCounts()
        Using main As New MainWindow
            LoadSettings(main, "yamada", Sub(row)
                                             row.DMA_SMAIL = 1
                                             row.DMA_KAIRA = 1
                                             row.DMA_WMAIL = 1
                                             ' Account 2 is saved as not notified.
                                             row.DMA_WMACC = "<DocumentElement><Result><WacSid>2</WacSid><WacName>sales@example.invalid</WacName></Result></DocumentElement>"
                                         End Sub)
            ' Forcing IsLicenced lets GetGsData run its requested parts without a licence dialog.
            FileWindow.Set(main.Window, "IsLicenced", True)
            Assert.True(main.Run(Of Boolean)("GetGsData", Mode("UserInfo", "Plugin", "Schedule", "RemindCheck"), False))

            ' The keys are sorted so the assertion does not depend on the order the server lists
            ' plugins.
            Assert.Equal({"bulletin", "circular", "file", "ringi", "schedule", "smail", "webmail", "zaiseki"}, main.Ctl(Of Dictionary(Of String, CustomButton))("UsablePlugins").Keys.OrderBy(Function(k) k))
            ' The all-day group entry has no time to remind of.
            Assert.Equal({"定例会議", "来客対応"}, main.Ctl(Of List(Of ScheduleItem))("ScheduleList").Select(Function(i) i.Title))
            Dim accounts = main.Ctl(Of DataTable)("WebMailAccounts")
            ' Each row is shown as "WacSid:NoticeFlg". Account 2, the one listed in DMA_WMACC,
            ' gets NoticeFlg 1; account 1, absent there, gets 0.
            Assert.Equal({"1:0", "2:1"}, accounts.AsEnumerable.Select(Function(r) $"{r("WacSid")}:{r("NoticeFlg")}"))
            ' Notices are on for short mail, circular and web mail (only the notified account counts).
            Assert.Equal({"circular:1", "smail:3", "webmail:4"}, main.Ctl(Of Dictionary(Of String, Integer))("RemindPlugins").Select(Function(p) $"{p.Key}:{p.Value}").OrderBy(Function(p) p))

            ' These calls apply the fetched plugins to the window; afterwards the short-mail
            ' button and the file-manager menu item are shown.
            main.Call("DisplayUsablePages")
            main.Call("SetEnabledContextMenu", True)
            Assert.True(main.Ctl(Of CustomButton)("btn04_SML").Visible)
            Assert.True(main.Ctl(Of ToolStripMenuItem)("tsmOpenFileManager").Available)
        End Using
    End Sub

    <Fact>
    Public Sub EachDataModeFetchesOnlyItsPart()
        Using main As New MainWindow
            LoadSettings(main, "yamada", Sub(row) row.DMA_SMAIL = 1)
            FileWindow.Set(main.Window, "IsLicenced", True)
            ' The dictionary is fetched once here and read again after the second fetch. It is
            ' therefore filled in place, not replaced.
            Dim counts = main.Ctl(Of Dictionary(Of String, Integer))("RemindPlugins")

            ' Plugin alone does not fetch the user, leaving UserSID at the -1 the constructor set,
            ' and it fills no counts or web mail accounts.
            main.Run(Of Boolean)("GetGsData", Mode("Plugin"), False)
            Assert.Equal(-1, main.Session.UserSID(False))
            Assert.Empty(counts)
            Assert.Null(main.Ctl(Of DataTable)("WebMailAccounts"))

            ' With 5 unread short mails on the server, RemindSML fetches just that count and
            ' leaves the schedule list empty.
            main.Gs.Server.Users("yamada").Unread("smail") = 5
            main.Run(Of Boolean)("GetGsData", Mode("RemindSML"), False)
            Assert.Equal({"smail:5"}, counts.Select(Function(p) $"{p.Key}:{p.Value}"))
            Assert.Empty(main.Ctl(Of List(Of ScheduleItem))("ScheduleList"))
        End Using
    End Sub

    <Fact>
    Public Sub LicenceRefusalStopsTheFetchBehindIt()
        Using main As New MainWindow
            LoadSettings(main, "yamada")
            ' IsLicenced starts True, but RefreshData includes a licence check the server refuses.
            ' The flag drops to False and no plugin is filled, although GetGsData still returns
            ' True.
            FileWindow.Set(main.Window, "IsLicenced", True)
            Assert.True(main.Run(Of Boolean)("GetGsData", Mode("RefreshData"), False))
            Assert.False(FileWindow.Get(Of Boolean)(main.Window, "IsLicenced"))
            Assert.Empty(main.Ctl(Of Dictionary(Of String, CustomButton))("UsablePlugins"))
        End Using
    End Sub

    <Fact>
    Public Sub OneTimePasswordLoginRefusesAWrongCodeThenTakesTheRightOne()
        Using main As New MainWindow
            ' This seed user's login asks for a one-time password, which the server mails and
            ' keeps as LastOtp.
            LoadSettings(main, "suzuki")
            Dim texts As New List(Of String), dialogs As New List(Of Form), answered As New List(Of Boolean)
            ' A connection test's request while the dialog is open is not held up by the login.
            main.Session.GSessionURL(True) = main.Session.GSessionURL(False)
            main.Session.UserID(True) = "yamada"
            main.Session.Password(True) = "yamada01"
            ' Typed as keys, so the code the server mails has to fit the box.
            Dim code = Sub(f As Form, wrong As Boolean)
                           Dim otp = main.Gs.Server.Users("suzuki").LastOtp
                           dialogs.Add(f)
                           ' Sends a connection-test-slot request from a worker thread while the
                           ' dialog is open. Wait returns True only if it finishes within 10
                           ' seconds, and that result is kept in answered.
                           answered.Add(Task.Run(Sub() main.Session.GetResponse(main.Session.CreateDefaultArgument("api/user/whoami.do?", "GetGSUser", "", True), "", False, False, True)).Wait(10000))
                           ' The wrong code is (otp + 1) Mod 10000 in four digits, so it always
                           ' differs and still fits the box: 9999 becomes 0000, 0042 becomes 0043.
                           DialogDriver.Type(f, "txtOnetimePass", If(wrong, (CInt(otp) + 1) Mod 10000, CInt(otp)).ToString("0000"))
                           DialogDriver.Click(f, "btnAuthenticate")
                       End Sub
            ' Handlers are used in this order: the first dialog gets a wrong code, the server's
            ' refusal shows in a message box, and the next dialog gets the right code.
            Using d As New DialogDriver(DialogDriver.On(Of OneTimePassDialog)(Sub(f) code(f, True)),
                                        Answer(texts),
                                        DialogDriver.On(Of OneTimePassDialog)(Sub(f) code(f, False)))
                Assert.True(main.Run(Of Boolean)("GetGsData", Mode("UserInfo"), False))
                Assert.Equal(3, d.Seen.Count)
            End Using
            ' The wrong code is refused with the server's message and the same dialog stays for another try.
            Assert.Equal({"The one-time password is wrong."}, texts)
            ' The dialog handled second is the same instance as the first, not a new one.
            Assert.Same(dialogs(0), dialogs(1))
            Assert.Equal({True, True}, answered)
            ' The login completed into the main session, which now holds this user's display name.
            Assert.Equal("鈴木 花子", main.Session.UserName(False))
        End Using
    End Sub

    <Fact>
    Public Sub PresenceIsSentAndKeptAndTheLogoutOneAtShutdown()
        Using main As New MainWindow
            LoadSettings(main, "yamada", Sub(row)
                                             ' DMA_LOGOUT 1, with DMA_KBZAI_LOU and DMA_NMCOM_LOU,
                                             ' sets the presence status and comment that shutdown
                                             ' sends.
                                             row.DMA_LOGOUT = 1
                                             row.DMA_KBZAI_LOU = 2
                                             row.DMA_NMCOM_LOU = "退社"
                                         End Sub)
            FileWindow.Set(main.Window, "IsLicenced", True)
            ' UserInfo and Plugin are fetched first, so the window knows the user whose presence
            ' it updates.
            main.Run(Of Boolean)("GetGsData", Mode("UserInfo", "Plugin"), False)
            Dim user = main.Gs.Server.Users("yamada")

            ' Status 0 with the comment reaches the server's record for the user, as the next line
            ' reads it back.
            Assert.True(main.Run(Of Boolean)("UpdateZaiStatusAsync", 0, 0, "会議中", "", True))
            Assert.Equal({"0", "会議中"}, {user.Status.ToString, user.Comment})

            ' A FormClosing for a Windows shutdown sends the logout presence, status 2 with its
            ' comment.
            main.Call("Main_FormClosing", main.Window, New FormClosingEventArgs(CloseReason.WindowsShutDown, False))
            Assert.Equal({"2", "退社"}, {user.Status.ToString, user.Comment})
        End Using
    End Sub

    <Fact>
    Public Sub TrayDoubleClickAndMenuShowTheWindowAndTheTitleDragsIt()
        Using main As New MainWindow
            ' SwitchActiveStatus False hides the window; both the tray double-click and the
            ' tsmActivateMain item bring it back.
            main.Call("SwitchActiveStatus", False)
            main.Call("NicNotify_DoubleClick", Nothing, EventArgs.Empty)
            Assert.True(main.Window.Visible)
            main.Call("SwitchActiveStatus", False)
            main.Call("CmsMain_ItemClicked", Nothing, New ToolStripItemClickedEventArgs(main.Ctl(Of ToolStripMenuItem)("tsmActivateMain")))
            Assert.True(main.Window.Visible)

            Dim start = main.Window.Location
            ' Down at (10, 5), move to (30, 15): the window moves by the difference, 20 right and
            ' 10 down.
            main.Call("Main_MouseDown", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
            main.Call("Main_MouseMove", Nothing, New MouseEventArgs(MouseButtons.Left, 0, 30, 15, 0))
            main.Call("Main_MouseUp", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 30, 15, 0))
            Assert.Equal(New Point(start.X + 20, start.Y + 10), main.Window.Location)
        End Using
    End Sub

    <Fact>
    Public Sub ExitAsksForConfirmationOnlyWhenLicensed()
        Using main As New MainWindow
            ' When licensed, the exit button asks first. The handler records the box's title and
            ' closes it unanswered, so the window stays.
            FileWindow.Set(main.Window, "IsLicenced", True)
            Dim texts As New List(Of String)
            Using d As New DialogDriver(DialogDriver.On(Of MessageBoxEx)(Sub(f)
                                                                             texts.Add(f.Text)
                                                                             f.Close()
                                                                         End Sub))
                main.Ctl(Of Button)("btnShutdown").PerformClick()
            End Using
            Assert.Single(texts)
            Assert.True(main.Window.Visible)

            ' Unlicensed, no box is shown. Exiting either disposes or hides the window, and both
            ' count.
            FileWindow.Set(main.Window, "IsLicenced", False)
            main.Ctl(Of Button)("btnShutdown").PerformClick()
            Assert.True(main.Window.IsDisposed OrElse Not main.Window.Visible)
        End Using
    End Sub
End Class
