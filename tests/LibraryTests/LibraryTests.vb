Imports System.IO

''' <summary>
''' The library's rules and controls the program's jobs rest on: server error parsing, data conversion,
''' sizes, the log, list ordering, relaying controls and the dialogs.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' Turning AutoInstall off keeps WinForms from installing its synchronization context when
    ''' controls are created on the test thread. NewDir runs once, before any test here, so no log
    ''' the library writes lands in the runner's folder.
    ''' </summary>
    Shared Sub New()
        Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
        TestLog.NewDir()
    End Sub

    ''' <summary>Reaches Gs_Web's parsing of server replies.</summary>
    Private Class Reply
        Inherits Gs_Web
        ''' <summary>
        ''' HandleCommonMessage is reached through a class that inherits Gs_Web. It returns nothing,
        ''' so the tests judge a reply only by whether it throws and by what.
        ''' </summary>
        Public Shared Sub Check(xml As String)
            HandleCommonMessage(xml)
        End Sub
    End Class

    <Fact>
    Public Sub ServerErrorsBecomeTheirExceptions()
        ' An Errors reply with this Ecode becomes GsApiTokenException, which carries both the code
        ' and the message text.
        Dim token = Assert.Throws(Of GsApiTokenException)(Sub() Reply.Check("<?xml version=""1.0""?><Errors><Message>expired</Message><Ecode>error.timeover.token</Ecode></Errors>"))
        Assert.Equal("error.timeover.token", token.Ecode)
        Assert.Equal("expired", token.Message)

        ' With no Ecode, each Message element is joined with Environment.NewLine into the text of
        ' a plain GsApiException.
        Dim plain = Assert.Throws(Of GsApiException)(Sub() Reply.Check("<?xml version=""1.0""?><Errors><Message>locked</Message><Message>by sato</Message></Errors>"))
        Assert.Equal("locked" & Environment.NewLine & "by sato", plain.Message)

        ' Assert.Throws needs this exact type: a lone message with this text is turned into
        ' GsApiUnexpectedException rather than a plain GsApiException.
        Assert.Throws(Of GsApiUnexpectedException)(Sub() Reply.Check("<?xml version=""1.0""?><Errors><Message>予測不能な例外です</Message></Errors>"))
        ' A ResultSet reply is no error, so Check returns without throwing.
        Reply.Check("<?xml version=""1.0""?><ResultSet><Result>OK</Result></ResultSet>")
    End Sub

    <Fact>
    Public Sub RepliesConvertToTables()
        ' The second Result has an empty FdrName, and it still becomes a row of its own.
        Const xml As String = "<?xml version=""1.0""?><ResultSet TotalCount=""2""><Result><FdrSid>5</FdrSid><FdrName>a</FdrName></Result><Result><FdrSid>6</FdrSid><FdrName></FdrName></Result></ResultSet>"
        ' The third argument names the returned table.
        Dim table = Gs_Web.ConvertToDataTable(xml, "Result", "DirTree_5")
        Assert.Equal("DirTree_5", table.TableName)
        ' Element text comes back as strings, in document order.
        Assert.Equal({"5", "6"}, table.AsEnumerable.Select(Function(r) r.Field(Of String)("FdrSid")))
        ' No element is named Dir, so the result is Nothing rather than an empty table.
        Assert.Null(Gs_Web.ConvertToDataTable(xml, "Dir"))
        ' The root's TotalCount attribute becomes a string column of the ResultSet table.
        Assert.Equal("2", Gs_Web.ConvertToDataSet(xml).Tables("ResultSet").Rows(0)("TotalCount"))
    End Sub

    <Fact>
    Public Sub FileSizesShowRoundedUpInTheirUnit()
        ' 1500 bytes is 1500 / 1024 ≈ 1.46 KB, which rounds up to 2. The default unit and format
        ' give " 2KB", and zero stays " 0KB".
        Assert.Equal(" 2KB", Gs_Cmn.GetDisplayFileSize(1500))
        Assert.Equal(" 0KB", Gs_Cmn.GetDisplayFileSize(0))
        ' 1048577 bytes is 1024.001 KB, which rounds up to 1,025 and is shown with a group
        ' separator. With False there is no leading space.
        Assert.Equal("1,025KB", Gs_Cmn.GetDisplayFileSize(1048577, FileSizeUnit.KB, False))
        ' Exactly ten MiB does not round up.
        Assert.Equal("10MB", Gs_Cmn.GetDisplayFileSize(10 * 1048576L, FileSizeUnit.MB, False))
    End Sub

    <Fact>
    Public Sub NewDayLogReplacesTheOldestOfTen()
        ' A fresh folder means only the files written here take part in the count.
        Dim dir = TestLog.NewDir()
        Dim oldest = Path.Combine(dir, "GSCrossRide_20000101.log")
        ' The pause makes the oldest file's write time more than a second earlier than the other
        ' nine, so it is the oldest by time as well as by name.
        File.WriteAllText(oldest, "")
        Threading.Thread.Sleep(1100)
        ' The format 00 pads i, giving names for the 2nd to the 10th, so there are ten logs before
        ' today's.
        For i = 2 To 10 : File.WriteAllText(Path.Combine(dir, $"GSCrossRide_200001{i:00}.log"), "") : Next

        ' Writing today's log adds a dated file. With ten already present the oldest is removed,
        ' leaving ten.
        Gs_Cmn.WriteLog("today")
        Assert.False(File.Exists(oldest))
        Assert.Equal(10, Directory.GetFiles(dir).Length)
        Assert.True(File.Exists(Path.Combine(dir, $"GSCrossRide_{Now:yyyyMMdd}.log")))
    End Sub

    <Fact>
    Public Sub ErrorsAndExceptionsAreLoggedAsErrors()
        Dim dir = TestLog.NewDir()
        Gs_Cmn.WriteLog("a", LogType.Error)
        Gs_Cmn.WriteLog(New InvalidOperationException("b"), LogType.Exception)
        Gs_Cmn.WriteLog("c", LogType.Warning)
        Dim text = File.ReadAllText(Directory.GetFiles(dir).Single())
        ' The Error message and the Exception entry both carry the ERROR tag: two tags split the
        ' text into three parts.
        Assert.Equal(2, text.Split({"[ ERROR   ] - "}, StringSplitOptions.None).Length - 1)
        Assert.Contains("[ WARNING ] - c", text)
    End Sub

    <Fact>
    Public Sub ListOrdersFoldersFirstAndNumbersByValue()
        Using lv As New ListView
            lv.Columns.Add("name")
            lv.Columns.Add("size", 50, HorizontalAlignment.Right)
            ' The folder row has an empty size and image index 3, and the files have 4.
            Dim item = Function(name As String, size As String, image As Integer)
                           Dim i As New ListViewItemEx With {.Text = name, .ImageIndex = image}
                           i.SubItems.Add(size)
                           Return lv.Items.Add(i)
                       End Function
            Dim items = {item("b.txt", "9", 4), item("dir", "", 3), item("a.txt", "10", 4)}
            ' OrderBy calls the comparer through Comparer(Of Object), so each call reads its
            ' current Column and Order.
            Dim sorted = Function(c As ListViewItemExComparer) items.OrderBy(Function(i) i, Comparer(Of Object).Create(AddressOf c.Compare)).Select(Function(i) i.Text).ToArray

            Dim order As New ListViewItemExComparer With {.Order = SortOrder.Ascending}
            Assert.Equal({"dir", "a.txt", "b.txt"}, sorted(order))
            ' Sizes compare by numeric value: 9 comes before 10, where text order would put "10"
            ' first.
            order.Column = 1
            Assert.Equal({"dir", "b.txt", "a.txt"}, sorted(order))
            ' The same column again turns the order round, folders included.
            order.Column = 1
            Assert.Equal({"a.txt", "b.txt", "dir"}, sorted(order))
        End Using
    End Sub

    <Fact>
    Public Sub RelayingControlsFollowTheCheckedState()
        Dim box As New TextBox, other As New TextBox
        Dim check As New CustomCheckBox With {.Direction = RelayDirection.RightToLeft}
        check.RelayControls.Add(box)
        check.Checked = True
        Assert.False(box.Enabled)
        check.Checked = False
        Assert.True(box.Enabled)

        Dim radio As New CustomRadioButton
        radio.RelayControls.Add(other)
        ' Setting Direction on an unchecked radio button applies the state at once, with no change
        ' of Checked.
        radio.Direction = RelayDirection.LeftToRight
        Assert.False(other.Enabled)
        radio.Checked = True
        Assert.True(other.Enabled)
    End Sub

    <Fact>
    Public Sub MessageBoxReturnsTheButtonAndTheOption()
        ' optResult can only become True if ShowMessageBoxEx takes it by reference.
        Dim optResult As Boolean
        ' The driver exists before the call, so its timer is already running when the modal loop
        ' starts. The step ticks the option box, then clicks the second button.
        Using New DialogDriver(DialogDriver.On(Of MessageBoxEx)(Sub(f)
                                                                      DirectCast(f.Controls.Find("cbxOpCheck", True).Single(), CheckBox).Checked = True
                                                                      DialogDriver.Click(f, "btnMsgOpt2")
                                                                  End Sub))
            ' In this dialog, the second button answers No.
            Assert.Equal(DialogResult.No, Gs_Cmn.ShowMessageBoxEx(Nothing, "Delete?", "確認", MessageBoxIcon.Question, "Do not ask again", optResult))
        End Using
        Assert.True(optResult)
    End Sub

    <Fact>
    Public Sub InputBoxRefusesAnEmptyName()
        ' The input box outlives the driver, so its Result can still be read after the dialog has
        ' closed.
        Using input As New InputBoxEx("Folder name", True)
            ' Order matters: OK on the empty box brings up a MessageBoxEx, which is dismissed, and
            ' the same input box then gets a name.
            Using driver As New DialogDriver(
                DialogDriver.On(Of InputBoxEx)(Sub(f) DialogDriver.Click(f, "btnOK")),
                DialogDriver.On(Of MessageBoxEx)(Sub(f) DialogDriver.Click(f, "btnMsgOpt1")),
                DialogDriver.On(Of InputBoxEx)(Sub(f)
                                                   DialogDriver.SetText(f, "txbResult", "reports")
                                                   DialogDriver.Click(f, "btnOK")
                                               End Sub))
                ' ShowDialog returns only after the third step, because the first OK did not close
                ' the box.
                Assert.Equal(DialogResult.OK, input.ShowDialog())
                Assert.Equal({GetType(InputBoxEx), GetType(MessageBoxEx), GetType(InputBoxEx)}, driver.Seen)
            End Using
            Assert.Equal("reports", input.Result)
        End Using
    End Sub
End Class
