' Handles the tray icon menu, timers, settings-page controls and buttons of the resident main
' form, plus its startup initialisation. Every tray menu item first checks m_blnClosing, so clicks
' are ignored once shutdown has begun. Browse items pass a relative page path to LF_GSAccess.
' Timer work runs only while m_intLicenseFLG equals 1. Settings controls call LF_ChangeData(True)
' to mark the settings as edited; OK and Apply validate with LF_UpdateCheck, commit with
' LF_Kakutei, then refetch on a background task whose continuation runs on the UI thread. LF_INIT
' runs once to build the tab list, combo boxes, proxy information and saved data in that order.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Win32

Namespace TELSALIA.CrossRide
Partial Public Class CMNF0001
    Inherits System.Windows.Forms.Form

#Region "TASKBAR ICON MENU EVENT"
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Brow_Main_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Brow_Main.Click
        Try
            ' MenuItem_End_Click and btnEnd_Click set m_blnClosing before closing, so a click that
            ' arrives during shutdown does nothing.
            If m_blnClosing = True Then Return
            ' The page is named relative to a parent folder ("../main/man001.do") and LF_GSAccess
            ' does the actual access; any exception it raises is logged rather than shown to the
            ' user.
            LF_GSAccess("../main/man001.do")
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Brow_Sched_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Brow_Sched.Click
        Try
            If m_blnClosing = True Then Return
            ' Same pattern as the main-page item; only the relative page path differs between
            ' these browse handlers.
            LF_GSAccess("../schedule/sch010.do")
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Brow_Smail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Brow_Smail.Click
        Try
            If m_blnClosing = True Then Return
            LF_GSAccess("../smail/sml010.do")
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Brow_Kaira_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Brow_Kaira.Click
        Try
            If m_blnClosing = True Then Return
            LF_GSAccess("../circular/cir010.do")
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Brow_Keiji_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Brow_Keiji.Click
        Try
            If m_blnClosing = True Then Return
            LF_GSAccess("../bulletin/bbs010.do")
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Brow_Ringi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Brow_Ringi.Click
        Try
            If m_blnClosing = True Then Return
            LF_GSAccess("../ringi/rng010.do")
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Brow_Wmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Brow_Wmail.Click
        Try
            If m_blnClosing = True Then Return
            LF_GSAccess("../webmail/wml010.do")
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Taiseki_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Taiseki.Click
        If m_blnClosing = True Then Return
        ' Posts a system command asking Windows to start the screen saver; PostMessage returns
        ' without waiting, and unlike the browse items this handler has no Try block.
        PostMessage(Me.Handle.ToInt32, WM_SYSCOMMAND.GetHashCode, SC_SCREENSAVE.GetHashCode, 0)
    End Sub

    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_Settei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Settei.Click
        If m_blnClosing = True Then Return
        ' Opens the settings view; OK and Cancel call LF_FormActive(False) to leave it again.
        LF_FormActive(True)
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_File.Click, btnFILEF.Click
        If m_blnClosing = True Then Return
        Try
            ' An existing file window is reused rather than opened a second time, so at most one
            ' FILF0001 instance is held here.
            If m_frmFILF0001 IsNot Nothing Then
                ' TopMost is raised and then dropped around Activate so the window comes above
                ' other applications without staying pinned on top; restoring from minimized first
                ' makes Activate show it.
                m_frmFILF0001.TopMost = True
                If m_frmFILF0001.WindowState = FormWindowState.Minimized Then
                    m_frmFILF0001.WindowState = FormWindowState.Normal
                End If
                m_frmFILF0001.Activate()
                m_frmFILF0001.TopMost = False
                Exit Sub
            End If
            ' Without the main record loaded, no file window is created, because PF_WriteData
            ' later writes the window's flags into m_drwMainInfo.
            If m_drwMainInfo Is Nothing Then
                Exit Sub
            End If
            m_frmFILF0001 = New FILF0001
            ' RootForm points back at this form; PF_WriteData in this class takes the file window
            ' and copies its FGDSD_FIL and FGUPD_FIL values into the main record.
            m_frmFILF0001.RootForm = Me
            Call LS_SetFileFormProperty()
            ' The handler is attached before Show so closing is always seen, which clears
            ' m_frmFILF0001 and lets the next click build a new window.
            AddHandler m_frmFILF0001.FormClosed, AddressOf m_frmFILF0001_FormClosed
            m_frmFILF0001.Show()
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the closed file window and clears the field, so the reuse branch in
    ''' MenuItem_File_Click never activates a disposed form.
    ''' </summary>
    Private Sub m_frmFILF0001_FormClosed(sender As Object, e As FormClosedEventArgs)
        m_frmFILF0001.Dispose()
        m_frmFILF0001 = Nothing
    End Sub
    ''' <summary>
    ''' タスクトレイアイコンメニュークリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MenuItem_End_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_End.Click
        If m_blnClosing = True Then Return
        ' The flag is set before Close, so every other tray handler returns early while the form
        ' shuts down; a second End click returns at the guard above.
        m_blnClosing = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' タスクトレイバルーンチップクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NotifyIcon_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon.BalloonTipClicked
        Try
            ' Only a balloon whose last message equals MIDOKU_BLN_MSG triggers an action; clicks
            ' on any other balloon do nothing. If m_strBLN_MSG is Nothing, Equals throws and the
            ' exception is caught and logged below.
            If m_strBLN_MSG.Equals(MIDOKU_BLN_MSG _
                    ) = True Then '未読通知の場合
                '未読通知時に開くべき画面を開く
                LF_MidokuTuuti_Action()
            End If
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
#End Region

#Region "TIMER EVENT"
    ''' <summary>
    ''' タイマーイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timGTDAT_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timGTDAT.Tick
        Try
            ' IsBusy is checked because RunWorkerAsync throws while the worker is still running; a
            ' tick during a long fetch is skipped, not queued.
            If m_intLicenseFLG.Equals(1) = True AndAlso bgwGTDAT.IsBusy = False Then
                bgwGTDAT.RunWorkerAsync()
            End If
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タイマーイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timSAVER_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timSAVER.Tick

        Try
            If m_intLicenseFLG.Equals(1) = True Then
                ' The screen saver state is checked on every tick, but only while the license flag
                ' is 1.
                Call LF_ScreenSaver_ActiveCheck()
            End If
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' タイマーイベント
    ''' スケジュール通知用タイマー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timSCHED_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timSCHED.Tick

        Try
            If m_intLicenseFLG.Equals(1) = True Then
                ' The current time is taken once per tick and handed to LF_ScheduleTimeCheck,
                ' which decides whether a schedule notice is due.
                Call LF_ScheduleTimeCheck(Date.Now)
            End If
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
#End Region

#Region "REYAKUSYOU CONTROL EVENT"
    ''' <summary>
    ''' プロキシ設定ラジオボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbnProx_CheckedChanged(sender As Object, e As EventArgs) Handles rbnPROX3.CheckedChanged, rbnPROX2.CheckedChanged, rbnPROX1.CheckedChanged
        ' The proxy address and port boxes are editable only when rbnPROX3 is chosen; switching
        ' away disables them but leaves their text in place.
        txtPRADD.Enabled = rbnPROX3.Checked
        txtPRPOR.Enabled = rbnPROX3.Checked
        ' CheckedChanged fires both for the button being cleared and the one being set, so this
        ' runs twice per switch; both calls only mark the settings as changed.
        Call LF_ChangeData(True)
    End Sub
    ''' <summary>
    ''' 通信中の動作ラジオボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbnSTUP_CheckedChanged(sender As Object, e As EventArgs) Handles rbnSTUP1.CheckedChanged, rbnSTUP2.CheckedChanged
        ' The two access options can be chosen only while rbnSTUP1 is selected.
        rbnACCE1.Enabled = rbnSTUP1.Checked
        rbnACCE2.Enabled = rbnSTUP1.Checked
        Call LF_ChangeData(True)
    End Sub
    ''' <summary>
    ''' 在席チェック設定チェックボックスイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Zaiseki_CheckedChanged(sender As Object, e As EventArgs) Handles chkLOGIN.CheckedChanged, chkLOGOUT.CheckedChanged, chkSCEND.CheckedChanged, chkSCSTR.CheckedChanged
        ' Each of the four events (LOGIN, SCSTR, SCEND, LOGOUT) has a status radio triple, a
        ' comment box and a comment checkbox, all enabled only when the event's own checkbox is
        ' ticked.
        rbnZaise_LOGIN.Enabled = chkLOGIN.Checked
        rbnHuzai_LOGIN.Enabled = chkLOGIN.Checked
        rbnHoka_LOGIN.Enabled = chkLOGIN.Checked
        ' The comment text is editable only if the event is enabled and its comment checkbox is
        ' clear; for example chkLOGIN ticked with chkComme_LOGIN ticked leaves txtComme_LOGIN
        ' disabled.
        txtComme_LOGIN.Enabled = chkLOGIN.Checked AndAlso chkComme_LOGIN.Checked = False
        chkComme_LOGIN.Enabled = chkLOGIN.Checked

        rbnZaise_SCSTR.Enabled = chkSCSTR.Checked
        rbnHuzai_SCSTR.Enabled = chkSCSTR.Checked
        rbnHoka_SCSTR.Enabled = chkSCSTR.Checked
        txtComme_SCSTR.Enabled = chkSCSTR.Checked AndAlso chkComme_SCSTR.Checked = False
        chkComme_SCSTR.Enabled = chkSCSTR.Checked

        rbnZaise_SCEND.Enabled = chkSCEND.Checked
        rbnHuzai_SCEND.Enabled = chkSCEND.Checked
        rbnHoka_SCEND.Enabled = chkSCEND.Checked
        txtComme_SCEND.Enabled = chkSCEND.Checked AndAlso chkComme_SCEND.Checked = False
        chkComme_SCEND.Enabled = chkSCEND.Checked

        rbnZaise_LOGOUT.Enabled = chkLOGOUT.Checked
        rbnHuzai_LOGOUT.Enabled = chkLOGOUT.Checked
        rbnHoka_LOGOUT.Enabled = chkLOGOUT.Checked
        txtComme_LOGOUT.Enabled = chkLOGOUT.Checked AndAlso chkComme_LOGOUT.Checked = False
        chkComme_LOGOUT.Enabled = chkLOGOUT.Checked

        Call LF_ChangeData(True)
    End Sub
    ''' <summary>
    ''' コメントチェックボックスイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkComme_CheckedChanged(sender As Object, e As EventArgs) Handles chkComme_LOGIN.CheckedChanged, chkComme_LOGOUT.CheckedChanged, chkComme_SCEND.CheckedChanged, chkComme_SCSTR.CheckedChanged
        ' All four comment boxes are recomputed regardless of sender, using the same rule as
        ' Zaiseki_CheckedChanged, so the two handlers can run in either order.
        txtComme_LOGIN.Enabled = chkLOGIN.Checked AndAlso chkComme_LOGIN.Checked = False
        txtComme_SCSTR.Enabled = chkSCSTR.Checked AndAlso chkComme_SCSTR.Checked = False
        txtComme_SCEND.Enabled = chkSCEND.Checked AndAlso chkComme_SCEND.Checked = False
        txtComme_LOGOUT.Enabled = chkLOGOUT.Checked AndAlso chkComme_LOGOUT.Checked = False
        Call LF_ChangeData(True)
    End Sub
    ''' <summary>
    ''' リマインダー設定ラジオボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbnREMINDER_CheckedChanged(sender As Object, e As EventArgs) Handles rbnREMON.CheckedChanged, rbnREMOFF.CheckedChanged
        ' Each of the three reminder slots has a checkbox and a time box; the checkboxes follow
        ' the on/off choice.
        chkFGTUT1.Enabled = rbnREMON.Checked
        chkFGTUT2.Enabled = rbnREMON.Checked
        chkFGTUT3.Enabled = rbnREMON.Checked

        ' With reminders on, each time box follows its own slot checkbox; with reminders off, all
        ' three are disabled whatever their checkboxes say.
        If rbnREMON.Checked = True Then
            txtDTTUT1.Enabled = chkFGTUT1.Checked
            txtDTTUT2.Enabled = chkFGTUT2.Checked
            txtDTTUT3.Enabled = chkFGTUT3.Checked
        Else
            txtDTTUT1.Enabled = rbnREMON.Checked
            txtDTTUT2.Enabled = rbnREMON.Checked
            txtDTTUT3.Enabled = rbnREMON.Checked
        End If

        Call LF_ChangeData(True)
    End Sub
    ''' <summary>
    ''' リマインダー設定チェックボックスイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkFGTUT_CheckedChanged(sender As Object, e As EventArgs) Handles chkFGTUT1.CheckedChanged, chkFGTUT2.CheckedChanged, chkFGTUT3.CheckedChanged
        ' Here each time box follows only its own checkbox; the on/off gating is applied in
        ' rbnREMINDER_CheckedChanged, which disables the checkboxes while reminders are off.
        txtDTTUT1.Enabled = chkFGTUT1.Checked
        txtDTTUT2.Enabled = chkFGTUT2.Checked
        txtDTTUT3.Enabled = chkFGTUT3.Checked
        Call LF_ChangeData(True)
    End Sub

#End Region

#Region "COMMON CONTROL EVENT"
    ''' <summary>
    ''' 数値入力チェックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NumberOnly_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtPRPOR.KeyPress, txtDTTUT1.KeyPress, txtDTTUT2.KeyPress, txtDTTUT3.KeyPress
        ' Digits pass through, and control characters such as Backspace also pass so the user can
        ' still edit; any other key is swallowed by setting Handled.
        If e.KeyChar < "0"c OrElse e.KeyChar > "9"c Then
            If Char.IsControl(e.KeyChar) = False Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' コントロール変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AnyControl_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmbKBDAT.SelectedIndexChanged, _
                txtPRADD.TextChanged, txtPRPOR.TextChanged, _
                rbnZaise_LOGIN.CheckedChanged, rbnHuzai_LOGIN.CheckedChanged, rbnHoka_LOGIN.CheckedChanged, txtComme_LOGIN.TextChanged, _
                rbnZaise_SCSTR.CheckedChanged, rbnHuzai_SCSTR.CheckedChanged, rbnHoka_SCSTR.CheckedChanged, txtComme_SCSTR.TextChanged, _
                rbnZaise_SCEND.CheckedChanged, rbnHuzai_SCEND.CheckedChanged, rbnHoka_SCEND.CheckedChanged, txtComme_SCEND.TextChanged, _
                rbnZaise_LOGOUT.CheckedChanged, rbnHuzai_LOGOUT.CheckedChanged, rbnHoka_LOGOUT.CheckedChanged, txtComme_LOGOUT.TextChanged, _
                txtDTTUT1.TextChanged, txtDTTUT2.TextChanged, txtDTTUT3.TextChanged, _
                rbnSMAILON.CheckedChanged, rbnSMAILOFF.CheckedChanged, rbnKAIRAON.CheckedChanged, rbnKAIRAOFF.CheckedChanged, _
                rbnKEIJION.CheckedChanged, rbnKEIJIOFF.CheckedChanged, rbnRINGION.CheckedChanged, rbnRINGIOFF.CheckedChanged, _
                txtIDUSR.TextChanged, txtPSWRD.TextChanged, txtURL2.TextChanged, cmbURL1.SelectedIndexChanged, _
                cmbBrowser.SelectedIndexChanged, _
                rbnACCE1.CheckedChanged, rbnACCE2.CheckedChanged, _
                rbnFILEUON.CheckedChanged, rbnFILEUOFF.CheckedChanged, _
                rbnFILEUUP.CheckedChanged, rbnFILEUUN.CheckedChanged

        ' Every control listed in Handles marks the settings as changed, including radio buttons
        ' that are being cleared.
        LF_ChangeData(True)

        ' Changing the server URL parts, user ID or password sets m_blnRequireAuth; other controls
        ' leave it alone, and nothing in this handler clears it.
        If sender Is cmbURL1 _
            OrElse sender Is txtURL2 _
            OrElse sender Is txtIDUSR _
            OrElse sender Is txtPSWRD Then
            m_blnRequireAuth = True
        End If

        ' LS_Lock_FILES runs after every change in the list above, including the file upload radio
        ' buttons.
        Call LS_Lock_FILES()

    End Sub
#End Region

#Region "SETTEI TAB PAGE PANEL ENTER EVENT"
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxKIHON_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxKIHON.MouseDown
        ' The picture boxes serve as clickable tab headers; mouse down selects the matching page
        ' of tbcSETTEI.
        tbcSETTEI.SelectedTab = tbpKIHON
    End Sub
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxZAISE_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxZAISE.MouseDown
        tbcSETTEI.SelectedTab = tbpZAISE
    End Sub
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxSCHED_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxSCHED.MouseDown
        tbcSETTEI.SelectedTab = tbpSCHED
    End Sub
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxSMAIL_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxSMAIL.MouseDown
        tbcSETTEI.SelectedTab = tbpSMAIL
    End Sub
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxKAIRA_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxCIRCL.MouseDown
        ' This handler is named for KAIRA but is wired to pbxCIRCL and selects tbpCIRCL.
        tbcSETTEI.SelectedTab = tbpCIRCL
    End Sub
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxKEIJI_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxKEIJI.MouseDown
        tbcSETTEI.SelectedTab = tbpKEIJI
    End Sub
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxRINGI_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxRINGI.MouseDown
        tbcSETTEI.SelectedTab = tbpRINGI
    End Sub
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxWMAIL_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxWMAIL.MouseDown
        tbcSETTEI.SelectedTab = tbpWMAIL
    End Sub
    ''' <summary>
    ''' TABパネルマウスダウンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxFILES_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxFILES.MouseDown
        tbcSETTEI.SelectedTab = tbpFILES
    End Sub

    Private Sub pbxIPKNR_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxIPKNR.MouseDown
        ' Selects the IPKNR page; it has no summary block unlike the other tab headers.
        tbcSETTEI.SelectedTab = tbpIPKNR
    End Sub

#End Region

#Region "SETTEI TAB PAGE BUTTON CONTROL EVENT"
    ''' <summary>
    ''' 共通タブ
    ''' ー＞　プロキシテストボタン
    ''' クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnProTest_Click(sender As System.Object, e As System.EventArgs) Handles btnProTest.Click
        Try
            ' The form stays locked for the whole test; on the success path this method never
            ' unlocks it, only the failure branches do.
            LF_LockForm(True)

            ' LF_ConnectTestCheck is the validation step; when it fails the form is unlocked
            ' before returning.
            If LF_ConnectTestCheck() = False Then
                LF_LockForm(False)
                Return
            End If
            ' The shared TokenManager is filled from the values currently on screen, not the saved
            ' settings, so a test uses unsaved edits.
            TokenManager.GSessionURL = TokenManager.GetUrl(cmbURL1.Text, txtURL2.Text)
            TokenManager.ProxyAddress = LF_GetProxyAddress_Test()
            TokenManager.IDUSR = txtIDUSR.Text
            TokenManager.PSWRD = txtPSWRD.Text
            ' TOKEN is cleared so no token obtained earlier is reused by the test.
            TokenManager.TOKEN = String.Empty

            ' LF_ConnectTest runs on a pool thread; LF_ConnectTest_After is scheduled on the UI
            ' synchronization context so it may touch controls when the test finishes.
            Task.Factory.StartNew(AddressOf LF_ConnectTest) _
                        .ContinueWith(AddressOf LF_ConnectTest_After, TaskScheduler.FromCurrentSynchronizationContext)

        Catch ex As Exception
            ' Errors raised while starting the test are reported as a failed test and the form is
            ' unlocked.
            ShowMessageBox(Me, "通信テストに失敗しました。", "テスト結果", MessageBoxIcon.Error)
            LF_LockForm(False)
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>
    ''' OKボタン
    ''' クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Try
            ' When validation fails the settings view stays open with the user's edits intact.
            If LF_UpdateCheck() = False Then Exit Sub
            ' The settings view is left before committing, then LF_GetGSData_Kakutei refetches on
            ' a pool thread and LF_GetGSData_Kakutei_After handles the result on the UI thread.
            LF_FormActive(False)
            LF_Kakutei()
            Task.Factory.StartNew(AddressOf LF_GetGSData_Kakutei) _
                        .ContinueWith(AddressOf LF_GetGSData_Kakutei_After, TaskScheduler.FromCurrentSynchronizationContext)

        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' 取消ボタン
    ''' クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbnCancel_Click(sender As System.Object, e As System.EventArgs) Handles tbnCancel.Click
        Try
            ' Cancel leaves the settings view and reloads the stored data, throwing away unsaved
            ' edits on the controls.
            Call LF_FormActive(False)
            Call LF_ReadData()
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub
    ''' <summary>
    ''' 適用ボタン
    ''' クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnTekiyo_Click(sender As System.Object, e As System.EventArgs) Handles btnTekiyo.Click
        Try
            LF_LockForm(True)
            ' Exit Sub inside Try still runs Finally, so a failed validation unlocks the form.
            If LF_UpdateCheck() = False Then Exit Sub
            LF_Kakutei()
            ' Same commit and refetch as OK, but the settings view stays open.
            Task.Factory.StartNew(AddressOf LF_GetGSData_Kakutei) _
                        .ContinueWith(AddressOf LF_GetGSData_Kakutei_After, TaskScheduler.FromCurrentSynchronizationContext)

        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        Finally
            ' Finally runs as soon as the task has been started, so the form is unlocked before
            ' LF_GetGSData_Kakutei finishes.
            Call LF_LockForm(False)
        End Try
    End Sub
    ''' <summary>
    ''' 閉じるボタンボタン
    ''' クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEnd_Click(sender As System.Object, e As System.EventArgs) Handles btnEnd.Click
        ' Unlike the End menu item, this sets the closing flag without first checking it.
        m_blnClosing = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' スクリーンセーバー起動ボタン
    ''' クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSSaverKido_Click(sender As System.Object, e As System.EventArgs) Handles btnSSaverKido.Click
        ' Same screen saver request as the tray item, but without the closing check.
        PostMessage(Me.Handle.ToInt32, WM_SYSCOMMAND.GetHashCode, SC_SCREENSAVE.GetHashCode, 0)
    End Sub
    ''' <summary>
    ''' バージョン情報ボタン
    ''' クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersion.Click
        Try
            ' The dialog is shown modally, so this line blocks until it closes; the field holds it
            ' only while it is open.
            m_frmVERINFO = New VERINFO(CR_VERSION)
            m_frmVERINFO.BaseBrowser = LF_GetBaseBrowserPath()
            m_frmVERINFO.ShowDialog(Me)
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        Finally
            ' The reference is dropped whether the dialog closed normally or failed.
            If m_frmVERINFO IsNot Nothing Then
                m_frmVERINFO = Nothing
            End If
        End Try
    End Sub

    Private Sub btnLog_Click(sender As Object, e As EventArgs) Handles btnLog.Click
        Dim strLogFolderPath As String = ""

        Try
            ' The log folder sits under the executable's start-up folder; Process.Start on a
            ' folder path opens it in the shell, and a missing folder raises an exception that is
            ' logged.
            strLogFolderPath = Path.Combine(Application.StartupPath, "Log")
            System.Diagnostics.Process.Start(strLogFolderPath)
        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub

#End Region

#Region "WEB MAIL EVENT"

    ''' <summary>
    ''' ウェブメール利用のラジオボタンのチェックが変更された場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbnWMAILON_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnWMAILON.CheckedChanged, rbnWMAILOFF.CheckedChanged
        ' Besides marking the settings as changed, m_blnChangeWebMail records that the web mail
        ' settings in particular were edited.
        Call LS_Lock_WMAIL()
        Call LF_ChangeData(True)
        m_blnChangeWebMail = True

    End Sub


    ''' <summary>
    ''' Moves web mail accounts between the non-notify list (NON) and the notify list (YES).
    ''' Membership is not moved item by item: a filter expression for the computed NoticeFlg column
    ''' of m_dtbWMAIL is rebuilt and the lists are rebound.
    ''' </summary>
    Private Sub btnWMAIL_MOVE_Click(sender As Object, e As EventArgs) Handles btnWMAIL_ADD.Click, btnWMAIL_DEL.Click
        Dim lbxTMP1 As ListBox = Nothing
        Dim lbxTMP2 As ListBox = Nothing
        Dim strMSG As String = ""

        Dim strNOTICE As String = ""
        Try
            ' For delete the source is YES and the target NON; for add it is the reverse. strMSG
            ' takes the source group's caption for the error text.
            If sender Is btnWMAIL_DEL Then '削除ボタンイベントの場合
                strMSG = Me.grpWMAIL_YES.Text
                lbxTMP1 = Me.lbxWMAIL_YES
                lbxTMP2 = Me.lbxWMAIL_NON
            Else    '追加ボタンイベントの場合
                strMSG = Me.grpWMAIL_NON.Text
                lbxTMP1 = Me.lbxWMAIL_NON
                lbxTMP2 = Me.lbxWMAIL_YES
            End If

            ' An empty source list makes the click a silent no-op; a non-empty list with nothing
            ' selected shows an error instead.
            If lbxTMP1.Items.Count = 0 Then
                Exit Sub
            End If
            If lbxTMP1.SelectedItems.Count = 0 Then
                ShowMessageBox(Me, strMSG & " を選択してください。", "エラー", MessageBoxIcon.Error)
                Exit Sub
            End If

            '該当の通知ONの部分のデータを取得する
            For i As Integer = 0 To lbxWMAIL_NON.Items.Count - 1
                If sender Is btnWMAIL_ADD And lbxWMAIL_NON.GetSelected(i) Then '選択されている場合
                    Continue For
                End If
                Call LS_GetNoticeWAccFilter(strNOTICE, DirectCast(lbxWMAIL_NON.Items(i), DataRowView).Row)
            Next

            ' For delete, every NON row is already included above and the selected YES rows are
            ' added too; e.g. NON A, B, C plus selected X gives A, B, C, X.
            If sender Is btnWMAIL_DEL Then
                For Each drv As DataRowView In lbxWMAIL_YES.SelectedItems
                    Call LS_GetNoticeWAccFilter(strNOTICE, drv.Row)
                Next
            End If

            ' When no account would remain in NON, LS_GetNoticeWAccFilter is called with Nothing
            ' so the expression is still set to a value it supplies.
            If strNOTICE.Length = 0 Then
                Call LS_GetNoticeWAccFilter(strNOTICE, Nothing)
            End If

            '再設定
            Me.m_dtbWMAIL.Columns.Item("NoticeFlg").Expression = strNOTICE
            '再度リスト設定
            Call LF_SetData_WMAIL_Account()

            ' After rebinding, the target list's selection is cleared so the moved items are not
            ' left highlighted.
            lbxTMP2.SelectedItems.Clear()

            Call LF_ChangeData(True)
            m_blnChangeWebMail = True

        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub


    Private Sub btnGetAcc_Click(sender As Object, e As EventArgs) Handles btnGetAcc.Click

        Try
            ' The server message is cleared before the fetch; False is passed as the task's state
            ' object to LF_GetGSWMailInfo_Account, and the result is handled on the UI thread.
            m_strServerMsg = String.Empty
            Task.Factory.StartNew(AddressOf LF_GetGSWMailInfo_Account, False) _
                        .ContinueWith(AddressOf LF_GetGSWMailInfo_After, TaskScheduler.FromCurrentSynchronizationContext)

        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub

#End Region

#Region " TABCONTROL TABPAGE DISPLAY CHANGE EVENT"

    ''' <summary>
    ''' RT-23
    ''' タブコントロールタブページ表示切り替え時イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbcSETTEI_TabPageDisplayChanged(sender As System.Object, e As System.EventArgs) Handles tbcSETTEI.TabPageDisplayChanged

        Try

            ' The icon of every tab is reset by index each time the displayed page changes;
            ' failures here are logged as Output_Error rather than Output_EXCEPTION.
            For intIdx As Integer = 0 To tbcSETTEI.TabCount - 1

                Call LF_TabIconSettei(intIdx)
            Next

        Catch ex As Exception
            WriteLog(ex, Log_Type.Output_Error)
        End Try
    End Sub

#End Region

    Private Sub btnPGLST_Click(sender As Object, e As EventArgs) Handles btnPGLST.Click
        Try
            LF_GetPGLIST()
        Catch ex As Exception

            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    Private Sub btnGetGS_Click(sender As Object, e As EventArgs) Handles btnGetGS.Click
        Try
            ' The manual fetch shares the timer's worker; while it is busy a warning is shown
            ' instead of starting a second run, and unlike the timer no license check is made.
            If bgwGTDAT.IsBusy = False Then
                bgwGTDAT.RunWorkerAsync()
            Else
                ShowMessageBox(Me, "データ取得中です。", "警告", MessageBoxIcon.Warning, MessageBoxButtons.OK)
            End If
        Catch ex As Exception

            WriteLog(ex, Log_Type.Output_EXCEPTION)
        End Try
    End Sub

#Region "PUBLIC FUNCTION"
    ''' <summary>
    ''' データ書き込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PF_WriteData(ByRef p_frmFILF0001 As FILF0001)

        ' The file window's two flags and the current token are copied into the main record before
        ' it is saved.
        m_drwMainInfo.DMA_FGDSD_FIL = p_frmFILF0001.FGDSD_FIL
        m_drwMainInfo.DMA_FGUPD_FIL = p_frmFILF0001.FGUPD_FIL
        m_drwMainInfo.DMA_TOKEN = TokenManager.TOKEN

        '更新時データセット生成
        Using dstMAIN As New dstCMNF0001
            'データセットに行追加
            dstMAIN.DT_MAIN.Rows.Add(m_drwMainInfo.ItemArray)
            '追加行をXMLファイルに書き込み
            dstMAIN.DT_MAIN.WriteXml(m_strDatFilePath)
        End Using

        ' After saving, LF_SetData reapplies the stored record.
        Call LF_SetData()
    End Sub


#End Region

#Region "PARTILE FUNCTION"

    '=========================================================================
    '処  理  名：初期処理
    '関 数 名  ：Private Function LF_INIT() As Boolean
    '戻      値：True   -   正常終了
    '           ：False  -   異常終了
    '=========================================================================
    Private Function LF_INIT() As Boolean
        ' Failures are rethrown to the caller instead of being reported through the return value,
        ' so a call that completes returns True.
        LF_INIT = False
        Try
            ' A new, empty list of schedule windows is started on each initialisation.
            m_frmSCHF0001 = New List(Of SCHF0001)

            Call LF_FormInit()

            '現時点では常にコンテキストメニューは読み込み不可
            LF_ContextMenu(False, False)

            Call LF_SetComboBox()


            Call LF_GetOSProxy()

            ' LF_ReadData runs last, after the tab list, combo boxes and OS proxy are set up;
            ' tbnCancel_Click calls it again to discard edits.
            Call LF_ReadData()


            LF_INIT = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' フォームの初期表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LF_FormInit()
        ' The ten pages are kept in this order so they stay reachable after LF_TabPage_Clear
        ' removes them from tbcSETTEI.
        m_lstTabPages = New List(Of TabPage)

        m_lstTabPages.Add(Me.tbpKIHON)
        m_lstTabPages.Add(Me.tbpZAISE)
        m_lstTabPages.Add(Me.tbpSCHED)
        m_lstTabPages.Add(Me.tbpSMAIL)
        m_lstTabPages.Add(Me.tbpCIRCL)
        m_lstTabPages.Add(Me.tbpKEIJI)
        m_lstTabPages.Add(Me.tbpRINGI)
        m_lstTabPages.Add(Me.tbpIPKNR)
        m_lstTabPages.Add(Me.tbpWMAIL)
        m_lstTabPages.Add(Me.tbpFILES)

        '設定タブが選択されていない場合、タブページを非表示にしておく
        Call LF_TabPage_Clear()

        'データバインドリストの初期表示
        If Me.lbxWMAIL_NON.DataSource Is Nothing Then
            Me.lbxWMAIL_NON.Items.Clear()
            Me.lbxWMAIL_YES.Items.Clear()
        Else
            Me.lbxWMAIL_NON.DataSource = Nothing
            Me.lbxWMAIL_YES.DataSource = Nothing
        End If

    End Sub

#End Region

End Class
End Namespace
