Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

Namespace CMNF0001
Partial Class CMNF0001
    Inherits System.Windows.Forms.Form

#Region "Form初期化処理"

    ''' <summary>Form初期化</summary>
    ''' <returns>初期化結果</returns>
    ''' <remarks></remarks>
    Private Function LF_INIT() As Boolean
        ' The string "False" is converted to Boolean False on assignment. Any exception is
        ' rethrown, so the caller gets either True or an exception.
        Dim blnReturn As Boolean = (Boolean.FalseString)

        ' The order matters. The dataset must exist before LF_SetComboBox adds rows to its tables
        ' and binds the combos to it. LF_ReadData runs last because it selects combo values, which
        ' only works once those combos are filled and bound.
        Try
            '' データセット生成
            m_dstCMNF0001 = New dstCMNF0001()
            'スケジュールフォーム
            m_frmSCHF0001 = New List(Of SCHF0001)
            'フォーム初期化
            LF_FormInit()
            'メニュー制御
            LF_ContextMenu(False, False)
            'コンボボックスのセット
            LF_SetComboBox()
            'OSのProxy設定を取得
            LF_GetOSProxy()

            '' データ部生成
            LF_ReadData()

            '' 処理結果
            blnReturn = (Boolean.TrueString)

        Catch ex As Exception
            Throw
        End Try

        Return blnReturn

    End Function
    ''' <summary>コンボボックス初期設定</summary>
    ''' <remarks></remarks>
    Private Sub LF_SetComboBox()
        'コンボ設定
        With Me.cmbURL1
            .Items.Add("http://")
            .Items.Add("https://")
        End With

        'データ取得間隔コンボ設定
        With m_dstCMNF0001.DT_KBDAT
            ' The first column is the interval in milliseconds and the second is the label shown
            ' to the user. For example, 300000 ms / 60000 = 5 minutes. The 30-minute row lands at
            ' index 3, which is both the fallback selection in LF_SetData_KIHON and the default
            ' value 1800000 in LF_SetInitData.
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
        With Me.cmbKBDAT
            ' The combo binds to the whole dataset, so DisplayMember and ValueMember use the
            ' "table.column" form. SelectedValue therefore yields the millisecond interval, not
            ' the label.
            .DataSource = m_dstCMNF0001
            .DisplayMember = "DT_KBDAT.DMA_NMDAT"
            .ValueMember = "DT_KBDAT.DMA_KBDAT"
        End With

        'ブラウザコンボ
        '***2013/07/29 - Start
        'Windowsとブラウザのバージョン違いによる不具合を回避
        Dim keyLocal As Microsoft.Win32.RegistryKey = Nothing
        ' keySub is reused for every subkey opened in the loop. The inner loop closes it before
        ' each reopen, and the Finally block closes whatever it still holds at the end.
        Dim keySub As Microsoft.Win32.RegistryKey = Nothing
        ' This key is read under LocalMachine, and each of its subkeys is treated as one
        ' registered browser. The subkey name with browserRegistryName appended leads to that
        ' browser's launch command.
        Const subKeyName As String = "software\clients\startmenuinternet"
        Const browserRegistryName As String = "\shell\open\command"
        Dim defaultBrowserName As String = String.Empty
        Dim browslPath As String = String.Empty
        Dim intTempNo As Integer = 0
        Try
            ' The key is opened read-only. If it is absent, OpenSubKey returns Nothing,
            ' GetSubKeyNames then raises, and the outer Catch rethrows that to LF_INIT.
            keyLocal = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(subKeyName, False)
            'データ追加開始準備
            With Me.m_dstCMNF0001.DT_BROWS
                .BeginInit()

                ' Each browser is read inside its own Try. A subkey with a missing or malformed
                ' entry is logged and skipped, and the remaining browsers are still listed.
                For Each k As String In keyLocal.GetSubKeyNames()
                    Try
                        If Not keySub Is Nothing Then keySub.Close()
                        keySub = keyLocal.OpenSubKey(k, False)

                        ' The key's default value ("") is taken as the display name. When it is
                        ' missing, GetValue returns Nothing, the ToString call fails, and the
                        ' registry key name is shown instead.
                        Try
                            'ブラウザ名
                            defaultBrowserName = keySub.GetValue("").ToString()
                        Catch ex As Exception
                            'ブラウザ名が取得できなかった場合はレジストリのキー名を表示する
                            defaultBrowserName = k
                        End Try

                        'ブラウザパス
                        If Not keySub Is Nothing Then keySub.Close()
                        ' Only the part of the launch command up to and including ".exe" is kept
                        ' as the executable path.
                        keySub = keyLocal.OpenSubKey(k + browserRegistryName, False)
                        browslPath = keySub.GetValue("").ToString.ToLower
                        ' The command is lowercased first so the ".exe" search ignores case. The
                        ' search starts at index 1 so that a leading quote is skipped. For a
                        ' command of the form quote + path ending in .exe + quote + arguments,
                        ' Substring keeps everything up to the end of ".exe", and TrimStart drops
                        ' the leading quote. If ".exe" is not found, IndexOf gives -1 and only the
                        ' first 3 characters are kept.
                        intTempNo = browslPath.IndexOf(".exe", 1)
                        browslPath = browslPath.Substring(0, intTempNo + 4).TrimStart(CType("""", Char))

                        ' A row is added only when the extracted path names an existing file. The
                        ' stored path is in lowercase.
                        If File.Exists(browslPath) Then
                            'データ追加
                            .Rows.Add(New Object() {browslPath, defaultBrowserName})
                        End If

                    Catch ex As Exception
                        ' A failure here is logged at debug level only and does not stop the form
                        ' from loading.
                        m_clsCOMMON.PF_Log("ブラウザ情報を取得できませんでした。" + Environment.NewLine + "ブラウザ名：" + k, _
                                           clsCOMMON.Log_Type.Output_Debug)
                    End Try
                Next
                ' This closes the BeginInit bracket opened before the loop, so the table finishes
                ' initializing once all rows are in.
                .EndInit()
            End With
            ' The combo displays URL_NAME and yields URL_PATH as SelectedValue. LF_SetData_KIHON
            ' relies on both: it matches saved names against URL_NAME and sets the OS default by
            ' path.
            With cmbBrowser
                .DataSource = m_dstCMNF0001
                .DisplayMember = "DT_BROWS.URL_NAME"
                .ValueMember = "DT_BROWS.URL_PATH"
            End With
        Catch ex As Exception
            Throw
        Finally
            ' The Finally block runs on success and on the rethrow path, so both registry handles
            ' are released either way.
            If Not keyLocal Is Nothing Then
                keyLocal.Close()
                keyLocal = Nothing
            End If
            If Not keySub Is Nothing Then
                keySub.Close()
                keySub = Nothing
            End If
        End Try
        '***2013/07/29 - End

    End Sub

    ''' <summary>入力項目初期化</summary>
    ''' <remarks></remarks>
    Private Sub LF_SetInitData()
        ' These defaults are applied only when no data file exists (see LF_ReadData).
        ' SuspendLayout and ResumeLayout in Finally keep the form from re-laying out after every
        ' single control change.
        Try
            '' コントロール非表示
            Me.SuspendLayout()

            '' 基本設定
            Me.cmbURL1.SelectedIndex = 0
            ' Text fields start empty. The proxy choice defaults to rbnPROX1, which
            ' LF_WriteDataSet_KIHON saves as DMA_PROXY 0.
            Me.txtURL2.Text = (String.Empty)
            Me.txtIDUSR.Text = (String.Empty)
            Me.txtPSWRD.Text = (String.Empty)
            Me.rbnPROX1.Checked = True
            Me.txtPRADD.Text = (String.Empty)
            Me.txtPRPOR.Text = (String.Empty)
            ' 1800000 ms is the 30-minute entry added in LF_SetComboBox, so this selects index 3.
            Me.cmbKBDAT.SelectedValue = 1800000
            Me.rbnACCE1.Checked = True
            Me.rbnSTUP1.Checked = True

            Dim strDefaultBrowser As String
            ' The OS default browser is applied by SelectedValue, so it must match a URL_PATH row
            ' in DT_BROWS. An empty result leaves the combo unchanged.
            strDefaultBrowser = m_clsCOMMON.PF_OSBrowser()
            If strDefaultBrowser.Length > 0 Then
                Me.cmbBrowser.SelectedValue = strDefaultBrowser
            End If

            'インフォメーション設定
            ' ログイン
            Me.chkLOGIN.Checked = True
            ' Each of the four status events gets its own starting radio button here.
            ' LF_WriteDataSet_ZAISE saves rbnZaise_* as 1, rbnHuzai_* as 2, and the remaining
            ' option as 0.
            Me.rbnZaise_LOGIN.Checked = True
            Me.txtComme_LOGIN.Text = (String.Empty)
            Me.chkComme_LOGIN.Checked = False
            '' 開始
            Me.chkSCSTR.Checked = True
            Me.rbnHuzai_SCSTR.Checked = True
            Me.txtComme_SCSTR.Text = (String.Empty)
            Me.chkComme_SCSTR.Checked = False
            '' 終了
            Me.chkSCEND.Checked = True
            Me.rbnZaise_SCEND.Checked = True
            Me.txtComme_SCEND.Text = (String.Empty)
            Me.chkComme_SCEND.Checked = False
            '' ログアウト
            Me.chkLOGOUT.Checked = True
            Me.rbnHuzai_LOGOUT.Checked = True
            Me.txtComme_LOGOUT.Text = (String.Empty)
            Me.chkComme_LOGOUT.Checked = False

            'スケジュール設定
            Me.rbnREMON.Checked = True
            ' Only the first reminder is enabled by default, with the value "1". The other two
            ' start empty, which LF_WriteDataSet_SCHED stores as -1.
            Me.chkFGTUT1.Checked = True
            Me.txtDTTUT1.Text = "1"
            Me.chkFGTUT2.Checked = False
            Me.txtDTTUT2.Text = (String.Empty)
            Me.chkFGTUT3.Checked = False
            Me.txtDTTUT3.Text = (String.Empty)

            'スマートメール設定
            Me.rbnSMAILON.Checked = True

            '掲示板設定
            Me.rbnKAIRAON.Checked = True
            ' Circulars, bulletin board and approvals all default to the ON option. Their writers
            ' save ON as 1.
            Me.rbnKEIJION.Checked = True
            Me.rbnRINGION.Checked = True

            'WEBメール設定
            Me.lbxWMAIL_NON.Items.Clear()
            ' Both lists are emptied here. They are filled later by LF_SetData_WMAIL_Account
            ' through DataSource, once account data has been fetched.
            Me.lbxWMAIL_YES.Items.Clear()

        Catch ex As Exception
            Throw
        Finally
            '' コントロール表示
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>GS2自動接続データ初期化</summary>
    ''' <return>取得結果</return>
    ''' <remarks></remarks>
    Private Function LF_GSData_Init() As Boolean
        ' The fetch steps run in a fixed sequence. The first step that returns False leaves via
        ' Exit Try with blnResult still False, and the later steps are not attempted. Exceptions
        ' are logged rather than rethrown, so any failure reaches LF_GSData_Init_After as False.
        Dim blnResult As Boolean = (Boolean.FalseString)

        Try
            '' GS2ユーザー情報取得
            If LF_GetGSUserInfo() = False Then Exit Try

            ''組織情報取得
            If LF_GetLicenseInfo() = False Then Exit Try

            '' GS2プラグイン情報取得
            If LF_GetGSPluginInfo() = False Then Exit Try

            '' GSスケジュール情報取得
            If LF_GetGSSchedInfo() = False Then Exit Try

            '' 在席管理ログイン
            If LF_Zaiseki_Login() = False Then Exit Try

            '' GSウェブメール情報取得
            If LF_GetGSWMailInfo_Account() = False Then Exit Try

            ' This line is reached only when every step in the chain has returned True.
            blnResult = (Boolean.TrueString)

        Catch ex As Exception
            'ログ出力
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)

        End Try

        ' The caller receives this through EndInvoke in LF_GSData_Init_End.
        Return blnResult
    End Function

    ''' <summary>GS2データ初期化完了処理</summary>
    ''' <param name="ar">IAsyncResult</param>
    ''' <remarks></remarks>
    Private Sub LF_GSData_Init_End(ar As IAsyncResult)
        ' This is the completion callback of an asynchronous delegate call. The DF_Server delegate
        ' instance arrives as AsyncState, and EndInvoke on that same instance returns its Boolean
        ' result.
        Dim objServer As DF_Server = Nothing
        Dim blnResult As Boolean = (Boolean.FalseString)
        Dim dlgSvResult As DF_SvResult = Nothing

        ' A failure in EndInvoke or Invoke is logged. In that case LF_GSData_Init_After does not
        ' run, so the load flag and the timer it handles are not set here.
        Try

            '' コールバックの情報を取得
            objServer = DirectCast(ar.AsyncState, DF_Server)

            '' 取得
            blnResult = objServer.EndInvoke(ar)

            '' 処理後処理実行
            dlgSvResult = AddressOf LF_GSData_Init_After
            ' Control.Invoke runs LF_GSData_Init_After on the form's own thread and waits for it
            ' to finish. That is required because the method changes controls and starts a form
            ' timer.
            Invoke(dlgSvResult, blnResult)

        Catch ex As Exception
            'ログ出力
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        End Try
    End Sub

    ''' <summary>GS2データ初期化後処理</summary>
    ''' <param name="p_blnResult">初期化結果</param>
    ''' <remarks></remarks>
    Private Sub LF_GSData_Init_After(p_blnResult As Boolean)
        ' drwData stays Nothing when DT_MAIN is empty, for example when no data file was read.
        ' Every later use checks for Nothing first.
        Dim drwData As dstCMNF0001.DT_MAINRow = Nothing

        Try
            'データの設定
            If m_dstCMNF0001.DT_MAIN.Rows.Count > 0 Then
                ' Only the first row is used. The settings file is written with a single DT_MAIN
                ' row by LF_WriteDataSet.
                drwData = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)
            End If

            ' フォーム設定
            LF_FormSettei()

            ' On success, the service menu items are enabled only when the saved server status
            ' DMA_APSTR is 1 and the license check for m_intLicenseFLG passes.
            If p_blnResult Then
                'GS2ユーザー名
                Me.lblGSNAM.Text = m_strUserNM

                '' 組織サービス設定
                If (Not drwData Is Nothing) AndAlso _
                    (drwData.DMA_APSTR = 1) AndAlso _
                    (LF_LicenseCheck(m_intLicenseFLG, False)) Then
                    ' The two flags here are the opposite of the failure branch's
                    ' LF_ContextMenu(False, True).
                    LF_ContextMenu(True, False)
                End If

                'Wメール用チェックリストセット
                LF_SetData_WMAIL_Account()

                'スタートアップによる実行の場合はGSのログインを実行する
                Dim args() As String = System.Environment.GetCommandLineArgs()
                '起動時にアクセス設定ONで、スタートアップの場合(起動パラメータ)はGSログイン実行
                If args.Length > 1 AndAlso args(1).Equals(STARTUPARGS) AndAlso drwData IsNot Nothing AndAlso drwData.DMA_ACCES = 1 Then
                    ' An automatic access happens only when the first command-line argument after
                    ' the executable equals STARTUPARGS and the saved DMA_ACCES is 1. A normal
                    ' manual launch never triggers it.
                    LF_GSAccess(MAIN_URL)
                End If

                'データファイルがない場合はフォームを表示する
                If Not File.Exists(m_strDatFilePath) Then
                    ' With no saved settings file, the form is brought up so the user can enter
                    ' the connection settings.
                    LF_FormActive(True)
                End If

            Else
                ' On failure, the form is always shown. LF_Server_Error is applied when there is
                ' no saved row, or when the saved row has DMA_APSTR equal to 1, which is the value
                ' LF_WriteDataSet always stores.
                LF_ContextMenu(False, True)
                LF_FormActive(True)
                If (drwData Is Nothing) OrElse _
                    (drwData.DMA_APSTR = 1) Then
                    'サーバーエラー時にUIメニュー制御をかける
                    LF_Server_Error()
                End If

            End If

            '' 現在の情報をセット
            timSAVER.Start()

            '' ロード完了
            m_blnLoad = (Boolean.TrueString)

        Catch ex As Exception
            'ログ出力
            m_clsCOMMON.PF_Log(ex, clsCOMMON.Log_Type.Output_EXCEPTION)
        Finally
            ' This runs in Finally, so the license-info form reference is dropped whether or not
            ' the steps above succeeded.
            If Not m_frmLICINFO Is Nothing Then
                ' ライセンス情報非表示
                m_frmLICINFO = Nothing
            End If
        End Try
    End Sub

#End Region

#Region "データ設定"

    ''' <summary>データの設定</summary>
    ''' <remarks></remarks>
    Private Sub LF_SetData()
        ' This assumes DT_MAIN holds at least one row. Rows(0) throws on an empty table, and it is
        ' called only after LF_ReadXMLData. LF_SetData_KIHON must run before the URLs are built,
        ' because m_strGS2KIDURL is read from cmbURL1 and txtURL2. Path.Combine inserts a
        ' backslash between base and relative path, and Replace turns it into "/". For example,
        ' the scheme text, then host/app, then "\" and a path constant becomes host/app/ followed
        ' by that path.
        Dim drwData As dstCMNF0001.DT_MAINRow = DirectCast(m_dstCMNF0001.DT_MAIN.Rows(0), dstCMNF0001.DT_MAINRow)

        '' データ設定(基本設定)
        LF_SetData_KIHON(drwData)
        '' データ設定(在席状態設定)
        LF_SetData_ZAISE(drwData)
        '' データ設定(スケジュール)
        LF_SetData_SCHED(drwData)
        '' データ設定(SMAIL)
        LF_SetData_SMAIL(drwData)
        '' データ設定(回覧板)
        LF_SetData_CIRCL(drwData)
        '' データ設定(掲示板)
        LF_SetData_KEIJI(drwData)
        '' データ設定(稟議)
        LF_SetData_RINGI(drwData)
        '' データ設定(WEBメール)
        LF_SetData_WMAIL(drwData)

        '' GS2トップページURL設定
        m_strGS2KIDURL = cmbURL1.Text + txtURL2.Text

        '' GSユーザー情報URL設定
        m_strUsrInfURL = IO.Path.Combine(m_strGS2KIDURL, GSUSERINFO).Replace("\", "/")

        '' GSプラグイン情報URL設定
        m_strPlgInfURL = IO.Path.Combine(m_strGS2KIDURL, GSPLGNINFO).Replace("\", "/")

        '' GS2ログイン情報URL設定
        m_strZaiInfURL = IO.Path.Combine(m_strGS2KIDURL, GSZAISINFO).Replace("\", "/")

        '' GSスケジュール情報URL設定
        m_strSchInfURL = IO.Path.Combine(m_strGS2KIDURL, GSSCHEINFO).Replace("\", "/")

        ''GSスマイル情報URL設定
        m_strSmaInfURL = IO.Path.Combine(m_strGS2KIDURL, GSSMALINFO).Replace("\", "/")

        '' GS回覧種情報URL設定
        m_strCirInfURL = IO.Path.Combine(m_strGS2KIDURL, GSCIRCINFO).Replace("\", "/")

        '' GS掲示板情報URL設定
        m_strKeiInfURL = IO.Path.Combine(m_strGS2KIDURL, GSKEIJINFO).Replace("\", "/")

        ''GS稟議情報URL設定
        m_strRinInfURL = IO.Path.Combine(m_strGS2KIDURL, GSRINGINFO).Replace("\", "/")

        '' GSライセンス情報URL設定
        m_strLicInfURL = IO.Path.Combine(m_strGS2KIDURL, GSLICEINFO).Replace("\", "/")

        '' GSウェブメール情報URL設定
        m_strWmCInfURL = IO.Path.Combine(m_strGS2KIDURL, GSWMCMINFO).Replace("\", "/")

        '' GSウェブメール情報URL設定
        m_strWmAInfURL = IO.Path.Combine(m_strGS2KIDURL, GSWMACINFO).Replace("\", "/")

    End Sub

    ''' <summary>データの設定(基本設定)</summary>
    ''' <param name="p_drwDataRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_SetData_KIHON(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)
        '' GS2httpsURL項目
        cmbURL1.SelectedIndex = p_drwDataRow.DMA_URL1
        '' GS2URL設定
        txtURL2.Text = p_drwDataRow.DMA_URL2
        '' GS2ログインＩＤ
        Me.txtIDUSR.Text = p_drwDataRow.DMA_IDUSR
        '' GS2ログインパスワード
        Me.txtPSWRD.Text = p_drwDataRow.DMA_PSWRD

        '' プロクシ指定ＩＤ
        Select Case p_drwDataRow.DMA_PROXY
            ' DMA_PROXY maps 0 to rbnPROX1 and 1 to rbnPROX2. Any other value, including the 2
            ' that LF_WriteDataSet_KIHON writes, selects rbnPROX3.
            Case 0 : Me.rbnPROX1.Checked = True
            Case 1 : Me.rbnPROX2.Checked = True
            Case Else : Me.rbnPROX3.Checked = True
        End Select

        '' プロクシ指定アドレス
        Me.txtPRADD.Text = p_drwDataRow.DMA_PRADD
        '' プロクシ指定ポート
        Me.txtPRPOR.Text = p_drwDataRow.DMA_PRPOR

        '' データ取得間隔設定項目
        Me.cmbKBDAT.SelectedValue = p_drwDataRow.DMA_KBDAT
        '***2013/07/03 - Start
        'データ取得の間隔が取得できない場合は30分間隔を初期表示
        If Me.cmbKBDAT.Text.Length.Equals(0) Then
            ' When the saved DMA_KBDAT matches none of the seven millisecond values, the combo
            ' shows no text. Index 3, the 30-minute entry, is then selected instead.
            Me.cmbKBDAT.SelectedIndex = 3
        End If
        '***2013/07/03 - End
        '' 起動時にGS2に接続設定項目
        Select Case p_drwDataRow.DMA_ACCES
            ' Only the value 1 selects rbnACCE1. This matches Convert.ToInt32(True) = 1 in
            ' LF_WriteDataSet_KIHON.
            Case 1
                Me.rbnACCE1.Checked = True
            Case Else
                Me.rbnACCE2.Checked = True
        End Select

        '' スタートアップ起動設定項目
        Select Case p_drwDataRow.DMA_STRUP
            ' Only the value 1 selects rbnSTUP1, which is the same 1/other convention as
            ' DMA_ACCES.
            Case 1
                Me.rbnSTUP1.Checked = True
            Case Else
                Me.rbnSTUP2.Checked = True
        End Select

        'ブラウザ設定項目
        Dim intCheck As Integer
        Dim strDefaultBrowser As String

        ' The DBNull check comes first because the typed DMA_BROWS accessor cannot be read on a
        ' null column. AndAlso skips the Select in that case. Single quotes in the name are
        ' doubled for the filter syntax, so a name such as A'B is searched as 'A''B'.
        If Not p_drwDataRow("DMA_BROWS").Equals(DBNull.Value) AndAlso _
            Me.m_dstCMNF0001.DT_BROWS.Select("URL_NAME='" & p_drwDataRow.DMA_BROWS.Replace("'", "''") & "'").Length > 0 Then
            intCheck = 1
        Else
            intCheck = 0
        End If

        ' The saved browser is restored by its display name only if that name is still among the
        ' browsers found in the registry. Otherwise the OS default is selected by path.
        If intCheck = 1 Then
            ' Setting Text selects the item whose display text matches, so SelectedValue follows
            ' as the executable path.
            Me.cmbBrowser.Text = p_drwDataRow.DMA_BROWS
        Else
            ' An empty result from PF_OSBrowser leaves the combo at whatever item binding selected
            ' first.
            strDefaultBrowser = m_clsCOMMON.PF_OSBrowser()
            If strDefaultBrowser.Length > 0 Then
                Me.cmbBrowser.SelectedValue = strDefaultBrowser
            End If
        End If
    End Sub

    ''' <summary>データの設定(在席状態設定)</summary>
    ''' <param name="p_drwDataRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_SetData_ZAISE(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)
        '' ログイン
        Me.chkLOGIN.Checked = Convert.ToBoolean(p_drwDataRow.DMA_LOGIN)
        ' The stored code is shifted down by one before matching. Stored 1 gives 0 and selects
        ' rbnZaise_LOGIN, stored 2 gives 1 and selects rbnHuzai_LOGIN, and stored 0 gives -1 and
        ' falls to rbnHoka_LOGIN. This mirrors LF_WriteDataSet_ZAISE, which writes 1, 2 or 0.
        Select Case p_drwDataRow.DMA_KBZAI_LIN - 1
            Case 0 : Me.rbnZaise_LOGIN.Checked = True
            Case 1 : Me.rbnHuzai_LOGIN.Checked = True
            Case Else : Me.rbnHoka_LOGIN.Checked = True
        End Select
        ' Convert.ToBoolean treats any non-zero flag as checked, so the saved 0/1 integers
        ' round-trip.
        Me.txtComme_LOGIN.Text = p_drwDataRow.DMA_NMCOM_LIN
        Me.chkComme_LOGIN.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGCOM_LIN)

        '' 開始
        Me.chkSCSTR.Checked = Convert.ToBoolean(p_drwDataRow.DMA_SCSTR)
        ' This is the same shifted 1/2/0 mapping as the login section, applied to the start event.
        Select Case p_drwDataRow.DMA_KBZAI_SST - 1
            Case 0 : Me.rbnZaise_SCSTR.Checked = True
            Case 1 : Me.rbnHuzai_SCSTR.Checked = True
            Case Else : Me.rbnHoka_SCSTR.Checked = True
        End Select
        Me.txtComme_SCSTR.Text = p_drwDataRow.DMA_NMCOM_SST
        Me.chkComme_SCSTR.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGCOM_SST)

        '' 終了
        Me.chkSCEND.Checked = Convert.ToBoolean(p_drwDataRow.DMA_SCEND)
        ' This is the same shifted 1/2/0 mapping, applied to the end event.
        Select Case p_drwDataRow.DMA_KBZAI_SEN - 1
            Case 0 : Me.rbnZaise_SCEND.Checked = True
            Case 1 : Me.rbnHuzai_SCEND.Checked = True
            Case Else : Me.rbnHoka_SCEND.Checked = True
        End Select
        Me.txtComme_SCEND.Text = p_drwDataRow.DMA_NMCOM_SEN
        Me.chkComme_SCEND.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGCOM_SEN)

        '' ログアウト
        Me.chkLOGOUT.Checked = Convert.ToBoolean(p_drwDataRow.DMA_LOGOUT)
        ' This is the same shifted 1/2/0 mapping, applied to logout.
        Select Case p_drwDataRow.DMA_KBZAI_LOU - 1
            Case 0 : Me.rbnZaise_LOGOUT.Checked = True
            Case 1 : Me.rbnHuzai_LOGOUT.Checked = True
            Case Else : Me.rbnHoka_LOGOUT.Checked = True
        End Select
        Me.txtComme_LOGOUT.Text = p_drwDataRow.DMA_NMCOM_LOU
        Me.chkComme_LOGOUT.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGCOM_LOU)
    End Sub

    ''' <summary>データの設定(スケジュール設定)</summary>
    ''' <param name="p_drwDataRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_SetData_SCHED(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)
        'リマインダー表示設定
        Select Case p_drwDataRow.DMA_RMIND
            ' Only the value 1 turns the reminder on. This matches rbnREMON being saved as
            ' Convert.ToInt32(True).
            Case 1 : Me.rbnREMON.Checked = True
            Case Else : Me.rbnREMOFF.Checked = True
        End Select

        'リマインダー通知タイミング
        '**********到来前通知1***************
        Me.chkFGTUT1.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGTUT1)
        '1分以降の場合に値を設定する
        If p_drwDataRow.DMA_DTTUT1 > -1 Then
            ' -1 is the saved marker for an empty box, written by LF_WriteDataSet_SCHED. Any value
            ' from 0 upward is shown as text.
            Me.txtDTTUT1.Text = p_drwDataRow.DMA_DTTUT1.ToString
        Else
            Me.txtDTTUT1.Text = String.Empty
        End If
        '**********到来前通知2***************
        Me.chkFGTUT2.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGTUT2)
        '1分以降の場合に値を設定する
        If p_drwDataRow.DMA_DTTUT2 > -1 Then
            ' This uses the same -1 empty marker as the first reminder.
            Me.txtDTTUT2.Text = p_drwDataRow.DMA_DTTUT2.ToString
        Else
            Me.txtDTTUT2.Text = String.Empty
        End If
        '**********到来前通知3***************
        Me.chkFGTUT3.Checked = Convert.ToBoolean(p_drwDataRow.DMA_FGTUT3)
        '1分以降の場合に値を設定する
        If p_drwDataRow.DMA_DTTUT3 > -1 Then
            ' This uses the same -1 empty marker as the first reminder.
            Me.txtDTTUT3.Text = p_drwDataRow.DMA_DTTUT3.ToString
        Else
            Me.txtDTTUT3.Text = String.Empty
        End If
    End Sub

    ''' <summary>データの設定(SMAIL)</summary>
    ''' <param name="p_drwDataRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_SetData_SMAIL(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)
        'SMAIL表示設定
        If p_drwDataRow.DMA_SMAIL.Equals(1) Then
            ' Only a stored 1 selects ON. Any other value selects OFF.
            Me.rbnSMAILON.Checked = True
        Else
            Me.rbnSMAILOFF.Checked = True
        End If
    End Sub

    ''' <summary>データの設定(回覧板)</summary>
    ''' <param name="p_drwDataRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_SetData_CIRCL(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)
        '回覧板表示設定
        If p_drwDataRow.DMA_KAIRA.Equals(1) Then
            ' Only a stored 1 selects ON, matching LF_WriteDataSet_KAIRA.
            Me.rbnKAIRAON.Checked = True
        Else
            Me.rbnKAIRAOFF.Checked = True
        End If
    End Sub

    ''' <summary>データの設定(掲示板)</summary>
    ''' <param name="p_drwDataRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_SetData_KEIJI(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)
        '掲示板表示設定
        If p_drwDataRow.DMA_KEIJI.Equals(1) Then
            ' Only a stored 1 selects ON, matching LF_WriteDataSet_KEIJI.
            Me.rbnKEIJION.Checked = True
        Else
            Me.rbnKEIJIOFF.Checked = True
        End If
    End Sub

    ''' <summary>データの設定(稟議)</summary>
    ''' <param name="p_drwDataRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_SetData_RINGI(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)
        '稟議表示設定
        If p_drwDataRow.DMA_RINGI.Equals(1) Then
            ' Only a stored 1 selects ON, matching LF_WriteDataSet_RINGI.
            Me.rbnRINGION.Checked = True
        Else
            Me.rbnRINGIOFF.Checked = True
        End If
    End Sub

    ''' <summary>データの設定(WEBメール)</summary>
    ''' <param name="p_drwDataRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_SetData_WMAIL(ByVal p_drwDataRow As dstCMNF0001.DT_MAINRow)
        '通知表示設定
        If p_drwDataRow.DMA_WMAIL.Equals(1) Then
            ' Only a stored 1 selects ON.
            Me.rbnWMAILON.Checked = True
        Else
            Me.rbnWMAILOFF.Checked = True
        End If
        ' This must run after the radio button is set, because it enables or disables the account
        ' lists from rbnWMAILON.Checked.
        Call LS_Lock_WMAIL()
    End Sub

    ''' <summary>データの設定(WEBメール通知一覧)</summary>
    ''' <remarks></remarks>
    Private Sub LF_SetData_WMAIL_Account()
        ' The rows of m_dtbWMAIL are split into two tables by NoticeFlg: 0 goes to the notify list
        ' and anything else goes to the other list. Clone copies only the schema, and ItemArray
        ' copies each row's values. Each list box therefore gets its own table, and the source
        ' table is left untouched. When m_dtbWMAIL is Nothing, both lists keep their current
        ' contents.
        Try
            ' Drawing is suspended on both lists while their sources are replaced. EndUpdate in
            ' Finally restores it even if binding fails.
            Me.lbxWMAIL_YES.BeginUpdate()
            Me.lbxWMAIL_NON.BeginUpdate()

            If Not Me.m_dtbWMAIL Is Nothing Then
                '通知用リストと未通知リストを作成
                Dim dtbw As DataTable = Me.m_dtbWMAIL.Clone()
                Dim dtbn As DataTable = Me.m_dtbWMAIL.Clone()

                For Each row As DataRow In Me.m_dtbWMAIL.Rows
                    ' The flag is compared as a boxed object with Equals against the integer 0.
                    If row("NoticeFlg").Equals(0) Then
                        'NoticeFlgが0(通知する)の場合通知リストに追加
                        dtbw.Rows.Add(row.ItemArray)
                    Else
                        '1(通知しない)の場合　未通知リストに追加
                        dtbn.Rows.Add(row.ItemArray)
                    End If
                Next

                'リストに追加
                Me.lbxWMAIL_YES.DataSource = dtbw
                ' Both lists use the same FLD_WML_ columns, so an account moved between them keeps
                ' the same display text and value.
                Me.lbxWMAIL_YES.DisplayMember = FLD_WML_WACCNM
                Me.lbxWMAIL_YES.ValueMember = FLD_WML_WACSID

                Me.lbxWMAIL_NON.DataSource = dtbn
                Me.lbxWMAIL_NON.DisplayMember = FLD_WML_WACCNM
                Me.lbxWMAIL_NON.ValueMember = FLD_WML_WACSID
            End If
        Catch ex As Exception
            ' The exception is passed to the caller, and the Finally block still ends the list
            ' updates.
            Throw ex
        Finally
            Me.lbxWMAIL_YES.EndUpdate()
            Me.lbxWMAIL_NON.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' WEBメールコントロールロック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LS_Lock_WMAIL()
        '選択項目があれば外す
        Me.lbxWMAIL_NON.SelectedItems.Clear()
        ' Selections are cleared before the lists can be disabled, so no hidden selection lingers
        ' when the feature is OFF.
        Me.lbxWMAIL_YES.SelectedItems.Clear()

        ' Both lists and the move buttons follow rbnWMAILON.Checked, so the account lists are
        ' editable only while notification is ON.
        Me.lbxWMAIL_NON.Enabled = Me.rbnWMAILON.Checked
        Me.lbxWMAIL_YES.Enabled = Me.rbnWMAILON.Checked
        Me.btnWMAIL_DEL.Enabled = Me.rbnWMAILON.Checked
        Me.btnWMAIL_ADD.Enabled = Me.rbnWMAILON.Checked
    End Sub
    
#End Region

#Region "読込＆書込処理"

    ''' <summary>読込処理</summary>
    ''' <remarks></remarks>
    Private Sub LF_ReadData()
        ' XMLファイル存在する
        If File.Exists(m_strDatFilePath) Then

            '' 読込処理(XML)
            LF_ReadXMLData()

            ' データの設定
            LF_SetData()

            ' タイマー設定
            LF_TimerAdmin()

        Else
            ' データの初期化
            LF_SetInitData()
        End If

        ' This runs after both the load path and the defaults path.
        LF_ChangeData(False)

    End Sub

    ''' <summary>読込処理(XML)</summary>
    ''' <remarks></remarks>
    Private Sub LF_ReadXMLData()
        '' 読込処理(XML)
        m_dstCMNF0001.DT_MAIN.ReadXml(m_strDatFilePath)
    End Sub

    ''' <summary>書込処理</summary>
    ''' <remarks></remarks>
    Private Sub LF_WriteData()

        '' 書込処理(DataSet)
        LF_WriteDataSet()

        '' Systemフォルダ作成
        m_clsCOMMON.PF_MakeSystemFolder()

        '' 書込処理(XML)
        m_dstCMNF0001.DT_MAIN.WriteXml(m_strDatFilePath)

    End Sub

    ''' <summary>書込処理(DataSet)</summary>
    ''' <remarks></remarks>
    Private Sub LF_WriteDataSet()
        '' Dataset取得(DT_MAIN)
        Dim drwNewRow As dstCMNF0001.DT_MAINRow = (m_dstCMNF0001.DT_MAIN.NewDT_MAINRow())

        '' Dataset操作(DT_MAIN)
        m_dstCMNF0001.DT_MAIN.Clear()

        '' データセット(基本設定)
        LF_WriteDataSet_KIHON(drwNewRow)
        '' データセット(在席状態設定)
        LF_WriteDataSet_ZAISE(drwNewRow)
        '' データセット(スケジュール)
        LF_WriteDataSet_SCHED(drwNewRow)
        '' データセット(SMAIL)
        LF_WriteDataSet_SMAIL(drwNewRow)
        '' データセット(回覧板)
        LF_WriteDataSet_KAIRA(drwNewRow)
        '' データセット(掲示板)
        LF_WriteDataSet_KEIJI(drwNewRow)
        '' データセット(稟議)
        LF_WriteDataSet_RINGI(drwNewRow)
        '' データセット(WEBメール)
        LF_WriteDataSet_WMAIL(drwNewRow)

        '' 設定の登録
        drwNewRow.DMA_VERSION = CR_VERSION
        'サーバーステータス
        drwNewRow.DMA_APSTR = 1

        '' データの追加
        m_dstCMNF0001.DT_MAIN.AddDT_MAINRow(drwNewRow)
    End Sub

    ''' <summary>データセット(基本設定)</summary>
    ''' <param name="r_drwNewRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_WriteDataSet_KIHON(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)
        ' GS2URLプロトコル
        r_drwNewRow.DMA_URL1 = cmbURL1.SelectedIndex
        ' GS2URL設定
        r_drwNewRow.DMA_URL2 = txtURL2.Text
        ' GS2ログインＩＤ
        r_drwNewRow.DMA_IDUSR = txtIDUSR.Text
        ' GS2ログインパスワード
        r_drwNewRow.DMA_PSWRD = txtPSWRD.Text

        'プロクシ指定設定
        Const blnCheck As Boolean = True
        ' Select Case True picks the first radio button whose Checked equals True. If neither of
        ' the first two is checked, 2 is written, which LF_SetData_KIHON reads back as rbnPROX3.
        Select Case blnCheck
            Case rbnPROX1.Checked
                r_drwNewRow.DMA_PROXY = 0
            Case rbnPROX2.Checked
                r_drwNewRow.DMA_PROXY = 1
            Case Else
                r_drwNewRow.DMA_PROXY = 2
        End Select

        ' プロクシ指定アドレス
        r_drwNewRow.DMA_PRADD = txtPRADD.Text
        ' プロクシ指定ポート
        r_drwNewRow.DMA_PRPOR = txtPRPOR.Text

        ' データ取得間隔
        r_drwNewRow.DMA_KBDAT = Convert.ToInt32(cmbKBDAT.SelectedValue)
        ' プログラム起動時自動接続
        ' スタートアップ起動
        r_drwNewRow.DMA_ACCES = Convert.ToInt32(rbnACCE1.Checked)
        ' Convert.ToInt32 turns True into 1 and False into 0. LF_SetData_KIHON selects rbnACCE1
        ' and rbnSTUP1 only for 1.
        r_drwNewRow.DMA_STRUP = Convert.ToInt32(rbnSTUP1.Checked)

        'ブラウザ情報
        r_drwNewRow.DMA_BROWS = cmbBrowser.Text

    End Sub

    ''' <summary>データセット(在席状態設定)</summary>
    ''' <param name="r_drwNewRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_WriteDataSet_ZAISE(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)

        ' ログイン
        r_drwNewRow.DMA_LOGIN = Convert.ToInt32(chkLOGIN.Checked)
        ' Select Case True writes 1 for rbnZaise_LOGIN, 2 for rbnHuzai_LOGIN and 0 otherwise.
        ' LF_SetData_ZAISE subtracts 1, so 0 becomes -1 there and lands in its Case Else.
        Const blnCheck_LOGIN As Boolean = True
        Select Case blnCheck_LOGIN
            Case rbnZaise_LOGIN.Checked : r_drwNewRow.DMA_KBZAI_LIN = 1
            Case rbnHuzai_LOGIN.Checked : r_drwNewRow.DMA_KBZAI_LIN = 2
            Case Else : r_drwNewRow.DMA_KBZAI_LIN = 0
        End Select
        r_drwNewRow.DMA_NMCOM_LIN = txtComme_LOGIN.Text
        r_drwNewRow.DMA_FGCOM_LIN = Convert.ToInt32(chkComme_LOGIN.Checked)

        ' 開始
        r_drwNewRow.DMA_SCSTR = Convert.ToInt32(chkSCSTR.Checked)
        ' This uses the same 1/2/0 encoding for the start event.
        Const blnCheck_SCSTR As Boolean = True
        Select Case blnCheck_SCSTR
            Case rbnZaise_SCSTR.Checked : r_drwNewRow.DMA_KBZAI_SST = 1
            Case rbnHuzai_SCSTR.Checked : r_drwNewRow.DMA_KBZAI_SST = 2
            Case Else : r_drwNewRow.DMA_KBZAI_SST = 0
        End Select
        r_drwNewRow.DMA_NMCOM_SST = txtComme_SCSTR.Text
        r_drwNewRow.DMA_FGCOM_SST = Convert.ToInt32(chkComme_SCSTR.Checked)

        ' 終了
        r_drwNewRow.DMA_SCEND = Convert.ToInt32(chkSCEND.Checked)
        ' This uses the same 1/2/0 encoding for the end event.
        Const blnCheck_SCEND As Boolean = True
        Select Case blnCheck_SCEND
            Case rbnZaise_SCEND.Checked : r_drwNewRow.DMA_KBZAI_SEN = 1
            Case rbnHuzai_SCEND.Checked : r_drwNewRow.DMA_KBZAI_SEN = 2
            Case Else : r_drwNewRow.DMA_KBZAI_SEN = 0
        End Select
        r_drwNewRow.DMA_NMCOM_SEN = txtComme_SCEND.Text
        r_drwNewRow.DMA_FGCOM_SEN = Convert.ToInt32(chkComme_SCEND.Checked)

        ' ログアウト
        r_drwNewRow.DMA_LOGOUT = Convert.ToInt32(chkLOGOUT.Checked)
        ' This uses the same 1/2/0 encoding for logout.
        Const blnCheck_LOGOUT As Boolean = True
        Select Case blnCheck_LOGOUT
            Case rbnZaise_LOGOUT.Checked : r_drwNewRow.DMA_KBZAI_LOU = 1
            Case rbnHuzai_LOGOUT.Checked : r_drwNewRow.DMA_KBZAI_LOU = 2
            Case Else : r_drwNewRow.DMA_KBZAI_LOU = 0
        End Select
        r_drwNewRow.DMA_NMCOM_LOU = txtComme_LOGOUT.Text
        r_drwNewRow.DMA_FGCOM_LOU = Convert.ToInt32(chkComme_LOGOUT.Checked)


    End Sub

    ''' <summary>データセット(スケジュール)</summary>
    ''' <param name="r_drwNewRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_WriteDataSet_SCHED(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)
        'リマインダー表示
        r_drwNewRow.DMA_RMIND = Convert.ToInt32(rbnREMON.Checked)
        ' The on/off flag and the number of minutes are stored separately, so a reminder can be
        ' switched off and still keep its value.
        r_drwNewRow.DMA_FGTUT1 = Convert.ToInt32(chkFGTUT1.Checked)
        '時間が入力されている場合に値を設定する
        If txtDTTUT1.Text.Length > 0 Then
            ' Non-numeric text makes Convert.ToInt32 throw a FormatException, which reaches the
            ' caller of LF_WriteDataSet. An empty box is saved as -1, which LF_SetData_SCHED shows
            ' as empty again.
            r_drwNewRow.DMA_DTTUT1 = Convert.ToInt32(txtDTTUT1.Text)
        Else
            r_drwNewRow.DMA_DTTUT1 = -1
        End If
        r_drwNewRow.DMA_FGTUT2 = Convert.ToInt32(chkFGTUT2.Checked)
        '時間が入力されている場合に値を設定する
        If txtDTTUT2.Text.Length > 0 Then
            ' This uses the same rule as the first reminder: a number is converted and an empty
            ' box is saved as -1.
            r_drwNewRow.DMA_DTTUT2 = Convert.ToInt32(txtDTTUT2.Text)
        Else
            r_drwNewRow.DMA_DTTUT2 = -1
        End If
        r_drwNewRow.DMA_FGTUT3 = Convert.ToInt32(chkFGTUT3.Checked)
        '時間が入力されている場合に値を設定する
        If txtDTTUT3.Text.Length > 0 Then
            ' This uses the same rule as the first reminder: a number is converted and an empty
            ' box is saved as -1.
            r_drwNewRow.DMA_DTTUT3 = Convert.ToInt32(txtDTTUT3.Text)
        Else
            r_drwNewRow.DMA_DTTUT3 = -1
        End If

    End Sub

    ''' <summary>データセット(SMAIL)</summary>
    ''' <param name="r_drwNewRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_WriteDataSet_SMAIL(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)
        'SMAIL表示
        r_drwNewRow.DMA_SMAIL = Convert.ToInt32(rbnSMAILON.Checked)
    End Sub

    ''' <summary>データセット(回覧板)</summary>
    ''' <param name="r_drwNewRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_WriteDataSet_KAIRA(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)
        '回覧板表示
        r_drwNewRow.DMA_KAIRA = Convert.ToInt32(rbnKAIRAON.Checked)
    End Sub

    ''' <summary>データセット(掲示板)</summary>
    ''' <param name="r_drwNewRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_WriteDataSet_KEIJI(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)
        '掲示板表示
        r_drwNewRow.DMA_KEIJI = Convert.ToInt32(rbnKEIJION.Checked)
    End Sub

    ''' <summary>データセット(稟議)</summary>
    ''' <param name="r_drwNewRow">DT_MAIN Datarow</param>
    ''' <remarks></remarks>
    Private Sub LF_WriteDataSet_RINGI(ByRef r_drwNewRow As dstCMNF0001.DT_MAINRow)
        '稟議表示
        r_drwNewRow.DMA_RINGI = Convert.ToInt32(rbnRINGION.Checked)
    End Sub

#End Region

End Class
End Namespace
