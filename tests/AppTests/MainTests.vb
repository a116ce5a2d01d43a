''' <summary>
''' The main window's start, settings, connection test, data fetch and login (issues: app start, main window).
''' </summary>
Public Class MainTests

    Private Shared Function CloseLicenceDialog() As KeyValuePair(Of Type, Action(Of Form))
        Return DialogDriver.On(Of LicenseErrorDialog)(Sub(f) f.Close())
    End Function

    <Fact>
    Public Sub StartsWithoutSettingsFileShowingTheSettings()
        Using main As New MainWindow
            Assert.True(main.Window.Visible)
            Assert.Equal("", main.Ctl(Of TextBox)("txbURL2").Text)
            Assert.False(main.Ctl(Of Button)("btnSave").Enabled)
            Assert.False(FileWindow.Get(Of Boolean)(main.Window, "IsLicenced"))
        End Using
    End Sub

    <Fact>
    Public Sub StartsWithSettingsFileLogsInAndMeetsTheLicenceCheck()
        Using d As New DialogDriver(CloseLicenceDialog())
            Using main As New MainWindow("yamada")
                Assert.Equal({GetType(LicenseErrorDialog)}, d.Seen)
                Assert.Equal(main.Gs.Address, main.Ctl(Of TextBox)("txbURL2").Text)
                Assert.Equal("山田 太郎", main.Ctl(Of Label)("lblUserName").Text)
                Assert.False(FileWindow.Get(Of Boolean)(main.Window, "IsLicenced"))
                Assert.False(main.Ctl(Of Button)("btnFileManager").Visible)
            End Using
        End Using
    End Sub

    Private Shared Function Answer(texts As List(Of String), Optional button As String = "btnMsgOpt1") As KeyValuePair(Of Type, Action(Of Form))
        Return DialogDriver.On(Of MessageBoxEx)(Sub(f)
                                                    texts.Add(f.Controls.Find("lblMsgText", True).Single.Text)
                                                    DialogDriver.Click(f, button)
                                                End Sub)
    End Function

    Private Shared Sub Type(main As MainWindow, url2 As String, user As String, password As String)
        main.Ctl(Of TextBox)("txbURL2").Text = url2
        main.Ctl(Of TextBox)("txbIDUSR").Text = user
        main.Ctl(Of TextBox)("txbPSWRD").Text = password
    End Sub

    <Fact>
    Public Sub ConnectionTestUsesTypedValuesAndMeetsTheLicenceCheck()
        Using main As New MainWindow
            Type(main, main.Gs.Address, "yamada", "yamada01")
            Using d As New DialogDriver(CloseLicenceDialog())
                main.Click("btnConnTest")
                Assert.Equal({GetType(LicenseErrorDialog)}, d.Seen)
            End Using
            Assert.Equal("山田 太郎", main.Ctl(Of TokenManager)("TokenManager").UserName(True))
            ' Typed, not saved: the main session and the file are untouched.
            Assert.Equal("", main.Session.GSessionURL(False))
            Assert.False(IO.File.Exists(MainWindow.DataXml))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionTestWithWrongPasswordSaysItFailed()
        Using main As New MainWindow
            Type(main, main.Gs.Address, "yamada", "wrong")
            Dim texts As New List(Of String)
            Using d As New DialogDriver(Answer(texts))
                main.Click("btnConnTest")
            End Using
            Assert.Single(texts)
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
            Assert.True(main.Ctl(Of Button)("btnSave").Enabled)
            Using d As New DialogDriver(CloseLicenceDialog())
                main.Click("btnSave")
            End Using
            Assert.False(main.Ctl(Of Button)("btnSave").Enabled)
            Dim row = MainWindow.Saved()
            Assert.Equal({main.Gs.Address, "yamada", "1", "proxy.example", "3128", "15", "5", "1"},
                         {row.DMA_URL2, row.DMA_IDUSR, row.DMA_PROXY.ToString, row.DMA_PRADD, row.DMA_PRPOR, row.DMA_DTTUT1.ToString, row.DMA_DTTUT2.ToString, row.DMA_FGTUT2.ToString})
            Assert.Equal("山田 太郎", main.Ctl(Of Label)("lblUserName").Text)
            Using d As New DialogDriver(CloseLicenceDialog())
                main.Reopen()
            End Using
            Assert.Equal("15", main.Ctl(Of TextBox)("txbDTTUT1").Text)
            Assert.True(main.Ctl(Of RadioButton)("rbnPROX2").Checked)
        End Using
    End Sub
End Class
