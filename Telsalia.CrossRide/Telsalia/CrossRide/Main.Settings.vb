Imports System.IO
Imports System.Security.Policy
Imports System.Text.RegularExpressions
Imports System.Xml.XPath
Imports Telsalia.LibraryCR
Imports Microsoft.Toolkit.Uwp.Notifications
Imports Microsoft.Win32
Imports Windows.UI.Notifications

Namespace Telsalia.CrossRide
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a Windows toast is clicked. Each dialog is handled on the form's UI thread through
    ''' Invoke when needed. Errors are logged here and never reach the caller.
    ''' </summary>
    Private Sub OpenNotifyDialog(args As ToastArguments)

        Try


            ' A toast without a type argument opens nothing.
            If Not args.Contains(TOAST_ARGUMENT_KEY_TYPE) Then
                Return
            End If

            Select Case args.GetEnum(Of ToastTag)(TOAST_ARGUMENT_KEY_TYPE)
                Case ToastTag.Information
                    ' Only one reminder dialog is kept: any open one is disposed before a new one
                    ' is built.
                    If ReminderInfo IsNot Nothing Then
                        If Me.InvokeRequired Then
                            Me.Invoke(Sub()
                                          ReminderInfo.Dispose()
                                          ReminderInfo = Nothing
                                      End Sub)
                        Else
                            ReminderInfo.Dispose()
                            ReminderInfo = Nothing
                        End If
                    End If

                    ReminderInfo = New ReminderDialog(Me, RemindPlugins, WebMailAccounts)
                    ' The field is cleared on close, so the next click knows no dialog is open.
                    AddHandler ReminderInfo.FormClosed, Sub(p_sender, p_e)
                                                            ReminderInfo.Dispose()
                                                            ReminderInfo = Nothing
                                                        End Sub
                    If Me.InvokeRequired Then
                        Me.Invoke(New Action(Sub()
                                                 ReminderInfo.Show()
                                                 ReminderInfo.Activate()
                                             End Sub))
                    Else
                        ReminderInfo.Show()
                        ReminderInfo.Activate()
                    End If

                Case ToastTag.Schedule
                    ' ScheduleDialogs is only touched on the UI thread.
                    If Me.InvokeRequired Then
                        Me.Invoke(New Action(Sub() OpenNotifyDialog(args)))
                        Return
                    End If
                    ' These argument keys must match the ones written when the schedule toast was
                    ' built. A missing key throws and ends up only in the log.
                    Dim n = New ScheduleItem(args.GetInt("SID"),
                                             args.GetBool("IsGroup"),
                                             args.Get("StartTime"),
                                             args.Get("EndTime"),
                                             args.Get("Title"),
                                             args.Get("Note"))

                    ' Dialogs for the same ID, start time and note are closed first, so clicking
                    ' the same toast again replaces its dialog instead of adding another. ToList
                    ' takes a copy because closing fires the FormClosed handler, which removes
                    ' items from ScheduleDialogs while they are being looped over.
                    ScheduleDialogs.Where(Function(c) c.ScheduleSID.Equals(n.SID) AndAlso
                                                       c.StartTime.Equals(n.StartTime) AndAlso
                                                       c.Note.Equals(n.Note)).ToList().ForEach(Sub(dlg)
                                                                                                               If Me.InvokeRequired Then
                                                                                                                   Me.Invoke(Sub()
                                                                                                                                 dlg.Close()
                                                                                                                                 dlg.Dispose()
                                                                                                                                 dlg = Nothing
                                                                                                                             End Sub)
                                                                                                               Else
                                                                                                                   dlg.Close()
                                                                                                                   dlg.Dispose()
                                                                                                                   dlg = Nothing
                                                                                                               End If
                                                                                                           End Sub)

                    ' Minutes are counted from one minute ago. For example, at 10:00:30 with a
                    ' 10:15 start, the dialog gets 16, not 15.
                    ScheduleDialogs.Add(New ScheduleDialog(n, DateDiff(DateInterval.Minute, Now.AddMinutes(-1), n.StartTime)))

                    ' Every schedule dialog removes itself from the list when it closes, so the
                    ' list holds only open dialogs.
                    AddHandler ScheduleDialogs.Last.FormClosed, Sub(sender, ev)
                                                                    ScheduleDialogs.Remove(CTypeDynamic(Of ScheduleDialog)(sender))
                                                                End Sub

                    ' Last is the dialog added just above.
                    If Me.InvokeRequired Then
                        Me.Invoke(New Action(Sub()
                                                 ScheduleDialogs.Last.Show()
                                                 ScheduleDialogs.Last.Activate()
                                             End Sub))
                    Else
                        ScheduleDialogs.Last.Show()
                        ScheduleDialogs.Last.Activate()
                    End If
            End Select
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every control from the XML file and starts or stops the timers to match it. A missing
    ''' file or an empty table leaves the controls and timers as they are. Errors go to the caller.
    ''' </summary>
    Private Sub LoadFromXml()

        Try
            If Not My.Computer.FileSystem.FileExists(DataXmlPath) Then
                Return
            End If


            ' The table is copied out of a temporary dataset, so it stays valid after the dataset
            ' is disposed.
            Using dts As New Config
                dts.ReadXml(DataXmlPath)
                ConfigTable = CTypeDynamic(Of Config.MainDataTable)(dts.Main.Copy())
            End Using

            If ConfigRow Is Nothing Then
                Return
            End If
            cmbURL1.SelectedIndex = ConfigRow.DMA_URL1
            txbURL2.Text = ConfigRow.DMA_URL2
            txbIDUSR.Text = ConfigRow.DMA_IDUSR
            txbPSWRD.Text = ConfigRow.DMA_PSWRD
            ' The saved value is 0, 1 or 2. Anything other than 0 or 1 selects the third option.
            Select Case ConfigRow.DMA_PROXY
                Case 0
                    rbnPROX1.Checked = True
                Case 1
                    rbnPROX2.Checked = True
                Case Else
                    rbnPROX3.Checked = True
            End Select
            txbPRADD.Text = ConfigRow.DMA_PRADD
            txbPRPOR.Text = ConfigRow.DMA_PRPOR
            ' Auto-start shows as on only if the registry entry really exists, so the registry
            ' wins over the saved flag.
            Select Case ConfigRow.DMA_STRUP
                Case 1
                    If ExistsStartup() Then
                        rbnSTUP1.Checked = True
                    Else
                        rbnSTUP2.Checked = True
                    End If
                Case Else
                    rbnSTUP2.Checked = True
            End Select
            Select Case ConfigRow.DMA_ACCES
                Case 1
                    rbnACCE1.Checked = True
                Case Else
                    rbnACCE2.Checked = True
            End Select
            ' A null browser entry falls back to the first item in the list.
            If ConfigRow.IsDMA_BROWSNull Then
                cmbBROWS.SelectedIndex = 0
            Else
                cmbBROWS.Text = ConfigRow.DMA_BROWS
            End If
            cmbKBDAT.SelectedValue = ConfigRow.DMA_KBDAT
            ' The token manager gets the same server, login and proxy values without raising its
            ' change handling (False).
            TokenManager.GSessionURL(False) = Gs_Web.GetURL(Gs_Web.ProtocolSource(ConfigRow.DMA_URL1), ConfigRow.DMA_URL2)
            TokenManager.UserID(False) = ConfigRow.DMA_IDUSR
            TokenManager.Password(False) = ConfigRow.DMA_PSWRD
            TokenManager.Token(False) = ConfigRow.DMA_TOKEN
            TokenManager.ProxyAddress(False) = GetProxyAddress()

            cbxLOGIN.Checked = Convert.ToBoolean(ConfigRow.DMA_LOGIN)
            ' Save writes 1, 2 or 0 here. Any value other than 1 or 2 selects the third option.
            Select Case ConfigRow.DMA_KBZAI_LIN
                Case 1
                    rbnKBZAI_LIN_1.Checked = True
                Case 2
                    rbnKBZAI_LIN_2.Checked = True
                Case Else
                    rbnKBZAI_LIN_3.Checked = True
            End Select
            txbNMCOM_LIN.Text = ConfigRow.DMA_NMCOM_LIN
            cbxFGCOM_LIN.Checked = Convert.ToBoolean(ConfigRow.DMA_FGCOM_LIN)
            cbxSCSTR.Checked = Convert.ToBoolean(ConfigRow.DMA_SCSTR)
            Select Case ConfigRow.DMA_KBZAI_SST
                Case 1
                    rbnKBZAI_SST_1.Checked = True
                Case 2
                    rbnKBZAI_SST_2.Checked = True
                Case Else
                    rbnKBZAI_SST_3.Checked = True
            End Select
            txbNMCOM_SST.Text = ConfigRow.DMA_NMCOM_SST
            cbxFGCOM_SST.Checked = Convert.ToBoolean(ConfigRow.DMA_FGCOM_SST)
            cbxSCEND.Checked = Convert.ToBoolean(ConfigRow.DMA_SCEND)
            Select Case ConfigRow.DMA_KBZAI_SEN
                Case 1
                    rbnKBZAI_SEN_1.Checked = True
                Case 2
                    rbnKBZAI_SEN_2.Checked = True
                Case Else
                    rbnKBZAI_SEN_3.Checked = True
            End Select
            txbNMCOM_SEN.Text = ConfigRow.DMA_NMCOM_SEN
            cbxFGCOM_SEN.Checked = Convert.ToBoolean(ConfigRow.DMA_FGCOM_SEN)
            cbxLOGOUT.Checked = Convert.ToBoolean(ConfigRow.DMA_LOGOUT)
            Select Case ConfigRow.DMA_KBZAI_LOU
                Case 1
                    rbnKBZAI_LOU_1.Checked = True
                Case 2
                    rbnKBZAI_LOU_2.Checked = True
                Case Else
                    rbnKBZAI_LOU_3.Checked = True
            End Select
            txbNMCOM_LOU.Text = ConfigRow.DMA_NMCOM_LOU
            cbxFGCOM_LOU.Checked = Convert.ToBoolean(ConfigRow.DMA_FGCOM_LOU)

            Select Case ConfigRow.DMA_RMIND
                Case 1
                    rbnRMIND_1.Checked = True
                Case Else
                    rbnRMIND_0.Checked = True
            End Select

            cbxFGTUT1.Checked = Convert.ToBoolean(ConfigRow.DMA_FGTUT1)
            ' -1 means no time was set and shows as an empty box. SaveToXml writes -1 whenever the
            ' box is not an integer.
            If ConfigRow.DMA_DTTUT1 > -1 Then
                txbDTTUT1.Text = (ConfigRow.DMA_DTTUT1.ToString)
            Else
                txbDTTUT1.Clear()
            End If

            cbxFGTUT2.Checked = Convert.ToBoolean(ConfigRow.DMA_FGTUT2)
            If ConfigRow.DMA_DTTUT2 > -1 Then
                txbDTTUT2.Text = (ConfigRow.DMA_DTTUT2.ToString)
            Else
                txbDTTUT2.Clear()
            End If

            cbxFGTUT3.Checked = Convert.ToBoolean(ConfigRow.DMA_FGTUT3)
            If ConfigRow.DMA_DTTUT3 > -1 Then
                txbDTTUT3.Text = (ConfigRow.DMA_DTTUT3.ToString)
            Else
                txbDTTUT3.Clear()
            End If

            Select Case ConfigRow.DMA_SMAIL
                Case 1
                    rbnSMAIL_1.Checked = True
                Case Else
                    rbnSMAIL_0.Checked = True
            End Select
            Select Case ConfigRow.DMA_KAIRA
                Case 1
                    rbnKAIRA_1.Checked = True
                Case Else
                    rbnKAIRA_0.Checked = True
            End Select
            Select Case ConfigRow.DMA_KEIJI
                Case 1
                    rbnKEIJI_1.Checked = True
                Case Else
                    rbnKEIJI_0.Checked = True
            End Select
            Select Case ConfigRow.DMA_RINGI
                Case 1
                    rbnRINGI_1.Checked = True
                Case Else
                    rbnRINGI_0.Checked = True
            End Select
            Select Case ConfigRow.DMA_WMAIL
                Case 1
                    rbnWMAIL_1.Checked = True
                Case Else
                    rbnWMAIL_0.Checked = True
            End Select

            Select Case ConfigRow.DMA_FGDSD_FIL
                Case 1
                    rbnFGDSD_FIL_1.Checked = True
                Case Else
                    rbnFGDSD_FIL_0.Checked = True
            End Select
            Select Case ConfigRow.DMA_FGUPD_FIL
                Case 1
                    rbnFGUPD_FIL_1.Checked = True
                Case Else
                    rbnFGUPD_FIL_0.Checked = True
            End Select

            ' Reset only after every control has been filled, so anything flagged while filling
            ' them is cleared.
            ConfigChanged = False
            RequireReAuthentication = False

            ' Refreshing is needed if reminders or any of the five notice types is on.
            If {ConfigRow.DMA_RMIND, ConfigRow.DMA_SMAIL, ConfigRow.DMA_KAIRA, ConfigRow.DMA_KEIJI, ConfigRow.DMA_RINGI, ConfigRow.DMA_WMAIL}.Contains(1) Then
                ' DMA_KBDAT comes from the refresh-interval combo box. Timer.Interval must be
                ' greater than zero.
                timRefresh.Interval = ConfigRow.DMA_KBDAT
                If Not timRefresh.Enabled Then
                    timRefresh.Start()
                End If
            Else
                If timRefresh.Enabled Then
                    timRefresh.Stop()
                End If
            End If

            ' The schedule timer depends only on the reminder setting.
            If ConfigRow.DMA_RMIND.Equals(1) Then
                If Not timSchedule.Enabled Then
                    timSchedule.Start()
                End If
            Else
                If timSchedule.Enabled Then
                    timSchedule.Stop()
                End If
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Writes the current token and the two file options back to the existing XML file. Nothing is
    ''' created if the file or row is missing. Errors are logged, not thrown.
    ''' </summary>
    Public Sub SaveOnlyToken()

        Try
            If Not My.Computer.FileSystem.FileExists(DataXmlPath) Then
                Return
            End If

            If ConfigRow Is Nothing Then
                Return
            End If

            ConfigRow.DMA_TOKEN = TokenManager.Token(False)
            If FileConsole IsNot Nothing Then
                ConfigRow.DMA_FGDSD_FIL = FileConsole.FGDSD_FIL
                ConfigRow.DMA_FGUPD_FIL = FileConsole.FGUPD_FIL
            End If

            ' The whole table is written out again, so any other unsaved row changes are saved
            ' too.
            Using cfg As New Config
                cfg.Main.Merge(ConfigTable)
                cfg.WriteXml(DataXmlPath)
            End Using

            ' The radio buttons are synced only when the file options came from FileConsole.
            If FileConsole Is Nothing Then
                Return
            End If

            Select Case ConfigRow.DMA_FGDSD_FIL
                Case 1
                    rbnFGDSD_FIL_1.Checked = True
                Case Else
                    rbnFGDSD_FIL_0.Checked = True
            End Select
            Select Case ConfigRow.DMA_FGUPD_FIL
                Case 1
                    rbnFGUPD_FIL_1.Checked = True
                Case Else
                    rbnFGUPD_FIL_0.Checked = True
            End Select

        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the inputs before saving. On failure it shows the message, switches to the page whose
    ''' button was recorded, and focuses the bad control. Only CrossRideException means a validation
    ''' failure. Any other exception goes to the caller.
    ''' </summary>
    Private Function CheckInputSave() As Boolean

        Dim button As Button = Nothing
        Dim control As Control = Nothing

        Try
            ' button must be set before each page's checks, so a failure switches to the right
            ' page.
            button = btn01_CMN

            'プロキシ画面
            If rbnPROX3.Checked Then

                If String.IsNullOrEmpty(txbPRADD.Text) Then
                    control = txbPRADD
                    Throw New CrossRideException("プロキシのアドレスを入力してください。")
                End If
                If String.IsNullOrEmpty(txbPRPOR.Text) Then
                    control = txbPRPOR
                    Throw New CrossRideException("プロキシのポートを入力してください。")
                End If

            End If

            ' The reminder times are checked only when reminders are on.
            button = btn03_SCH
            'リマインダー画面
            If rbnRMIND_1.Checked Then
                If cbxFGTUT1.Checked Then
                    If String.IsNullOrEmpty(txbDTTUT1.Text) Then
                        control = txbDTTUT1
                        Throw New CrossRideException("リマインダーの通知時間を設定してください。")
                    End If
                End If

                If cbxFGTUT2.Checked Then
                    If String.IsNullOrEmpty(txbDTTUT2.Text) Then
                        control = txbDTTUT2
                        Throw New CrossRideException("リマインダーの通知時間を設定してください。")
                    End If
                    ' Duplicates are found by comparing the raw text, so "5" and "05" do not count
                    ' as equal.
                    If cbxFGTUT1.Checked AndAlso txbDTTUT1.Text.Equals(txbDTTUT2.Text) Then
                        control = txbDTTUT2
                        Throw New CrossRideException("リマインダーの通知時間に重複があります。")
                    End If
                End If

                If cbxFGTUT3.Checked Then
                    If String.IsNullOrEmpty(txbDTTUT3.Text) Then
                        control = txbDTTUT3
                        Throw New CrossRideException("リマインダーの通知時間を設定してください。")
                    End If
                    ' And binds tighter than OrElse, so each pair is checked on its own.
                    If cbxFGTUT1.Checked AndAlso txbDTTUT1.Text.Equals(txbDTTUT3.Text) OrElse
                        cbxFGTUT2.Checked AndAlso txbDTTUT2.Text.Equals(txbDTTUT3.Text) Then
                        control = txbDTTUT3
                        Throw New CrossRideException("リマインダーの通知時間に重複があります。")
                    End If
                End If
            End If

            Return True

        Catch ex As CrossRideException
            Gs_Cmn.ShowMessageBoxEx(Me, ex.Message, "更新エラー", MessageBoxIcon.Error)
            BtnXX_Click(button, New EventArgs)
            control.Select()
            control.Focus()

            Return False

        Catch ex2 As Exception
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Copies every control into the config row and writes the file. The changed flags are cleared
    ''' only after the write succeeds. Errors go to the caller.
    ''' </summary>
    Private Sub SaveToXml()

        Try

            ' On first save no row exists yet, so an empty one is added to fill in.
            If ConfigRow Is Nothing Then
                ConfigTable.AddMainRow(ConfigTable.NewMainRow)
            End If

            '基本情報画面
            ConfigRow.DMA_URL1 = cmbURL1.SelectedIndex
            ConfigRow.DMA_URL2 = txbURL2.Text
            ConfigRow.DMA_IDUSR = TokenManager.UserID(False)
            ConfigRow.DMA_PSWRD = TokenManager.Password(False)
            ConfigRow.DMA_TOKEN = TokenManager.Token(False)
            'プロキシー画面
            If rbnPROX1.Checked Then
                ' Saved as 0, 1 or 2. Load treats any value other than 0 or 1 as the third option.
                ConfigRow.DMA_PROXY = 0
            End If
            If rbnPROX2.Checked Then
                ConfigRow.DMA_PROXY = 1
            End If
            If rbnPROX3.Checked Then
                ConfigRow.DMA_PROXY = 2
            End If
            ConfigRow.DMA_PRADD = txbPRADD.Text
            ConfigRow.DMA_PRPOR = txbPRPOR.Text
            If rbnSTUP1.Checked Then
                ConfigRow.DMA_STRUP = 1
            End If
            If rbnSTUP2.Checked Then
                ConfigRow.DMA_STRUP = 0
            End If
            If rbnACCE1.Checked Then
                ConfigRow.DMA_ACCES = 1
            End If
            If rbnACCE2.Checked Then
                ConfigRow.DMA_ACCES = 0
            End If
            ConfigRow.DMA_BROWS = cmbBROWS.Text
            ' This stored value becomes the refresh timer interval on the next load.
            ConfigRow.DMA_KBDAT = Convert.ToInt32(cmbKBDAT.SelectedValue)

            'ダウンローダライブラリ存在チェック
            If My.Computer.FileSystem.FileExists(DownloaderPath) Then

                'スタートアップ設定
                If ExistsStartup() <> rbnSTUP1.Checked Then
                    ' The registry is touched only when the downloader exists, because the
                    ' registered command starts that file. It is also written only when it differs
                    ' from the chosen option.
                    If Not RegistStartup(rbnSTUP1.Checked) Then

                        ConfigRow.DMA_STRUP = If(ExistsStartup(), 1, 0)
                    End If
                End If
            Else
            End If

            'ログイン設定画面
            ConfigRow.DMA_LOGIN = If(cbxLOGIN.Checked, 1, 0)
            ' The third option is stored as 0, not 3. Load maps anything other than 1 or 2 back to
            ' it.
            If rbnKBZAI_LIN_1.Checked Then
                ConfigRow.DMA_KBZAI_LIN = 1
            End If
            If rbnKBZAI_LIN_2.Checked Then
                ConfigRow.DMA_KBZAI_LIN = 2
            End If
            If rbnKBZAI_LIN_3.Checked Then
                ConfigRow.DMA_KBZAI_LIN = 0
            End If
            ConfigRow.DMA_NMCOM_LIN = txbNMCOM_LIN.Text
            ConfigRow.DMA_FGCOM_LIN = If(cbxFGCOM_LIN.Checked, 1, 0)
            ConfigRow.DMA_SCSTR = If(cbxSCSTR.Checked, 1, 0)
            If rbnKBZAI_SST_1.Checked Then
                ConfigRow.DMA_KBZAI_SST = 1
            End If
            If rbnKBZAI_SST_2.Checked Then
                ConfigRow.DMA_KBZAI_SST = 2
            End If
            If rbnKBZAI_SST_3.Checked Then
                ConfigRow.DMA_KBZAI_SST = 0
            End If
            ConfigRow.DMA_NMCOM_SST = txbNMCOM_SST.Text
            ConfigRow.DMA_FGCOM_SST = If(cbxFGCOM_SST.Checked, 1, 0)
            ConfigRow.DMA_SCEND = If(cbxSCEND.Checked, 1, 0)
            If rbnKBZAI_SEN_1.Checked Then
                ConfigRow.DMA_KBZAI_SEN = 1
            End If
            If rbnKBZAI_SEN_2.Checked Then
                ConfigRow.DMA_KBZAI_SEN = 2
            End If
            If rbnKBZAI_SEN_3.Checked Then
                ConfigRow.DMA_KBZAI_SEN = 0
            End If
            ConfigRow.DMA_NMCOM_SEN = txbNMCOM_SEN.Text
            ConfigRow.DMA_FGCOM_SEN = If(cbxFGCOM_SEN.Checked, 1, 0)
            ConfigRow.DMA_LOGOUT = If(cbxLOGOUT.Checked, 1, 0)
            If rbnKBZAI_LOU_1.Checked Then
                ConfigRow.DMA_KBZAI_LOU = 1
            End If
            If rbnKBZAI_LOU_2.Checked Then
                ConfigRow.DMA_KBZAI_LOU = 2
            End If
            If rbnKBZAI_LOU_3.Checked Then
                ConfigRow.DMA_KBZAI_LOU = 0
            End If
            ConfigRow.DMA_NMCOM_LOU = txbNMCOM_LOU.Text
            ConfigRow.DMA_FGCOM_LOU = If(cbxFGCOM_LOU.Checked, 1, 0)

            ConfigRow.DMA_RMIND = If(rbnRMIND_1.Checked, 1, 0)
            ConfigRow.DMA_FGTUT1 = If(cbxFGTUT1.Checked, 1, 0)
            ' An empty or non-numeric box is stored as -1, which load shows as an empty box.
            If Not Integer.TryParse(txbDTTUT1.Text, ConfigRow.DMA_DTTUT1) Then
                ConfigRow.DMA_DTTUT1 = -1
            End If

            ConfigRow.DMA_FGTUT2 = If(cbxFGTUT2.Checked, 1, 0)
            If Not Integer.TryParse(txbDTTUT2.Text, ConfigRow.DMA_DTTUT2) Then
                ConfigRow.DMA_DTTUT2 = -1
            End If

            ConfigRow.DMA_FGTUT3 = If(cbxFGTUT3.Checked, 1, 0)
            If Not Integer.TryParse(txbDTTUT3.Text, ConfigRow.DMA_DTTUT3) Then
                ConfigRow.DMA_DTTUT3 = -1
            End If

            ConfigRow.DMA_SMAIL = If(rbnSMAIL_1.Checked, 1, 0)
            ConfigRow.DMA_KAIRA = If(rbnKAIRA_1.Checked, 1, 0)
            ConfigRow.DMA_KEIJI = If(rbnKEIJI_1.Checked, 1, 0)
            ConfigRow.DMA_RINGI = If(rbnRINGI_1.Checked, 1, 0)
            ConfigRow.DMA_WMAIL = If(rbnWMAIL_1.Checked, 1, 0)

            ' The stored value is an empty string unless web-mail notices are on and at least one
            ' account is listed.
            Dim wMails As String = String.Empty
            If rbnWMAIL_1.Checked AndAlso lbxUnNotice.Items.Count > 0 Then
                ' The two columns are dropped, so only the remaining account columns are saved.
                Using dtv = CTypeDynamic(Of DataView)(lbxUnNotice.DataSource).ToTable()
                    dtv.Columns.Remove("NoticeFlg")
                    dtv.Columns.Remove("CountM")
                    Using sw As New StringWriter
                        dtv.WriteXml(sw)
                        ' Leading whitespace on each line and all line breaks are removed, so the
                        ' XML is stored on one line. For example, "<A>\r\n  <B>" becomes "<A><B>".
                        wMails = Regex.Replace(sw.ToString, "^\s*", String.Empty, RegexOptions.Multiline).Replace(Environment.NewLine, String.Empty)
                    End Using
                End Using
            End If

            ConfigRow.DMA_WMACC = wMails

            ConfigRow.DMA_FGDSD_FIL = If(rbnFGDSD_FIL_1.Checked, 1, 0)
            ConfigRow.DMA_FGUPD_FIL = If(rbnFGUPD_FIL_1.Checked, 1, 0)

            ConfigRow.DMA_VERSION = TokenManager.VersionString
            ConfigRow.DMA_APSTR = 1

            ' The table is merged into a new dataset, so the written file has the same shape
            ' LoadFromXml reads.
            Using dts As New Config
                dts.Main.Merge(ConfigTable)
                dts.WriteXml(DataXmlPath)
            End Using
            ConfigChanged = False
            RequireReAuthentication = False

        Catch ex As Exception
            Throw
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' True when the auto-start value name exists under the current user's startup key. A missing
    ''' key counts as false. The key is always closed.
    ''' </summary>
    Private Function ExistsStartup() As Boolean
        Dim regkey As RegistryKey = Nothing

        Try
            regkey = Registry.CurrentUser.OpenSubKey(REG_KEY_STARTUP)

            If regkey Is Nothing Then
                Return False
            End If

            Dim keys = regkey.GetValueNames()

            If keys.Contains(REG_KEY_CROSSRIDE) Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Throw
        Finally
            If regkey IsNot Nothing Then
                regkey.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Adds or removes the auto-start entry under the current user's startup key. It returns True,
    ''' or throws.
    ''' </summary>
    Private Function RegistStartup(isAdd As Boolean) As Boolean
        Dim regkey As RegistryKey = Nothing
        ' The path is quoted so the command still works if it contains spaces. The value is:
        ' "<path>" followed by the option.
        Dim targetValue = {"""" & DownloaderPath & """",
                           CMD_OPT_FROM_STARTUP}
        Try
            ' CreateSubKey opens the key, creating it if it is missing, with write access.
            regkey = Registry.CurrentUser.CreateSubKey(REG_KEY_STARTUP)

            If isAdd Then
                regkey.SetValue(REG_KEY_CROSSRIDE, String.Join(" ", targetValue), RegistryValueKind.String)
            Else
                ' False means no error is raised when the value is already gone.
                regkey.DeleteValue(REG_KEY_CROSSRIDE, False)
            End If

            Return True
        Catch ex As Exception
            Throw
        Finally
            If regkey IsNot Nothing Then
                regkey.Close()
            End If
        End Try
    End Function

End Class
End Namespace
