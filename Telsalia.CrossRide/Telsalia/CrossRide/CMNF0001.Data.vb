Option Explicit On
Option Strict On

Namespace TELSALIA.CrossRide
    Partial Public Class CMNF0001
        Inherits System.Windows.Forms.Form

#Region "Privateメソッド定義"

        ''' <summary>
        ''' SetComboBox
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LF_SetComboBox()

            'プロトコル選択
            For Each strURL As String In clsCOMMON.ProtocolSource
                ' The stored DMA_URL1 is the position in this list (LF_SetData_KIHON sets
                ' SelectedIndex from it, and LF_WriteDataSet_KIHON saves SelectedIndex).
                ' Reordering ProtocolSource therefore changes what existing settings files mean.
                cmbURL1.Items.Add(strURL)
            Next strURL

            '自動更新間隔コンボボックス設定
            Dim tblKBDAT As New dstCMNF0001.DT_KBDATDataTable
            ' Each row is {interval in milliseconds, label}, for example 300000 ms = 5 min and
            ' 3600000 ms = 1 hour. The combo exposes the number as its value and the label as its
            ' text.
            With tblKBDAT
                .BeginInit()
                .Rows.Add(New Object() {300000, "5分間隔で更新"})
                .Rows.Add(New Object() {600000, "10分間隔で更新"})
                .Rows.Add(New Object() {1200000, "20分間隔で更新"})
                .Rows.Add(New Object() {1800000, "30分間隔で更新"})
                .Rows.Add(New Object() {2400000, "40分間隔で更新"})
                .Rows.Add(New Object() {3000000, "50分間隔で更新"})
                .Rows.Add(New Object() {3600000, "1時間間隔で更新"})
                .EndInit()
            End With
            ' Index 3 is 1800000 (30 minutes). That is the value LF_SetInitData selects and the
            ' index LF_SetData_KIHON falls back to.
            cmbKBDAT.DataSource = tblKBDAT
            cmbKBDAT.DisplayMember = "DMA_NMDAT"
            cmbKBDAT.ValueMember = "DMA_KBDAT"

            'ブラウザコンボボックス設定
            Dim rkeHMENU As Microsoft.Win32.RegistryKey = Nothing
            ' Each subkey of this HKEY_LOCAL_MACHINE key describes one installed browser. The
            ' subkey's default value is its display name, and "subkey\shell\open\command" holds
            ' its launch command.
            Dim rkePRIMRY As String = "software\clients\startmenuinternet"
            Dim rkeSHELL As Microsoft.Win32.RegistryKey = Nothing
            Dim rkePTCOPN As String = "\shell\open\command"
            Dim strBROKEY As String = String.Empty
            Dim strBROVAL As String = String.Empty
            Dim intLEN As Integer = 0

            Try
                rkeHMENU = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(rkePRIMRY, False)

                Dim tblBROWS As New dstCMNF0001.DT_BROWSDataTable()
                With tblBROWS
                    .BeginInit()
                    ' The first row has an empty path and the default-browser label. Because
                    ' LF_WriteDataSet_KIHON saves cmbBrowser.Text, the name is stored, not the
                    ' path; VERINFO later matches that name against URL_NAME.
                    .Rows.Add(New Object() {"", "既定のブラウザ"})
                    For Each strSubMenu As String In rkeHMENU.GetSubKeyNames()
                        Try
                            ' The previous subkey handle is closed before each reopen. The last
                            ' handle left open is closed in the Finally block.
                            If rkeSHELL IsNot Nothing Then rkeSHELL.Close()
                            rkeSHELL = rkeHMENU.OpenSubKey(strSubMenu, False)
                            Try
                                strBROKEY = rkeSHELL.GetValue("").ToString()
                            Catch ex As Exception
                                ' A browser without a display name is listed under its subkey
                                ' name.
                                strBROKEY = strSubMenu
                                'ブラウザ名の取得に失敗（成否はエラーログに出力しない）
                            End Try

                            If rkeSHELL IsNot Nothing Then rkeSHELL.Close()
                            rkeSHELL = rkeHMENU.OpenSubKey(strSubMenu & rkePTCOPN, False)
                            strBROVAL = rkeSHELL.GetValue("").ToString.ToLower
                            ' The executable is cut out of the command the same way as in
                            ' PF_OSBrowser: the text is lowercased, cut after ".exe", and stripped
                            ' of its leading quote.
                            intLEN = strBROVAL.IndexOf(".exe", 1)
                            strBROVAL = strBROVAL.Substring(0, intLEN + 4).TrimStart(New Char() {""""c})
                            ' Only browsers whose executable exists on disk are offered.
                            If System.IO.File.Exists(strBROVAL) Then
                                .Rows.Add(New Object() {strBROVAL, strBROKEY})
                            End If

                        Catch ex As Exception
                            ' A failure for one browser is logged at debug level and skipped, and
                            ' the loop continues with the next subkey.
                            clsCOMMON.WriteLog("ブラウザ情報を取得できませんでした。" & Environment.NewLine & _
                                               "ブラウザ名：" & strSubMenu, clsCOMMON.Log_Type.Output_Debug)
                        End Try
                    Next strSubMenu
                    .EndInit()
                End With
                cmbBrowser.DataSource = tblBROWS
                cmbBrowser.DisplayMember = "URL_NAME"
                cmbBrowser.ValueMember = "URL_PATH"

            Catch ex As Exception
                Throw

            Finally
                If rkeHMENU IsNot Nothing Then
                    rkeHMENU.Close()
                    rkeHMENU = Nothing
                End If
                If rkeSHELL IsNot Nothing Then
                    rkeSHELL.Close()
                    rkeSHELL = Nothing
                End If
            End Try

        End Sub

        ''' <summary>
        ''' Form項目の初期化処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LF_SetInitData()

            Try
                '起動時デフォルトの情報
                Me.SuspendLayout()

                'combobox
                cmbURL1.SelectedIndex = 0
                txtURL2.Text = ""
                txtIDUSR.Text = ""
                txtPSWRD.Text = ""
                rbnPROX1.Checked = True
                txtPRADD.Text = ""
                txtPRPOR.Text = ""
                ' The default auto-update interval is 30 minutes.
                cmbKBDAT.SelectedValue = 1800000
                rbnACCE1.Checked = True
                rbnSTUP1.Checked = True

                'ブラウザコンボの初期選択
                Dim currentBrowser As String = clsCOMMON.GetDefaultBrowser()
                If currentBrowser.Length() > 0 Then
                    cmbBrowser.SelectedValue = currentBrowser
                End If

                chkLOGIN.Checked = True
                rbnZaise_LOGIN.Checked = True
                txtComme_LOGIN.Text = ""
                chkComme_LOGIN.Checked = False
                chkSCSTR.Checked = True
                rbnHuzai_SCSTR.Checked = True
                txtComme_SCSTR.Text = ""
                chkComme_SCSTR.Checked = False
                chkSCEND.Checked = True
                rbnZaise_SCEND.Checked = True
                txtComme_SCEND.Text = ""
                chkComme_SCEND.Checked = False
                chkLOGOUT.Checked = True
                rbnHuzai_LOGOUT.Checked = True
                txtComme_LOGOUT.Text = ""
                chkComme_LOGOUT.Checked = False

                rbnREMON.Checked = True
                chkFGTUT1.Checked = True
                txtDTTUT1.Text = "1"
                chkFGTUT2.Checked = False
                txtDTTUT2.Text = ""
                chkFGTUT3.Checked = False
                txtDTTUT3.Text = ""

                rbnSMAILON.Checked = True
                rbnKAIRAON.Checked = True
                rbnKEIJION.Checked = True
                rbnRINGION.Checked = True

                ' Once a ListBox has a DataSource, Items cannot be modified, so bound lists are
                ' reset by clearing DataSource instead of calling Items.Clear.
                If lbxWMAIL_NON.DataSource Is Nothing Then
                    lbxWMAIL_NON.Items.Clear()
                    lbxWMAIL_YES.Items.Clear()
                Else
                    lbxWMAIL_NON.DataSource = Nothing
                    lbxWMAIL_YES.DataSource = Nothing
                End If
                rbnFILEUON.Checked = True
                rbnFILEUUP.Checked = True

                ' Called after the radio buttons are set, so grpFILEUP's enabled state matches the
                ' defaults.
                LS_Lock_FILES()

            Catch ex As Exception
                Throw
            Finally
                Me.ResumeLayout()
            End Try

        End Sub

        ''' <summary>
        ''' 既定情報の取得
        ''' </summary>
        ''' <returns>取得結果</returns>
        ''' <remarks></remarks>
        Private Function LF_GSData_Init() As Boolean

            Dim blnRtn As Boolean = False

            Try
                ' The server message is cleared before a new run, so only this run's steps can
                ' fill it.
                m_strServerMsg = String.Empty

                ' The steps run in a fixed order, and the first one returning False ends the
                ' chain. Exit Try skips the rest and leaves blnRtn False, so later steps never run
                ' after an earlier failure.
                If Not LF_GetGSUserInfo(False) Then
                    Exit Try
                End If

                If Not LF_GetLicenseInfo() Then
                    Exit Try
                End If

                If Not LF_GetGSPluginInfo() Then
                    Exit Try
                End If

                If Not LF_GetGSSchedInfo(False) Then
                    Exit Try
                End If

                '在席状況を「在席」に設定する
                If Not LF_Zaiseki_Login() Then
                    Exit Try
                End If

                If Not LF_GetGSWMailInfo_Account(False) Then
                    Exit Try
                End If

                blnRtn = True

            Catch ex As Exception
                ' An exception is logged and reported as failure, so this function never throws to
                ' its caller.
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            End Try

            Return blnRtn

        End Function

        ''' <summary>
        ''' 既定情報取得後の処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LS_GSData_Init_After(p_tskRtn As Task(Of Boolean))

            ' The row is captured once; it is Nothing when no settings file has been read.
            Dim drw As dstCMNF0001.DT_MAINRow = m_drwMainInfo

            Try
                'フォーム設定
                LF_FormSettei()

                ' Result waits until the task finishes. If the task faulted, Result throws, and
                ' the catch below logs it, which skips starting the timer and setting m_blnLoad.
                If p_tskRtn.Result Then

                    lblGSNAM.Text = m_strUserNM

                    'ライセンスの権限があるユーザに　かつ　常駐設定がオンであるユーザに　メニューを有効にする。
                    If drw IsNot Nothing Then
                        ' The context menu is enabled only when DMA_APSTR is 1 and the license
                        ' check passes. LF_WriteDataSet sets DMA_APSTR to 1 on every save.
                        If drw.DMA_APSTR.Equals(1) Then
                            If LF_LicenseCheck(m_intLicenseFLG, False) Then
                                LF_ContextMenu(True, False)
                            End If
                        End If
                    End If

                    LF_SetData_WMAIL_Account()

                    'CrossRideの起動引数を参照
                    Dim cmmArgs() As String = Environment.GetCommandLineArgs
                    ' GetCommandLineArgs puts the executable path at index 0, so the startup
                    ' marker must be the third entry. Its length is checked before index 2 is
                    ' read.
                    If cmmArgs.Length > 2 AndAlso cmmArgs(2).Equals(STARTUPARGS) AndAlso drw IsNot Nothing Then
                        '再構成時はメニュー画面へ遷移
                        If drw.DMA_ACCES.Equals(1) Then
                            LF_GSAccess("../main/man001.do")
                        End If
                    End If

                    'データセットがなければメニュー非活性 設定画面でのオプション
                    If drw Is Nothing Then
                        LF_ContextMenu(False, True)
                        LF_FormActive(True)
                    End If

                Else

                    LF_ContextMenu(False, True)
                    LF_FormActive(True)

                    'データセットが無いときかメニュー活性の時のみ、ログイン情報エラーを通知する
                    If drw Is Nothing OrElse drw.DMA_APSTR.Equals(1) Then
                        LF_Server_Error()
                    End If

                End If

                LS_SetFileFormProperty()

                'オートセーバー処理開始
                timSAVER.Start()

                ' m_blnLoad is set only after the whole sequence succeeds.
                m_blnLoad = True

            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
            Finally
                ' The license form reference is dropped whatever the outcome.
                If m_frmLICINFO IsNot Nothing Then
                    m_frmLICINFO = Nothing
                End If
            End Try

        End Sub

        ''' <summary>
        ''' データセット情報を制御に設定
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LF_SetData()

            ' The caller must have set m_drwMainInfo, which LF_ReadData does only after
            ' LF_ReadXMLData succeeds; the row is read without a null check.
            Dim drwData As dstCMNF0001.DT_MAINRow = m_drwMainInfo

            '基本設定
            LF_SetData_KIHON(drwData)

            '在席管理
            LF_SetData_ZAISE(drwData)

            'スケジュール
            LF_SetData_SCHED(drwData)

            '社内メール
            LF_SetData_SMAIL(drwData)

            '回覧
            LF_SetData_CIRCL(drwData)

            '掲示板
            LF_SetData_KEIJI(drwData)

            'ワークフロー
            LF_SetData_RINGI(drwData)

            'Webメール
            LF_SetData_WMAIL(drwData)

            'ファイル通知
            LF_SetData_FILES(drwData)

            'WCF用にアクセストークンを設定する
            TokenManager.IDUSR = m_drwMainInfo.DMA_IDUSR
            ' The token values come from the stored row, not from the text boxes.
            TokenManager.PSWRD = m_drwMainInfo.DMA_PSWRD
            TokenManager.TOKEN = m_drwMainInfo.DMA_TOKEN

            'WCF用に通信先セッションURLを設定する
            TokenManager.GSessionURL = TokenManager.GsWeb.GetUrl(cmbURL1.Text, txtURL2.Text)

            'WCF用にプロキシサーバーアドレスを設定する
            TokenManager.ProxyAddress = Me.LF_GetProxyAddress(m_drwMainInfo)

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( 基本設定 )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWKIHON ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_KIHON(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            ' The protocol is restored by position in cmbURL1, matching what LF_WriteDataSet_KIHON
            ' saves.
            cmbURL1.SelectedIndex = p_drwDataRow.DMA_URL1
            txtURL2.Text = p_drwDataRow.DMA_URL2
            txtIDUSR.Text = p_drwDataRow.DMA_IDUSR
            txtPSWRD.Text = p_drwDataRow.DMA_PSWRD

            ' Stored proxy codes: 0 selects the first option, 1 the second, and any other value
            ' the third; the write side produces only 0, 1 and 2.
            Select Case p_drwDataRow.DMA_PROXY
                Case 0
                    rbnPROX1.Checked = True
                Case 1
                    rbnPROX2.Checked = True
                Case Else
                    rbnPROX3.Checked = True
            End Select

            txtPRADD.Text = p_drwDataRow.DMA_PRADD
            txtPRPOR.Text = p_drwDataRow.DMA_PRPOR

            cmbKBDAT.SelectedValue = p_drwDataRow.DMA_KBDAT

            ' A stored interval that is not in the list leaves no selection and empty text, so
            ' index 3 (1800000 ms, 30 minutes) is chosen instead.
            If cmbKBDAT.Text.Length.Equals(0) Then
                cmbKBDAT.SelectedIndex = 3
            End If

            If p_drwDataRow.DMA_ACCES.Equals(1) Then
                rbnACCE1.Checked = True
            Else
                rbnACCE2.Checked = True
            End If

            If p_drwDataRow.DMA_STRUP.Equals(1) Then
                rbnSTUP1.Checked = True
            Else
                rbnSTUP2.Checked = True
            End If

            If cmbBrowser.Items.Count > 0 Then
                ' The browser is restored by display name. A name that is no longer listed, or a
                ' null, leaves SelectedIndex below 0, and the system default browser is then
                ' selected by path.
                If Not p_drwDataRow.IsDMA_BROWSNull Then
                    cmbBrowser.Text = p_drwDataRow.DMA_BROWS
                End If
                If cmbBrowser.SelectedIndex < 0 Then
                    Dim currentBrowser As String = clsCOMMON.GetDefaultBrowser()
                    If currentBrowser.Length() > 0 Then
                        cmbBrowser.SelectedValue = currentBrowser
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( 在席管理 )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWKIHON ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_ZAISE(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            ' Convert.ToBoolean maps 0 to False and any other integer to True.
            chkLOGIN.Checked = Convert.ToBoolean(p_drwDataRow.DMA_LOGIN)
            ' Presence codes: 1 and 2 select the first two options, and any other value the third.
            ' LF_WriteDataSet_ZAISE writes 0 for the third, and the same mapping repeats for the
            ' other three events below.
            Select Case p_drwDataRow.DMA_KBZAI_LIN
                Case 1
                    rbnZaise_LOGIN.Checked = True
                Case 2
                    rbnHuzai_LOGIN.Checked = True
                Case Else
                    rbnHoka_LOGIN.Checked = True
            End Select
            txtComme_LOGIN.Text = p_drwDataRow.DMA_NMCOM_LIN
            chkComme_LOGIN.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGCOM_LIN)

            chkSCSTR.Checked = Convert.ToBoolean(p_drwDataRow.DMA_SCSTR)
            Select Case p_drwDataRow.DMA_KBZAI_SST
                Case 1
                    rbnZaise_SCSTR.Checked = True
                Case 2
                    rbnHuzai_SCSTR.Checked = True
                Case Else
                    rbnHoka_SCSTR.Checked = True
            End Select
            txtComme_SCSTR.Text = p_drwDataRow.DMA_NMCOM_SST
            chkComme_SCSTR.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGCOM_SST)

            chkSCEND.Checked = Convert.ToBoolean(p_drwDataRow.DMA_SCEND)
            Select Case p_drwDataRow.DMA_KBZAI_SEN
                Case 1
                    rbnZaise_SCEND.Checked = True
                Case 2
                    rbnHuzai_SCEND.Checked = True
                Case Else
                    rbnHoka_SCEND.Checked = True
            End Select
            txtComme_SCEND.Text = p_drwDataRow.DMA_NMCOM_SEN
            chkComme_SCEND.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGCOM_SEN)

            chkLOGOUT.Checked = Convert.ToBoolean(p_drwDataRow.DMA_LOGOUT)
            Select Case p_drwDataRow.DMA_KBZAI_LOU
                Case 1
                    rbnZaise_LOGOUT.Checked = True
                Case 2
                    rbnHuzai_LOGOUT.Checked = True
                Case Else
                    rbnHoka_LOGOUT.Checked = True
            End Select
            txtComme_LOGOUT.Text = p_drwDataRow.DMA_NMCOM_LOU
            chkComme_LOGOUT.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGCOM_LOU)

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( スケジュール )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWSCHED ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_SCHED(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            If p_drwDataRow.DMA_RMIND.Equals(1) Then
                rbnREMON.Checked = True
            Else
                rbnREMOFF.Checked = True
            End If

            chkFGTUT1.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGTUT1)
            ' -1 marks an empty field; LF_WriteDataSet_SCHED stores -1 when the text box is empty,
            ' and any value of 0 or more is shown as text.
            If p_drwDataRow.DMA_DTTUT1 > -1 Then
                txtDTTUT1.Text = p_drwDataRow.DMA_DTTUT1.ToString()
            Else
                txtDTTUT1.Text = String.Empty
            End If
            chkFGTUT2.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGTUT2)
            If p_drwDataRow.DMA_DTTUT2 > -1 Then
                txtDTTUT2.Text = p_drwDataRow.DMA_DTTUT2.ToString()
            Else
                txtDTTUT2.Text = String.Empty
            End If
            chkFGTUT3.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGTUT3)
            If p_drwDataRow.DMA_DTTUT3 > -1 Then
                txtDTTUT3.Text = p_drwDataRow.DMA_DTTUT3.ToString()
            Else
                txtDTTUT3.Text = String.Empty
            End If

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( 社内メール )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWSMAIL ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_SMAIL(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            If p_drwDataRow.DMA_SMAIL.Equals(1) Then
                rbnSMAILON.Checked = True
            Else
                rbnSMAILOFF.Checked = True
            End If

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( 回覧 )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWCIRCL ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_CIRCL(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            If p_drwDataRow.DMA_KAIRA.Equals(1) Then
                rbnKAIRAON.Checked = True
            Else
                rbnKAIRAOFF.Checked = True
            End If

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( 掲示板 )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWKEIJI ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_KEIJI(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            If p_drwDataRow.DMA_KEIJI.Equals(1) Then
                rbnKEIJION.Checked = True
            Else
                rbnKEIJIOFF.Checked = True
            End If

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( ワークフロー )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWRINGI ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_RINGI(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            If p_drwDataRow.DMA_RINGI.Equals(1) Then
                rbnRINGION.Checked = True
            Else
                rbnRINGIOFF.Checked = True
            End If

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( Webメール )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWWMAIL ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_WMAIL(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            If p_drwDataRow.DMA_WMAIL.Equals(1) Then
                rbnWMAILON.Checked = True
            Else
                rbnWMAILOFF.Checked = True
            End If

            ' Locks the account lists to match the radio button just set.
            LS_Lock_WMAIL()

        End Sub

        ''' <summary>
        ''' Webメールアカウントを通知有無ごとにリストへ設定
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LF_SetData_WMAIL_Account()

            Try
                ' BeginUpdate is paired with EndUpdate in the Finally block, which also runs on
                ' the early Return below.
                lbxWMAIL_YES.BeginUpdate()
                lbxWMAIL_NON.BeginUpdate()

                ' When no account table is loaded, the lists are left as they are.
                If m_dtbWMAIL Is Nothing Then
                    Return
                End If

                ' Clone copies only the schema, so each copy starts empty and gets its rows
                ' through ItemArray.
                Dim talWMAIL_YES As DataTable = m_dtbWMAIL.Clone()
                Dim talWMAIL_NON As DataTable = m_dtbWMAIL.Clone()

                '通知有無で分割
                For Each rowWMAIL As DataRow In m_dtbWMAIL.Rows
                    ' Accounts whose NoticeFlg is 0 go to the YES list and all others to the NON
                    ' list. The comparison is against a boxed Integer 0, so it matches only when
                    ' the column holds an Integer.
                    If rowWMAIL("NoticeFlg").Equals(0) Then
                        talWMAIL_YES.Rows.Add(rowWMAIL.ItemArray())
                    Else
                        talWMAIL_NON.Rows.Add(rowWMAIL.ItemArray())
                    End If
                Next

                lbxWMAIL_YES.DataSource = talWMAIL_YES
                lbxWMAIL_YES.DisplayMember = "WacName"
                lbxWMAIL_YES.ValueMember = "WacSid"

                lbxWMAIL_NON.DataSource = talWMAIL_NON
                lbxWMAIL_NON.DisplayMember = "WacName"
                lbxWMAIL_NON.ValueMember = "WacSid"
            Catch ex As Exception
                Throw
            Finally
                lbxWMAIL_YES.EndUpdate()
                lbxWMAIL_NON.EndUpdate()
            End Try

        End Sub

        ''' <summary>
        ''' Webメールの制御( Enabled )
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LS_Lock_WMAIL()

            ' Selections are cleared first, so nothing stays selected while the lists are
            ' disabled.
            lbxWMAIL_NON.SelectedItems.Clear()
            lbxWMAIL_YES.SelectedItems.Clear()

            ' The lists and both move buttons are enabled only while Web mail notification is on.
            lbxWMAIL_NON.Enabled = rbnWMAILON.Checked
            lbxWMAIL_YES.Enabled = rbnWMAILON.Checked
            btnWMAIL_DEL.Enabled = rbnWMAILON.Checked
            btnWMAIL_ADD.Enabled = rbnWMAILON.Checked

        End Sub

        ''' <summary>
        ''' データセットの情報を制御( ファイル更新 )に設定
        ''' </summary>
        ''' <param name="p_drwDataRow">データセット[ 1OWFILES ]</param>
        ''' <remarks></remarks>
        Private Sub LF_SetData_FILES(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)

            If p_drwDataRow.DMA_FGDSD_FIL.Equals(1) Then
                rbnFILEUON.Checked = True
            Else
                rbnFILEUOFF.Checked = True
            End If

            If p_drwDataRow.DMA_FGUPD_FIL.Equals(1) Then
                rbnFILEUUP.Checked = True
            Else
                rbnFILEUUN.Checked = True
            End If

            LS_Lock_FILES()

        End Sub

        ''' <summary>
        ''' ファイル更新の制御( Enabled )
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LS_Lock_FILES()

            ' The group is enabled only when rbnFILEUOFF is checked, the opposite of the ON
            ' button.
            grpFILEUP.Enabled = rbnFILEUOFF.Checked

        End Sub

        ''' <summary>
        ''' 設定データ読込処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LF_ReadData()

            '初期値設定
            LF_SetInitData()

            ' Defaults are set before the read, so a missing or unreadable file leaves the form at
            ' its defaults. The timer is set only when the data loaded.
            If System.IO.File.Exists(m_strDatFilePath) Then
                If LF_ReadXMLData() Then

                    '設定データ編集
                    LF_SetData()

                    'タイマーセット
                    LF_TimerAdmin()

                End If
            End If

            ' Whatever was loaded, the form starts as unchanged, with the Web mail change flag
            ' also cleared.
            LF_ChangeData(False)
            m_blnChangeWebMail = False

        End Sub

        ''' <summary>
        ''' 設定データファイル読込
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function LF_ReadXMLData() As Boolean

            Dim dstRead As dstCMNF0001 = Nothing

            Try
                dstRead = New dstCMNF0001
                ' Only the DT_MAIN table is read from the settings file.
                dstRead.DT_MAIN.ReadXml(m_strDatFilePath)

                If dstRead.DT_MAIN.Rows.Count > 0 Then
                    ' Only the first row is kept. Its values are copied into a new detached row of
                    ' a fresh dataset, so m_drwMainInfo does not depend on dstRead, which is
                    ' disposed below.
                    m_drwMainInfo = New dstCMNF0001().DT_MAIN.NewDT_MAINRow
                    m_drwMainInfo.ItemArray = dstRead.DT_MAIN.Rows(0).ItemArray

                Else
                    Return False
                End If

            Catch ex As Exception
                clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
                ' A read error is logged and returned as False. The Finally block still disposes
                ' the dataset, on this path and on the empty-table path.
                Return False
            Finally
                If dstRead IsNot Nothing Then
                    dstRead.Dispose()
                    dstRead = Nothing
                End If
            End Try

            Return True

        End Function

        Private Sub LF_WriteData()

            '設定データセットへ書き込み
            LF_WriteDataSet()

            Using dstWrite As New dstCMNF0001
                ' Rows.Add with ItemArray copies the values, because the detached m_drwMainInfo
                ' cannot join another table. WriteXml then replaces the whole file with this one
                ' row.
                dstWrite.DT_MAIN.Rows.Add(m_drwMainInfo.ItemArray)
                dstWrite.DT_MAIN.WriteXml(m_strDatFilePath)
            End Using

            ' After a save the form counts as unchanged.
            LF_ChangeData(False)
            m_blnChangeWebMail = False

        End Sub

        Private Sub LF_WriteDataSet()

            ' With no file loaded, a new detached row is created, so a first save starts from the
            ' row's default values.
            If m_drwMainInfo Is Nothing Then
                m_drwMainInfo = New dstCMNF0001().DT_MAIN.NewDT_MAINRow
            End If

            '基本設定
            LF_WriteDataSet_KIHON(m_drwMainInfo)

            '在席管理
            If tbcSETTEI.TabPages.Contains(tbpZAISE) Then
                ' A tab that is not currently in tbcSETTEI is skipped, so the row keeps whatever
                ' those fields held before.
                LF_WriteDataSet_ZAISE(m_drwMainInfo)
            End If

            'スケジュール
            If tbcSETTEI.TabPages.Contains(tbpSCHED) Then
                LF_WriteDataSet_SCHED(m_drwMainInfo)
            End If

            '社内メール
            If tbcSETTEI.TabPages.Contains(tbpSMAIL) Then
                LF_WriteDataSet_SMAIL(m_drwMainInfo)
            End If

            '回覧
            If tbcSETTEI.TabPages.Contains(tbpCIRCL) Then
                LF_WriteDataSet_KAIRA(m_drwMainInfo)
            End If

            '掲示板
            If tbcSETTEI.TabPages.Contains(tbpKEIJI) Then
                LF_WriteDataSet_KEIJI(m_drwMainInfo)
            End If

            'ワークフロー
            If tbcSETTEI.TabPages.Contains(tbpRINGI) Then
                LF_WriteDataSet_RINGI(m_drwMainInfo)
            End If

            'Webメール
            If tbcSETTEI.TabPages.Contains(tbpWMAIL) Then
                LF_WriteDataSet_WMAIL(m_drwMainInfo)
            End If

            'ファイル通知
            If tbcSETTEI.TabPages.Contains(tbpFILES) Then
                LF_WriteDataSet_FILES(m_drwMainInfo)
            End If

            ' Every save stamps the program version and sets DMA_APSTR to 1, which
            ' LS_GSData_Init_After checks before enabling the menu.
            m_drwMainInfo.DMA_VERSION = CR_VERSION
            m_drwMainInfo.DMA_APSTR = 1

        End Sub

        ''' <summary>
        ''' データセットを作成( 基本設定 )
        ''' </summary>
        ''' <param name="r_drwNewRow">データセット[ 1OWKIHON ]</param>
        ''' <remarks></remarks>
        Private Sub LF_WriteDataSet_KIHON(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

            r_drwNewRow.DMA_URL1 = cmbURL1.SelectedIndex
            r_drwNewRow.DMA_URL2 = txtURL2.Text
            r_drwNewRow.DMA_IDUSR = txtIDUSR.Text
            r_drwNewRow.DMA_PSWRD = txtPSWRD.Text
            ' The token is taken from TokenManager, not from a control.
            r_drwNewRow.DMA_TOKEN = TokenManager.TOKEN

            Select Case True
                Case rbnPROX1.Checked
                    r_drwNewRow.DMA_PROXY = 0
                Case rbnPROX2.Checked
                    r_drwNewRow.DMA_PROXY = 1
                Case Else
                    r_drwNewRow.DMA_PROXY = 2
            End Select
            r_drwNewRow.DMA_PRADD = txtPRADD.Text
            r_drwNewRow.DMA_PRPOR = txtPRPOR.Text
            ' SelectedValue is the interval in milliseconds; with no selection,
            ' Convert.ToInt32(Nothing) gives 0.
            r_drwNewRow.DMA_KBDAT = Convert.ToInt32(cmbKBDAT.SelectedValue)
            ' Convert.ToInt32 turns True into 1 and False into 0.
            r_drwNewRow.DMA_ACCES = Convert.ToInt32(rbnACCE1.Checked)
            r_drwNewRow.DMA_STRUP = Convert.ToInt32(rbnSTUP1.Checked)
            ' The display name is saved, not the path; LF_SetData_KIHON and VERINFO both look the
            ' browser up by this name.
            r_drwNewRow.DMA_BROWS = cmbBrowser.Text

            'スケジューラタスクを設定する
            If IO.File.Exists(m_strUpdEXEPath) Then
                ' If the first query returns False, the task is registered or deleted to match
                ' rbnSTUP1. If that also returns False, DMA_STRUP is overwritten with the result
                ' of a fresh query instead of the radio button's state.
                If Not LF_ExecTaskScheduler(TaskToolMode.Query, rbnSTUP1.Checked) Then
                    If Not LF_ExecTaskScheduler(If(rbnSTUP1.Checked, TaskToolMode.Regist, TaskToolMode.Delete)) Then
                        r_drwNewRow.DMA_STRUP = Convert.ToInt32(LF_ExecTaskScheduler(TaskToolMode.Query))
                    End If
                End If
            Else
                ' Without the update program, only a notice is shown, and DMA_STRUP keeps the
                ' radio button's value.
                clsCOMMON.ShowMessageBox(Me, "アップデートプログラムが存在しません。", "確認", MessageBoxIcon.Information)
            End If

        End Sub

        ''' <summary>
        ''' データセットを作成( 在席管理 )
        ''' </summary>
        ''' <param name="r_drwNewRow">データセット[ 1OWKIHON ]</param>
        ''' <remarks></remarks>
        Private Sub LF_WriteDataSet_ZAISE(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

            '在席管理（おはようございます～I'MCROSS）
            r_drwNewRow.DMA_LOGIN = Convert.ToInt32(chkLOGIN.Checked)
            ' Select Case True takes the first checked button. The third option is stored as 0,
            ' and the read side maps any value other than 1 or 2 to it.
            Select Case True
                Case rbnZaise_LOGIN.Checked
                    r_drwNewRow.DMA_KBZAI_LIN = 1
                Case rbnHuzai_LOGIN.Checked
                    r_drwNewRow.DMA_KBZAI_LIN = 2
                Case Else
                    r_drwNewRow.DMA_KBZAI_LIN = 0
            End Select
            r_drwNewRow.DMA_NMCOM_LIN = txtComme_LOGIN.Text
            r_drwNewRow.DMA_FGCOM_LIN = Convert.ToInt32(chkComme_LOGIN.Checked)

            '在席管理（お先に失礼します）
            r_drwNewRow.DMA_SCSTR = Convert.ToInt32(chkSCSTR.Checked)
            Select Case True
                Case rbnZaise_SCSTR.Checked
                    r_drwNewRow.DMA_KBZAI_SST = 1
                Case rbnHuzai_SCSTR.Checked
                    r_drwNewRow.DMA_KBZAI_SST = 2
                Case Else
                    r_drwNewRow.DMA_KBZAI_SST = 0
            End Select
            r_drwNewRow.DMA_NMCOM_SST = txtComme_SCSTR.Text
            r_drwNewRow.DMA_FGCOM_SST = Convert.ToInt32(chkComme_SCSTR.Checked)

            '在席管理（支度できしだい行きます）
            r_drwNewRow.DMA_SCEND = Convert.ToInt32(chkSCEND.Checked)
            Select Case True
                Case rbnZaise_SCEND.Checked
                    r_drwNewRow.DMA_KBZAI_SEN = 1
                Case rbnHuzai_SCEND.Checked
                    r_drwNewRow.DMA_KBZAI_SEN = 2
                Case Else
                    r_drwNewRow.DMA_KBZAI_SEN = 0
            End Select
            r_drwNewRow.DMA_NMCOM_SEN = txtComme_SCEND.Text
            r_drwNewRow.DMA_FGCOM_SEN = Convert.ToInt32(chkComme_SCEND.Checked)

            '在席管理（お先に失礼します）
            r_drwNewRow.DMA_LOGOUT = Convert.ToInt32(chkLOGOUT.Checked)
            Select Case True
                Case rbnZaise_LOGOUT.Checked
                    r_drwNewRow.DMA_KBZAI_LOU = 1
                Case rbnHuzai_LOGOUT.Checked
                    r_drwNewRow.DMA_KBZAI_LOU = 2
                Case Else
                    r_drwNewRow.DMA_KBZAI_LOU = 0
            End Select
            r_drwNewRow.DMA_NMCOM_LOU = txtComme_LOGOUT.Text
            r_drwNewRow.DMA_FGCOM_LOU = Convert.ToInt32(chkComme_LOGOUT.Checked)

        End Sub

        ''' <summary>
        ''' データセットを作成( スケジュール )
        ''' </summary>
        ''' <param name="r_drwNewRow">データセット[ 1OWSCHED ]</param>
        ''' <remarks></remarks>
        Private Sub LF_WriteDataSet_SCHED(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

            r_drwNewRow.DMA_RMIND = Convert.ToInt32(rbnREMON.Checked)
            r_drwNewRow.DMA_FGTUT1 = Convert.ToInt32(chkFGTUT1.Checked)
            ' Empty text is stored as -1. Non-numeric text makes Convert.ToInt32 throw a
            ' FormatException, which leaves LF_WriteDataSet and LF_WriteData before the file is
            ' written.
            If txtDTTUT1.Text.Length > 0 Then
                r_drwNewRow.DMA_DTTUT1 = Convert.ToInt32(txtDTTUT1.Text)
            Else
                r_drwNewRow.DMA_DTTUT1 = -1
            End If
            r_drwNewRow.DMA_FGTUT2 = Convert.ToInt32(chkFGTUT2.Checked)
            If txtDTTUT2.Text.Length > 0 Then
                r_drwNewRow.DMA_DTTUT2 = Convert.ToInt32(txtDTTUT2.Text)
            Else
                r_drwNewRow.DMA_DTTUT2 = -1
            End If
            r_drwNewRow.DMA_FGTUT3 = Convert.ToInt32(chkFGTUT3.Checked)
            If txtDTTUT3.Text.Length > 0 Then
                r_drwNewRow.DMA_DTTUT3 = Convert.ToInt32(txtDTTUT3.Text)
            Else
                r_drwNewRow.DMA_DTTUT3 = -1
            End If

        End Sub

        ''' <summary>
        ''' データセットを作成( 社内メール )
        ''' </summary>
        ''' <param name="r_drwNewRow">データセット[ 1OWSMAIL ]</param>
        ''' <remarks></remarks>
        Private Sub LF_WriteDataSet_SMAIL(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

            r_drwNewRow.DMA_SMAIL = Convert.ToInt32(rbnSMAILON.Checked)

        End Sub

        ''' <summary>
        ''' データセットを作成( 回覧 )
        ''' </summary>
        ''' <param name="r_drwNewRow">データセット[ 1OWCIRCL ]</param>
        ''' <remarks></remarks>
        Private Sub LF_WriteDataSet_KAIRA(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

            r_drwNewRow.DMA_KAIRA = Convert.ToInt32(rbnKAIRAON.Checked)

        End Sub

        ''' <summary>
        ''' データセットを作成( 掲示板 )
        ''' </summary>
        ''' <param name="r_drwNewRow">データセット[ 1OWKEIJI ]</param>
        ''' <remarks></remarks>
        Private Sub LF_WriteDataSet_KEIJI(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

            r_drwNewRow.DMA_KEIJI = Convert.ToInt32(rbnKEIJION.Checked)

        End Sub

        ''' <summary>
        ''' データセットを作成( ワークフロー )
        ''' </summary>
        ''' <param name="r_drwNewRow">データセット[ 1OWRINGI ]</param>
        ''' <remarks></remarks>
        Private Sub LF_WriteDataSet_RINGI(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

            r_drwNewRow.DMA_RINGI = Convert.ToInt32(rbnRINGION.Checked)

        End Sub

#End Region

    End Class

End Namespace
