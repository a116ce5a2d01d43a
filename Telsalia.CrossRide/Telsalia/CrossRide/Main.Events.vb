Imports System.Runtime.InteropServices
Imports Telsalia.LibraryCR
Imports Microsoft.Toolkit.Uwp.Notifications

Namespace Telsalia.CrossRide
    Partial Public Class Main
        Inherits System.Windows.Forms.Form

#Region "クラス定数"
        ''' <summary>
        ''' This is the standard Win32 message number for painting the non-client area.
        ''' </summary>
        Private Const WM_NCPAINT As Integer = &H85
        Protected Const WM_SYSCOMMAND As Integer = &H112
        Protected Const SC_SCREENSAVE As Integer = &HF140
#End Region

#Region "デザイナー変数"
#End Region

#Region "クラス変数"
        Private _ConfigChanged As Boolean = False
#End Region

#Region "クラスコンストラクタ"
        Public Sub New()
            InitializeComponent()

            _TokenManager = New TokenManager With {.Owner = Me}
            _UsablePlugins = New Dictionary(Of String, CustomButton)
            _RemindPlugins = New Dictionary(Of String, Integer)
            _ScheduleList = New List(Of ScheduleItem)
            _ScheduleDialogs = New List(Of ScheduleDialog)
            ' Empty until a settings file is read; SaveToXml adds the row on first save.
            ConfigTable = New Config.MainDataTable

            ' Each menu button owns exactly one page panel. BtnXX_Click relies on this map to show
            ' one page at a time.
            _PageIndexes = New Dictionary(Of CustomButton, Panel) From {
                {btn01_CMN, pnl01_CMN},
                {btn02_ZAI, pnl02_ZAI},
                {btn03_SCH, pnl03_SCH},
                {btn04_SML, pnl04_SML},
                {btn05_CRC, pnl05_CRC},
                {btn06_BBS, pnl06_BBS},
                {btn07_RNG, pnl07_RNG},
                {btn08_WML, pnl08_WML},
                {btn09_FIL, pnl09_FIL}
            }

            ' The panels are moved into pnlContent, so the hidden tab control is only used to lay
            ' out pages in the designer.
            For Each pagePanel As Panel In PageIndexes.Values
                pnlContent.Controls.Add(pagePanel)
            Next

            'タブを非表示にする
            tabContent.Visible = False

            ' If the notification manager is not available, _AvailableToast is set to False and
            ' later toast calls are skipped.
            Try
                ToastNotificationManagerCompat.History.Clear()
                _AvailableToast = True
            Catch ex As Exception
                _AvailableToast = False
            End Try
        End Sub
#End Region

#Region "フォームイベント"
        Private Sub Main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            Try
                ' This is set before anything else so that tray double-clicks are ignored while
                ' the form closes. It is reset only when the user cancels.
                IsClosing = True

                ' Only a close started by the user asks for confirmation. Windows shutdown, task
                ' manager and application exit close without asking.
                If e.CloseReason.Equals(CloseReason.UserClosing) Then
                    nicNotify.ContextMenuStrip.Enabled = False

                    ' Without a licence there is no prompt and closing always goes ahead.
                    If IsLicenced AndAlso Gs_Cmn.ShowMessageBoxEx(Me, "終了してもよろしいですか？", "確認", MessageBoxIcon.Question, MessageBoxButtons.OKCancel).Equals(DialogResult.Cancel) Then
                        nicNotify.ContextMenuStrip.Enabled = True
                        IsClosing = False
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                ' The tray icon is hidden first so that no menu or double-click can reach the
                ' objects released below.
                nicNotify.Visible = False

                ' Timers are stopped before the config and schedule data are released, so no tick
                ' runs against disposed data. Setting a WithEvents field to Nothing also removes
                ' its Handles bindings.
                If Not timRefresh Is Nothing Then
                    timRefresh.Stop()
                    timRefresh.Dispose()
                    timRefresh = Nothing
                End If

                If Not timSchedule Is Nothing Then
                    timSchedule.Stop()
                    timSchedule.Dispose()
                    timSchedule = Nothing
                End If

                If Not timScreenSaver Is Nothing Then
                    timScreenSaver.Stop()
                    timScreenSaver.Dispose()
                    timScreenSaver = Nothing
                End If

                ' History is cleared only when the constructor could reach the notification
                ' manager.
                If AvailableToast Then ToastNotificationManagerCompat.History.Clear()

                ' Presence is set to the logout status only on Windows shutdown, and only when the
                ' logout option is 1. A user close leaves the status as it is.
                If e.CloseReason.Equals(CloseReason.WindowsShutDown) AndAlso IsLicenced AndAlso Not ConfigRow Is Nothing AndAlso ConfigRow.DMA_LOGOUT.Equals(1) Then
                    UpdateZaiStatus(ConfigRow.DMA_KBZAI_LOU, ConfigRow.DMA_FGCOM_LOU, ConfigRow.DMA_NMCOM_LOU, cbxLOGOUT.Text, False)
                End If

                ' The token is saved before the temporary files and config data are removed.
                SaveOnlyToken()

                If My.Computer.FileSystem.FileExists(KickHtmlPath) Then
                    Try
                        My.Computer.FileSystem.DeleteFile(KickHtmlPath)
                    Catch ex As Exception
                        Gs_Cmn.WriteLog(ex, LogType.Error)
                    End Try
                End If

                Gs_Cmn.DeleteTempDir()

                If Not ConfigTable Is Nothing Then
                    ConfigTable.Dispose()
                    ConfigTable = Nothing
                End If

                If Not ScheduleList Is Nothing Then
                    ScheduleList.Clear()
                End If

                If Not WebMailAccounts Is Nothing Then
                    WebMailAccounts.Dispose()
                    WebMailAccounts = Nothing
                End If

                If Not AccListSource Is Nothing Then
                    AccListSource.Dispose()
                    AccListSource = Nothing
                End If

                If Not PageIndexes Is Nothing Then PageIndexes.Clear()
                If Not UsablePlugins Is Nothing Then UsablePlugins.Clear()
                If Not RemindPlugins Is Nothing Then RemindPlugins.Clear()

                If Not MessageInfo Is Nothing Then
                    MessageInfo.Close()
                    MessageInfo.Dispose()
                    MessageInfo = Nothing
                End If

                If Not ReminderInfo Is Nothing Then
                    ReminderInfo.Close()
                End If

                ' ToList takes a copy, so closing the dialogs does not enumerate ScheduleDialogs
                ' while they are being closed.
                ScheduleDialogs.Cast(Of ScheduleDialog).ToList.ForEach(Sub(dlg)
                                                                           dlg.Close()
                                                                           dlg.Dispose()
                                                                           dlg = Nothing
                                                                       End Sub)
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        Private Sub Main_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            Try
                If e.Button.HasFlag(MouseButtons.Left) Then
                    ' MousePoint stores the grab offset inside the form. A press at exactly (0,0)
                    ' equals Point.Empty, so no drag starts from that point.
                    MousePoint = New Point(e.X, e.Y)
                End If
            Catch ex As Exception
                Gs_Cmn.ShowMessageBoxEx(Me, ex.ToString, "エラー", MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub Main_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            Try
                If e.Button.HasFlag(MouseButtons.Left) AndAlso Not MousePoint.IsEmpty Then
                    ' The grabbed point is kept under the cursor. For example, with a grab at
                    ' (10,5) and the cursor at (14,8), the form moves by (4,3).
                    Me.Location = New Point((Me.Location.X + e.X) - MousePoint.X, (Me.Location.Y + e.Y) - MousePoint.Y)
                End If
            Catch ex As Exception
                Gs_Cmn.ShowMessageBoxEx(Me, ex.ToString, "エラー", MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub Main_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
            Try
                MousePoint = Point.Empty
            Catch ex As Exception
                Gs_Cmn.ShowMessageBoxEx(Me, ex.ToString, "エラー", MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub NicNotify_DoubleClick(sender As Object, e As System.EventArgs) Handles nicNotify.DoubleClick
            If Not IsClosing Then SwitchActiveStatus(True)
        End Sub
#End Region

#Region "ボタンクリック処理"
        Private Sub BtnXX_Click(sender As System.Object, e As System.EventArgs)
            Try
                pnlContent.SuspendLayout()

                For Each kvp In PageIndexes
                    ' Only the panel whose key is the sender stays visible. A sender missing from
                    ' the map hides every page.
                    kvp.Value.Visible = sender Is kvp.Key
                    kvp.Key.IsSelected = sender Is kvp.Key
                Next

            Catch ex As Exception
                Gs_Cmn.ShowMessageBoxEx(Me, ex.ToString, "エラー", MessageBoxIcon.Error)
            Finally
                ' Layout is resumed in Finally, so an error cannot leave the panel suspended.
                pnlContent.ResumeLayout()
            End Try
        End Sub

        Private Sub BtnVersion_Click(sender As Object, e As System.EventArgs) Handles btnVersion.Click
            Try
                Using dlgVersion As New VERINFO(TokenManager.VersionString)
                    dlgVersion.ShowDialog(Me)
                End Using
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        Private Sub BtnLog_Click(sender As Object, e As System.EventArgs) Handles btnLog.Click
            Try
                If My.Computer.FileSystem.DirectoryExists(Gs_Cmn.DirSystemLog) Then Process.Start(Gs_Cmn.ShellStartInfo(Gs_Cmn.DirSystemLog))
            Catch ex As Exception
                Gs_Cmn.ShowMessageBoxEx(Me, ex.ToString, "エラー", MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub BtnScreenSaver_Click(sender As Object, e As System.EventArgs) Handles btnScreenSaver.Click
            Try
                ' Posting WM_SYSCOMMAND/SC_SCREENSAVE to this window starts the system screen
                ' saver through default window processing. PostMessage returns without waiting.
                PostMessage(Me.Handle.ToInt32, WM_SYSCOMMAND, SC_SCREENSAVE, 0)
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        Private Sub BtnMoveAccount_Click(sender As System.Object, e As System.EventArgs) Handles btnNotice.Click, btnUnNotice.Click
            ' btnNotice moves items from the unnotified list to the notified list, and btnUnNotice
            ' moves them back. a_ListBox is always the source list.
            Dim a_ListBox As ListBox = If(sender Is btnNotice, lbxUnNotice, lbxNotice)

            Try
                If a_ListBox.SelectedItems.Count.Equals(0) Then
                    Gs_Cmn.ShowMessageBoxEx(Me, a_ListBox.Parent.Text & "を選択してください。", "エラー", MessageBoxIcon.Error)
                    Exit Sub
                End If

                a_ListBox.SuspendLayout()

                ' The selection is copied first because removing items changes SelectedItems
                ' during the loop.
                ' The lists are views filtered by NoticeFlg, so flipping the flag moves the row
                ' (0: notified list, 1: not notified list).
                a_ListBox.SelectedItems.Cast(Of DataRowView).ToList.ForEach(Sub(drv)
                                                                                drv("NoticeFlg") = If(sender Is btnNotice, 0, 1)
                                                                                drv.EndEdit()
                                                                            End Sub)

                lbxNotice.SelectedItems.Clear()
                lbxUnNotice.SelectedItems.Clear()

                ' A move button is enabled only while its source list has items.
                btnNotice.Enabled = lbxUnNotice.Items.Count > 0
                btnUnNotice.Enabled = lbxNotice.Items.Count > 0

                ConfigChanged = True
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            Finally
                a_ListBox.ResumeLayout()
            End Try
        End Sub
#End Region

#Region "コントロールイベント"
        Private Sub NumberControls_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
            Try
                ' Only the digits 0–9 and control characters such as Backspace get through. Every
                ' other key press is discarded.
                If ((e.KeyChar < "0"c) OrElse (e.KeyChar > "9"c)) AndAlso Not Char.IsControl(e.KeyChar) Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Gs_Cmn.ShowMessageBoxEx(Me, ex.ToString, "エラー", MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub AnyControls_ValueChanged(sender As System.Object, e As System.EventArgs)
            Try
                ConfigChanged = True
                ' Changing the URL, user ID or password makes the saved login invalid, so
                ' authentication is required again.
                If sender Is cmbURL1 OrElse sender Is txbURL2 OrElse sender Is txbIDUSR OrElse sender Is txbPSWRD Then RequireReAuthentication = True
            Catch ex As Exception
                Gs_Cmn.ShowMessageBoxEx(Me, ex.ToString, "エラー", MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' 適用: checks the input, hands the connection settings to the token manager, saves and
        ''' reloads the settings file, then fetches the server data again. False when the input
        ''' check refuses.
        ''' </summary>
        Private Async Function ApplyConfig() As Task(Of Boolean)
            Try
                LockForm()
                If Not CheckInputSave() Then Return False

                TokenManager.GSessionURL(False) = Gs_Web.GetURL(cmbURL1.Text, txbURL2.Text)
                TokenManager.ProxyAddress(False) = GetProxyAddress()
                TokenManager.UserID(False) = txbIDUSR.Text
                TokenManager.Password(False) = txbPSWRD.Text
                ' A changed server, user or password needs a new login.
                If RequireReAuthentication Then
                    TokenManager.Token(False) = String.Empty
                    TokenManager.UserSID(False) = -1
                    TokenManager.UserName(False) = String.Empty
                End If

                SaveToXml()
                LoadFromXml()
                Await GetGsData(GetDataMode.RefreshData, False)
                lblUserName.Text = TokenManager.UserName(False)
                DisplayUsablePages()
                SetEnabledContextMenu(True)
                SetAccountListDataSource()

                If Not IsLicenced Then
                    WriteLog("ライセンスの有効期限が切れているか、登録されていません。", LogType.Info)
                    Using frm As New LicenseErrorDialog
                        frm.ShowDialog(Me)
                    End Using
                End If
                Return True
            Catch ex As CrossRideException
                If TypeOf ex.InnerException Is GsApiTokenException OrElse TypeOf ex.InnerException Is GsApiException Then
                    DisplayConnectError(ex.InnerException.Message)
                Else
                    DisplayConnectError(Gs_Web.GetSvErrMessage(ex.InnerException))
                End If
                Return True
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
                Gs_Cmn.ShowMessageBoxEx(Me, ex.Message, "更新エラー", MessageBoxIcon.Error)
                Return False
            Finally
                UnLockForm()
            End Try
        End Function

        Private Async Sub BtnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
            Await ApplyConfig()
        End Sub

        Private Async Sub BtnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
            ' Only a refused input keeps the window open.
            If Await ApplyConfig() Then SwitchActiveStatus(False)
        End Sub

        Private Sub BtnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
            Try
                ' The edits are dropped: the controls are filled again from the saved file.
                SwitchActiveStatus(False)
                InitializeConfig()
                LoadFromXml()
                If WebMailAccounts IsNot Nothing Then AccListSource = WebMailAccounts.Copy()
                SetAccountListDataSource()
                ConfigChanged = False
                RequireReAuthentication = False
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        Private Sub BtnShutdown_Click(sender As Object, e As System.EventArgs) Handles btnShutdown.Click
            Try
                Me.Close()
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        Private Sub BtnFileManager_Click(sender As Object, e As System.EventArgs) Handles btnFileManager.Click
            Try
                ' Only one file window exists at a time. Another click brings the existing window
                ' to the front.
                If Not FileConsole Is Nothing Then
                    ' TopMost is set on and then off to raise the window above other applications
                    ' without leaving it pinned on top.
                    FileConsole.TopMost = True
                    If FileConsole.WindowState.Equals(FormWindowState.Minimized) Then FileConsole.WindowState = FormWindowState.Normal
                    FileConsole.Activate()
                    FileConsole.TopMost = False
                Else
                    ' The file window needs the config row for its flags. Without it, the click
                    ' does nothing.
                    If ConfigRow Is Nothing Then Exit Sub

                    ' The flags are copied when the window is created, so later config changes do
                    ' not reach a window that is already open.
                    FileConsole = New FileManager With {
                        .MainWindow = Me,
                        .FGDSD_FIL = ConfigRow.DMA_FGDSD_FIL,
                        .FGUPD_FIL = ConfigRow.DMA_FGUPD_FIL
                    }

                    ' The reference is cleared on close, so the next click creates a new window
                    ' instead of using a disposed one.
                    AddHandler FileConsole.FormClosed,
                        Sub(p_sender As Object, p_e As FormClosedEventArgs)
                            FileConsole.Dispose()
                            FileConsole = Nothing
                        End Sub

                    FileConsole.Show()
                End If
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        ''' <summary>
        ''' This handler serves both the tray menu and the groupware submenu.
        ''' </summary>
        Private Sub CmsMain_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsMain.ItemClicked, tsmAccessGs.DropDownItemClicked
            Try
                If e.ClickedItem Is tsmAccessGs_CMN Then
                    ' The page paths are relative paths handed to AccessToGs.
                    AccessToGs("../main/man001.do")
                ElseIf e.ClickedItem Is tsmAccessGs_SCH Then
                    AccessToGs("../schedule/sch010.do")
                ElseIf e.ClickedItem Is tsmAccessGs_SML Then
                    AccessToGs("../smail/sml010.do")
                ElseIf e.ClickedItem Is tsmAccessGs_CRC Then
                    AccessToGs("../circular/cir010.do")
                ElseIf e.ClickedItem Is tsmAccessGs_BBS Then
                    AccessToGs("../bulletin/bbs010.do")
                ElseIf e.ClickedItem Is tsmAccessGs_RNG Then
                    AccessToGs("../ringi/rng010.do")
                ElseIf e.ClickedItem Is tsmAccessGs_WML Then
                    AccessToGs("../webmail/wml010.do")
                ElseIf e.ClickedItem Is tsmScreenSaver Then
                    PostMessage(Me.Handle.ToInt32, WM_SYSCOMMAND, SC_SCREENSAVE, 0)
                ElseIf e.ClickedItem Is tsmActivateMain Then
                    SwitchActiveStatus(True)
                ElseIf e.ClickedItem Is tsmOpenFileManager Then
                    ' This goes through the button handler, so the tray menu follows the same
                    ' single-window rule.
                    BtnFileManager_Click(btnFileManager, New EventArgs)
                ElseIf e.ClickedItem Is tsmShutdown Then
                    Me.Close()
                End If
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub
#End Region

#Region "タイマーイベント"
        Private Sub TimSchedule_Tick(sender As System.Object, e As System.EventArgs) Handles timSchedule.Tick
            If Not IsLicenced OrElse ConfigRow Is Nothing OrElse Not UsablePlugins.ContainsKey("schedule") Then Exit Sub

            ' Seconds are dropped so that start times and reminder times compare as whole minutes.
            Dim a_Current As Date = Now
            Dim a_Now As New Date(a_Current.Year, a_Current.Month, a_Current.Day, a_Current.Hour, a_Current.Minute, 0)
            Dim a_RemindDatetimes As New List(Of Date)

            Try
                ' Ticks that land in a minute already handled return here, so each reminder fires
                ' at most once per minute however often the timer runs.
                If LastCheckTime.EqualsByMinute(a_Now) Then Exit Sub
                LastCheckTime = a_Now

                ' An empty schedule list gives no reminders, but the minute is still recorded as
                ' checked.
                If Not ScheduleList.Count.Equals(0) Then
                    If ConfigRow.DMA_FGTUT1.Equals(1) Then
                        ' Each enabled offset becomes a target minute. For example, at 09:45 with
                        ' an offset of 15, entries starting at 10:00 are announced.
                        a_RemindDatetimes.Add(LastCheckTime.AddMinutes(ConfigRow.DMA_DTTUT1))
                    End If

                    If ConfigRow.DMA_FGTUT2.Equals(1) Then
                        a_RemindDatetimes.Add(LastCheckTime.AddMinutes(ConfigRow.DMA_DTTUT2))
                    End If

                    If ConfigRow.DMA_FGTUT3.Equals(1) Then
                        a_RemindDatetimes.Add(LastCheckTime.AddMinutes(ConfigRow.DMA_DTTUT3))
                    End If

                    ' Group entries are never announced. An entry whose start matches several
                    ' target minutes gets one notification per match.
                    ScheduleList _
                        .Where(Function(s) Not s.IsGroup) _
                        .ToList _
                        .ForEach(Sub(item)
                                     For Each d As Date In a_RemindDatetimes

                                         If item.StartTime.EqualsByMinute(d) Then
                                             Dim a_StartText As String = item.StartDateTimeString
                                             ShowBubbleInfo("「" & item.Title & "」" & a_StartText & "の" & DateDiff(DateInterval.Minute, LastCheckTime, d) & "分前です。", a_StartText & "の予定です。", item)
                                             Continue For
                                         End If

                                     Next

                                 End Sub)
                End If

            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        ''' <summary>
        ''' 未読件数の確認: the counts of the areas whose notice is on; any count above 0 gives an
        ''' Information notice, which opens the reminder dialog.
        ''' </summary>
        Private Async Sub TimRefresh_Tick(sender As System.Object, e As System.EventArgs) Handles timRefresh.Tick
            If Not IsLicenced OrElse IsBusyRefresh OrElse ConfigRow Is Nothing Then Exit Sub

            Try
                If Not Await GetGsData(GetDataMode.Schedule Or GetDataMode.RemindCheck, False) Then Exit Sub
                If Not RemindPlugins.Values.Any(Function(count) count > 0) Then Exit Sub

                Dim a_Text As String = "未読の情報があります。" & Environment.NewLine & "クリックすると一覧を表示します。"
                If AvailableToast Then
                    Dim builder As New ToastContentBuilder
                    builder.AddArgument(TOAST_ARGUMENT_KEY_TYPE, ToastTag.Information.ToString).AddText("CrossRide 未読通知").AddText(a_Text).Show()
                Else
                    nicNotify.Tag = New ToastArguments() From {
                        {TOAST_ARGUMENT_KEY_TYPE, ToastTag.Information.ToString}
                    }
                    nicNotify.ShowBalloonTip(10000, "CrossRide 未読通知", a_Text, ToolTipIcon.Info)
                End If
            Catch ex As CrossRideException
                If TypeOf ex.InnerException Is GsApiTokenException OrElse TypeOf ex.InnerException Is GsApiException Then
                    DisplayConnectError(ex.InnerException.Message)
                Else
                    DisplayConnectError(Gs_Web.GetSvErrMessage(ex.InnerException))
                End If
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        ''' <summary>
        ''' スクリーンセーバーの開始・終了で在席状況を更新します。
        ''' </summary>
        Private Async Sub TimScreenSaver_Tick(sender As System.Object, e As System.EventArgs) Handles timScreenSaver.Tick
            If Not IsLicenced OrElse ConfigRow Is Nothing Then Exit Sub

            Dim a_Running As Boolean = False
            Try
                SystemParametersInfo(SPI_GETSCREENSAVERRUNNING, 0, a_Running, 0)
            Catch ex As EntryPointNotFoundException
                ' Without user32 (not Windows) the screen saver state can't be read: nothing to do.
                Exit Sub
            End Try

            Try
                ' Only a change since the last tick updates the presence.
                If a_Running = IsScreenSaverRunning Then Exit Sub
                IsScreenSaverRunning = a_Running

                If a_Running AndAlso ConfigRow.DMA_SCSTR.Equals(1) Then
                    Await UpdateZaiStatusAsync(ConfigRow.DMA_KBZAI_SST, ConfigRow.DMA_FGCOM_SST, ConfigRow.DMA_NMCOM_SST, cbxSCSTR.Text, False)
                ElseIf Not a_Running AndAlso ConfigRow.DMA_SCEND.Equals(1) Then
                    Await UpdateZaiStatusAsync(ConfigRow.DMA_KBZAI_SEN, ConfigRow.DMA_FGCOM_SEN, ConfigRow.DMA_NMCOM_SEN, cbxSCEND.Text, False)
                End If
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        Private Sub Toasts_Activated(
                                        e As ToastNotificationActivatedEventArgsCompat
                                        )
            Try
                ' The toast argument string is parsed back into the key/value arguments, which are
                ' then used to open the matching dialog.
                OpenNotifyDialog(ToastArguments.Parse(e.Argument))
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub

        Private Sub NicNotify_BalloonTipClicked(sender As Object, e As System.EventArgs)
            Try
                ' An empty Tag means the balloon carries no arguments, so there is nothing to
                ' open.
                If nicNotify.Tag Is Nothing Then Exit Sub

                OpenNotifyDialog(CTypeDynamic(Of ToastArguments)(nicNotify.Tag))
            Catch ex As Exception
                Gs_Cmn.WriteLog(ex, LogType.Error)
            End Try
        End Sub
#End Region

#Region "強制処理"
        <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            Select Case m.Msg
                Case WM_NCPAINT
                    If Not [DesignMode] Then
                        ' DWM exists only on Windows from major version 6, and composition can be
                        ' turned off, so all are checked before any Dwm call.
                        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Not (Environment.OSVersion.Version.Major < 6) Then
                            Dim a_Enabled As Boolean = False

                            DwmIsCompositionEnabled(a_Enabled)

                            If a_Enabled Then
                                ' A policy value of 2 enables non-client rendering. Together with
                                ' the 1-pixel frame extension, DWM draws its frame effects around
                                ' this window.
                                Dim a_Val As Integer = 2
                                Dim a_Ret As Integer = DwmSetWindowAttribute(Me.Handle,
                                    DWMWINDOWATTRIBUTE.NCRenderingPolicy,
                                    a_Val, Marshal.SizeOf(GetType(Int32)))

                                If True Then
                                    Dim a_Margins As New MARGINS() With {
                                        .leftWidth = 1,
                                        .rightWidth = 1,
                                        .topHeight = 1,
                                        .bottomHeight = 1
                                    }

                                    Dim hr As Integer =
                                        DwmExtendFrameIntoClientArea(Handle, a_Margins)
                                End If
                            End If
                        End If
                    End If
                    Exit Select
                Case Else
                    Exit Select
            End Select

            ' Every message, including WM_NCPAINT, is still passed on to the base handler.
            MyBase.WndProc(m)
        End Sub
#End Region

    End Class
End Namespace
