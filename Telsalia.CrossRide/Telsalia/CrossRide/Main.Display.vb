' Sets up and switches the main settings form, and raises schedule notifications from it. During
' start-up, combo lists are filled before the defaults pick entries from them. Saved XML values
' are read after the defaults, and change tracking is attached only after both. The form is never
' really closed from the tray menu; it is hidden and shown again, and the tray menu items follow
' the licence, the loaded config and the set of usable plugins. The shared AvailableToast flag
' picks one notification path, either a toast or a balloon tip with its arguments on the tray
' icon's Tag, and decides which click handler is wired.
Option Strict On
Option Explicit On

Imports System.Web
Imports Telsalia.LibraryCR
Imports Microsoft.Toolkit.Uwp.Notifications

Imports LibCmn = Telsalia.LibraryCR.Gs_Cmn
Imports LibTokenManager = Telsalia.LibraryCR.TokenManager
Imports WinRegistry = Microsoft.Win32.Registry
Imports LibWebs = Telsalia.LibraryCR.Gs_Web

Namespace Telsalia.CrossRide
Partial Public Class Main
    Inherits Form

    '■メインフォームのContextMenuに関するイベント
    '　メニューを閉じる
    ''' <summary>
    ''' コンテキストメニュー「閉じる」クリック時処理
    ''' </summary>
    Private Sub ContextCloseForm(sender As Object, e As EventArgs) Handles tsmShutdown.Click
        '■Form Closingイベントを起動せず、メインフォームを閉じる
        '　メインフォームのcloseイベントでは自フォーム終了のみで終了処理を行っている
        '　このため、このイベントでは自フォームを隠す(非表示にする)ことで終了したように見せかける
        '　(タイムアップ時なども同コマンドにより終了させる)
        '　同様に、アクティブ状態に復元する際は非表示であったフォームを表示する
        Call SwitchActiveStatus(False)
    End Sub
    '  メインフォームを開く
    Private Sub ContextOpenMainForm(sender As Object, e As EventArgs) Handles tsmActivateMain.Click
        ' This reverses the hide done by the shutdown menu item: the same form instance is made
        ' visible again, so its controls keep whatever values they held while hidden.
        Call SwitchActiveStatus(True)
    End Sub

    ''' <summary>
    ''' フォーム初期処理
    ''' </summary>
    Private Sub InitForm()
        ' The order below matters: InitializeConfig selects entries in combos that LoadComboItems
        ' must already have filled, and LoadFromXml runs after those defaults. Any exception is
        ' rethrown unchanged to the caller.
        Try
            '優先度の設定
            With System.Diagnostics.Process.GetCurrentProcess()
                ' Pins the process priority class to Normal, whatever priority the process was
                ' started with.
                .PriorityClass = ProcessPriorityClass.Normal
            End With

            'トースト通知の初期処理
            '　アプリアクティブ化時処理追加
            If AvailableToast Then
                ' Only one of the two click paths is wired. ShowBubbleInfo checks the same
                ' AvailableToast flag, so the kind of notification shown always matches the
                ' handler that was registered.
                AddHandler ToastNotificationManagerCompat.OnActivated, AddressOf Toasts_Activated
            Else
                '　ダイアログ通知から開く際のイベント追加
                AddHandler nicNotify.BalloonTipClicked, AddressOf Me.NicNotify_BalloonTipClicked
            End If

            'フォームレイアウト初期化
            'メインボタンのイベント設定
            'フォーム表示開始前に始めのページを表示
            For Each btn In PageIndexes.Keys
                ' Only the common page button starts visible; DisplayUsablePages reveals the
                ' others later from UsablePlugins.
                btn.Visible = (btn Is btn01_CMN)
            Next

            '■ContextMenuに関する初期化
            '機能項目ボタンを使用不可とする
            Call SetEnabledContextMenu(False)

            '■その他の初期化処理
            'コンボボックスのデータソースリスト設定
            Call LoadComboItems()

            'チェックコントロールの関連設定
            rbnPROX3.RelayControls.AddRange(New Control() {txbPRADD, txbPRPOR})
            ' Each check box or radio button gets the controls that follow its checked state.
            ' RelayTo, called in the loops below, applies that state to them.
            rbnSTUP1.RelayControls.Add(tlpACCES)
            cbxLOGIN.RelayControls.Add(gbx02_ZAI_01)
            cbxFGCOM_LIN.RelayControls.Add(txbNMCOM_LIN)
            cbxSCSTR.RelayControls.Add(gbx02_ZAI_02)
            cbxFGCOM_SST.RelayControls.Add(txbNMCOM_SST)
            cbxSCEND.RelayControls.Add(gbx02_ZAI_03)
            cbxFGCOM_SEN.RelayControls.Add(txbNMCOM_SEN)
            cbxLOGOUT.RelayControls.Add(gbx02_ZAI_04)
            cbxFGCOM_LOU.RelayControls.Add(txbNMCOM_LOU)
            rbnRMIND_1.RelayControls.AddRange(New Control() {flpXXTUT1, flpXXTUT2, flpXXTUT3})
            cbxFGTUT1.RelayControls.AddRange(New Control() {lblDTTUT1_L, txbDTTUT1, lblDTTUT1_R})
            cbxFGTUT2.RelayControls.AddRange(New Control() {lblDTTUT2_L, txbDTTUT2, lblDTTUT2_R})
            cbxFGTUT3.RelayControls.AddRange(New Control() {lblDTTUT3_L, txbDTTUT3, lblDTTUT3_R})
            rbnWMAIL_1.RelayControls.AddRange(New Control() {lbxNotice, tlpWMAIL_Func, lbxUnNotice})
            rbnFGDSD_FIL_0.RelayControls.Add(gbxFGDSD_FIL_0)
            '　関連コントロールの表示状態を反映
            For Each rbn In {rbnPROX3, rbnSTUP1, rbnRMIND_1, rbnWMAIL_1, rbnFGDSD_FIL_0}
                ' RelayTo runs once per owner so the dependent controls match the designer's
                ' initial Checked values before InitializeConfig sets the defaults.
                rbn.RelayTo()
            Next
            For Each cbx In {cbxLOGIN, cbxFGCOM_LIN, cbxSCSTR, cbxFGCOM_SST, cbxSCEND, cbxFGCOM_SEN, cbxLOGOUT, cbxFGCOM_LOU, cbxFGTUT1, cbxFGTUT2, cbxFGTUT3}
                cbx.RelayTo()
            Next

            ' Save starts disabled. The value-changed handlers are attached at the very end, after
            ' InitializeConfig and LoadFromXml, so the programmatic changes those two make to the
            ' controls do not reach AnyControls_ValueChanged.
            btnSave.Enabled = False

            '初期設定値の反映
            Call InitializeConfig()

            'Xmlファイル読込処理
            Call LoadFromXml()

            'フォーム移動イベントハンドラー追加
            '　Form自体
            AddHandler MyBase.MouseDown, AddressOf Me.Main_MouseDown
            ' The form itself, the title and user pictures, the user-name label, every page panel
            ' and tlpFunction all share the same three mouse handlers. A press, move and release
            ' on any of these surfaces goes through one piece of drag logic.
            AddHandler MyBase.MouseMove, AddressOf Me.Main_MouseMove
            AddHandler MyBase.MouseUp, AddressOf Me.Main_MouseUp
            '　Form要素（タイトルバー等）
            For Each ctrl As PictureBox In {pbxTitle, pbxUser}
                AddHandler ctrl.MouseDown, AddressOf Me.Main_MouseDown
                AddHandler ctrl.MouseMove, AddressOf Me.Main_MouseMove
                AddHandler ctrl.MouseUp, AddressOf Me.Main_MouseUp
            Next
            AddHandler lblUserName.MouseDown, AddressOf Me.Main_MouseDown
            AddHandler lblUserName.MouseMove, AddressOf Me.Main_MouseMove
            AddHandler lblUserName.MouseUp, AddressOf Me.Main_MouseUp
            '　メインボタン要素
            For Each pnl In PageIndexes.Values
                AddHandler pnl.MouseDown, AddressOf Me.Main_MouseDown
                AddHandler pnl.MouseMove, AddressOf Me.Main_MouseMove
                AddHandler pnl.MouseUp, AddressOf Me.Main_MouseUp
            Next
            AddHandler tlpFunction.MouseDown, AddressOf Me.Main_MouseDown
            AddHandler tlpFunction.MouseMove, AddressOf Me.Main_MouseMove
            AddHandler tlpFunction.MouseUp, AddressOf Me.Main_MouseUp

            'ページ変更ボタンのイベント設定
            'ページ変更ボタンのイベント設定
            For Each ctrl In PageIndexes.Keys
                ' Every page button routes its click to BtnXX_Click, the same handler
                ' DisplayUsablePages calls directly to change the selected page.
                AddHandler ctrl.Click, AddressOf BtnXX_Click
            Next

            '　数値入力コントロールは入力をチェック
            For Each ctrl In {txbPRPOR, txbDTTUT1, txbDTTUT2, txbDTTUT3}
                ' The port box and the three tip-value boxes take numeric input, so their key
                ' presses are filtered by NumberControls_KeyPress.
                AddHandler ctrl.KeyPress, AddressOf NumberControls_KeyPress
            Next

            '■設定コントロールの値が変更されたとき処理するイベント
            For Each ctrl In pnlContent.Controls.GetChildren(Of ComboBox) : AddHandler ctrl.SelectedIndexChanged, AddressOf AnyControls_ValueChanged
            Next
            For Each ctrl In pnlContent.Controls.GetChildren(Of TextBox) : AddHandler ctrl.TextChanged, AddressOf AnyControls_ValueChanged
            Next
            For Each ctrl In pnlContent.Controls.GetChildren(Of CustomRadioButton) : AddHandler ctrl.CheckedChanged, AddressOf AnyControls_ValueChanged
            Next
            For Each ctrl In pnlContent.Controls.GetChildren(Of CustomCheckBox) : AddHandler ctrl.CheckedChanged, AddressOf AnyControls_ValueChanged
            Next
        Catch ex As Exception : Throw
        End Try
    End Sub


    ''' <summary>
    ''' コンボボックスのデータリスト設定処理
    ''' </summary>
    Private Sub LoadComboItems()
        Try
            '　通信プロトコル
            cmbURL1.Items.Clear()
            ' Protocols are listed in the order ProtocolSource enumerates its values.
            ' InitializeConfig selects index 0, so the first value becomes the default protocol.
            LibWebs.ProtocolSource.Values.ToList.ForEach(
                Sub(s As String)
                    cmbURL1.Items.Add(s)
                End Sub
                )

            '　自動更新間隔
            cmbKBDAT.Items.Clear()
            Using cdt As New Config.ConnSpanDataTable
                ' Span values are in milliseconds, for example 5 * 60 * 1000 = 300000. The
                ' 30-minute row, 1800000, is the one InitializeConfig selects through
                ' SelectedValue.
                cdt.AddConnSpanRow(5 * 60 * 1000, "5分間隔で更新")
                cdt.AddConnSpanRow(10 * 60 * 1000, "10分間隔で更新")
                cdt.AddConnSpanRow(20 * 60 * 1000, "20分間隔で更新")
                cdt.AddConnSpanRow(30 * 60 * 1000, "30分間隔で更新")
                cdt.AddConnSpanRow(40 * 60 * 1000, "40分間隔で更新")
                cdt.AddConnSpanRow(50 * 60 * 1000, "50分間隔で更新")
                cdt.AddConnSpanRow(60 * 60 * 1000, "1時間間隔で更新")
                cmbKBDAT.DisplayMember = cdt.LabelTextColumn.ColumnName
                cmbKBDAT.ValueMember = cdt.SpanColumn.ColumnName
                ' A copy is bound because the Using block disposes the original table when it
                ' ends. The same holds for the browser table below.
                cmbKBDAT.DataSource = cdt.Copy()
            End Using

            '　既定のブラウザー
            cmbBROWS.Items.Clear()
            Using cdt As New Config.ConnBrowserDataTable
                ' The first row has an empty path and stands for the system default browser.
                ' InitializeConfig's SelectedIndex = 0 selects this row.
                cdt.AddConnBrowserRow(String.Empty, "既定のブラウザ")
                ' The key is opened read-only. A failure for a single browser is caught inside the
                ' loop, but a failure on this key itself goes to the outer Catch and is rethrown.
                Using browsersKey = WinRegistry.LocalMachine.OpenSubKey(REG_KEY_BROWSERS, False)
                    'ブラウザー情報のレジストリから表示と値を取得
                    For Each bw As String In browsersKey.GetSubKeyNames
                        Dim browser = String.Empty, labelText = String.Empty    '　ブラウザーパス　情報ラベルテキスト
                        ' The label comes from the subkey's default value, or falls back to the
                        ' subkey name. The path comes from the default value of the command
                        ' subkey, lower-cased and with surrounding double quotes trimmed. For
                        ' example, "C:\Apps\B.exe" becomes c:\apps\b.exe. A row is added only if
                        ' that path names an existing file, so a command line that carries
                        ' arguments after the closing quote is skipped.
                        Try
                            '　ブラウザー名（ラベルテキスト用）を取得
                            Using sk = browsersKey.OpenSubKey(bw, False)
                                labelText = If(sk.GetValue(String.Empty), bw).ToString
                            End Using
                            '　ブラウザーパスを取得（レジストリ値から）
                            Using sk = browsersKey.OpenSubKey(bw & REG_KEY_COMMANDS, False)
                                '　パスのみを抜き出し
                                browser = If(sk.GetValue(String.Empty), String.Empty).ToString.ToLower.Trim(New Char() {""""c}) 'コマンド行からパスを抽出
                            End Using
                            '　OSにファイルが存在するならコンボにアイテム追加
                            If My.Computer.FileSystem.FileExists(browser) Then cdt.AddConnBrowserRow(browser, labelText)
                        Catch ex As Exception
                            ' The failure is logged as a warning and the loop moves on, so one
                            ' broken registry entry does not drop the other browsers.
                            Call LibCmn.WriteLog("ブラウザ情報を取得できませんでした。" & Environment.NewLine &
                                                 "ブラウザ名：" & bw,
                                                 LogType.Warning)
                        End Try
                    Next
                End Using

                cmbBROWS.DisplayMember = cdt.NameColumn.ColumnName
                cmbBROWS.ValueMember = cdt.PathColumn.ColumnName
                cmbBROWS.DataSource = cdt.Copy()
            End Using
        Catch ex As Exception : Throw
        End Try
    End Sub


    ''' <summary>
    ''' 初期設定値の再反映
    ''' </summary>
    ''' <remarks>メインフォームコントロールの初期表示値を設定</remarks>
    Private Sub InitializeConfig()
        ' Every setting control is reset to its default here. The proxy settings are reloaded
        ' first so the OS proxy labels below show current values.
        Try
            'プロキシ値の再判断
            '　既定のプロキシ設定をリセット
            Call LibTokenManager.ReloadOsProxySettings()

            'グループID　ユーザーID
            lblUserName.Text = String.Empty
            '　前回ログイン時のプロトコル
            cmbURL1.SelectedIndex = 0
            '　通信先
            txbURL2.Clear()
            txbIDUSR.Clear()                            '　他のユーザーアカウント
            txbPSWRD.Clear()                            '　パスワード（アカウントと共通）
            'プロキシ設定
            rbnPROX1.Checked = True
            ' OsProxy(0) is shown as the address and OsProxy(1) as the port. Both come from the
            ' reload done just above.
            lblPRADD_OS_V.Text = LibTokenManager.OsProxy(0)         '　値ラベルにOSでの設定値を表示
            lblPRPOR_OS_V.Text = LibTokenManager.OsProxy(1)         '　値ラベルにOSでの設定値を表示
            txbPRADD.Clear()                            'プロキシアドレス
            txbPRPOR.Clear()                            'ポート
            '　既定の自動更新間隔
            cmbKBDAT.SelectedValue = 30 * 60 * 1000     '　30分間隔
            '起動時ブラウザー
            rbnSTUP1.Checked = True                     '×　開かない
            'アクセス時ブラウザー
            rbnACCE1.Checked = True
            'アクセス時に使用するブラウザー
            cmbBROWS.SelectedIndex = 0
            'プロキシ設定のONOFF
            rbnPROX3.RelayTo()
            'スタートアップ設定のONOFF
            rbnSTUP1.RelayTo()
            '起動時に実行するコマンド
            cbxLOGIN.Checked = True
            ' Each of the four triggers (login, schedule start, schedule end, logout) is switched
            ' on with its own default radio choice, an empty command and its command flag off.
            rbnKBZAI_LIN_1.Checked = True               '　先頭にあれば
            txbNMCOM_LIN.Clear()
            cbxFGCOM_LIN.Checked = False
            cbxSCSTR.Checked = True
            rbnKBZAI_SST_2.Checked = True               '　先頭から
            txbNMCOM_SST.Clear()
            cbxFGCOM_SST.Checked = False
            cbxSCEND.Checked = True
            rbnKBZAI_SEN_1.Checked = True               '　末尾にあれば
            txbNMCOM_SEN.Clear()
            cbxFGCOM_SEN.Checked = False
            cbxLOGOUT.Checked = True
            rbnKBZAI_LOU_2.Checked = True               '　末尾以降
            txbNMCOM_LOU.Clear()
            cbxFGCOM_LOU.Checked = False
            '実行設定のレイアウト調整
            cbxLOGIN.RelayTo()
            cbxFGCOM_LIN.RelayTo()
            cbxSCSTR.RelayTo()
            cbxFGCOM_SST.RelayTo()
            cbxSCEND.RelayTo()
            cbxFGCOM_SEN.RelayTo()
            cbxLOGOUT.RelayTo()
            cbxFGCOM_LOU.RelayTo()

            '　チップス関連
            rbnRMIND_1.Checked = True                   '　なし
            cbxFGTUT1.Checked = True                    '　項目１　値
            ' The first tip item starts on with the value "1"; the other two start off and empty.
            txbDTTUT1.Text = 1.ToString
            cbxFGTUT2.Checked = False                   '　項目２　値
            txbDTTUT2.Clear()
            cbxFGTUT3.Checked = False                   '　項目３　値
            txbDTTUT3.Clear()

            '　今後、リアルタイムに通知
            rbnSMAIL_1.Checked = True                   '　社内メール受信
            rbnKAIRA_1.Checked = True                   '　メッセージ受信
            rbnKEIJI_1.Checked = True                   '　掲示板新規記事
            rbnRINGI_1.Checked = True                   '　稟議案件
            rbnWMAIL_1.Checked = True
            '　ユーザー設定から
            If lbxNotice.DataSource Is Nothing Then
                ' WinForms does not allow Items to be changed while a DataSource is bound, so a
                ' bound list is emptied by unbinding it and an unbound list by Items.Clear.
                lbxNotice.Items.Clear()
            Else
                lbxNotice.DataSource = Nothing
            End If
            If lbxUnNotice.DataSource Is Nothing Then
                lbxUnNotice.Items.Clear()
            Else
                lbxUnNotice.DataSource = Nothing
            End If

            'ローカルパソコン関連
            rbnFGDSD_FIL_1.Checked = True               '　ファイル自動同期しない
            rbnFGUPD_FIL_1.Checked = True

        Catch ex As Exception : Throw
        End Try
    End Sub

    ''' <summary>
    ''' メールアカウント関連のリソース開放
    ''' </summary>
    Private Sub ClearWebMailAccounts()
        ' In a single-line If, every statement after Then is conditional, so the Clear call and
        ' the reset to Nothing both run only when the collection exists. The list boxes are
        ' unbound between the two resets so neither stays bound to the released account data.
        If WebMailAccounts IsNot Nothing Then WebMailAccounts.Clear() : WebMailAccounts = Nothing
        lbxNotice.DataSource = Nothing
        lbxUnNotice.DataSource = Nothing
        If AccListSource IsNot Nothing Then AccListSource.Clear() : AccListSource = Nothing
    End Sub

    ''' <summary>
    ''' メインボタンの表示を更新
    ''' </summary>
    Private Sub DisplayUsablePages()
        ' This only reveals buttons and never hides one. If the selected button is no longer
        ' usable, the last usable button with a lower TabIndex is chosen instead. For example,
        ' with the selection at TabIndex 5 and usable buttons at 2 and 7, the one at 2 is chosen.
        ' If none qualifies, or nothing was selected, btn01_CMN is used.
        Try
            '　表示すべきボタンを最初に取得
            Dim activeBtn = PageIndexes.Keys.FirstOrDefault(Function(btn) btn.IsSelected)
            ' btn01_CMN is the final fallback passed to BtnXX_Click, so it has to be visible in
            ' every case.
            btn01_CMN.Visible = True    '　このボタンは常に表示
            '使用可能なボタンを表示
            UsablePlugins.Values.ToList.ForEach(Sub(btn) btn.Visible = True)

            '　選択中のボタンが使用可能でない場合、表示ボタンを更新
            If activeBtn IsNot Nothing AndAlso Not UsablePlugins.Values.Contains(activeBtn) Then
                ' 選択中のボタンより前にある末尾
                activeBtn = UsablePlugins.Values.OrderBy(Function(btn) btn.TabIndex) _
                                                .TakeWhile(Function(btn) btn.TabIndex < activeBtn.TabIndex) _
                                                .LastOrDefault
            End If
            'ボタン選択状態変更が発生する場合、表示を更新
            BtnXX_Click(If(activeBtn, btn01_CMN), New EventArgs)
            'ファイル管理ボタンの可否
            btnFileManager.Visible = IsLicenced
        Catch ex As Exception : Throw
        End Try
    End Sub

    ''' <summary>
    ''' アクティブ・非アクティブ切り替えメソッド
    ''' </summary>
    ''' <param name="isActive">アクティブ状態にする場合、true</param>
    Private Sub SwitchActiveStatus(isActive As Boolean)
        ' ResumeLayout sits in Finally so the suspended layout is resumed even when an exception
        ' is rethrown.
        Try
            SuspendLayout()
            '　アクティブの場合
            If isActive Then
                ' ShowInTaskbar recreates the window; Mono's X11 driver spins on that for this form, so
                ' the taskbar entry is switched on Windows only.
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then ShowInTaskbar = True        'タスクバーに表示
                Visible = True              '表示状態中なら意味がないが、
                If WindowState.Equals(FormWindowState.Minimized) Then WindowState = FormWindowState.Normal       '　最小化していた場合は中間化
                ' Form.Opacity is a fraction from 0 to 1, and values above 1 are clamped, so 100
                ' gives full opacity.
                Opacity = 100               '透明度を戻し
                Activate()                  '　で、アクティブ化
            Else
                ' Opacity goes to 0 before the form is minimized and hidden, so the minimize step
                ' is not seen on screen. On Windows the taskbar entry is removed as well.
                Opacity = 0                         '透明度を0に
                WindowState = FormWindowState.Minimized     '最小化してタスクバーにも表示しないように
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then ShowInTaskbar = False
                Me.Visible = False                  '表示状態を解除
            End If
        Catch ex As Exception : Throw
        Finally
            ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' フォームロック
    ''' </summary>
    Private Sub LockForm()
        ' LockForm and UnLockForm must be called in pairs, because the SuspendLayout here is
        ' balanced only by the ResumeLayout in UnLockForm.
        SuspendLayout()
        Enabled = False
        Cursor = Cursors.WaitCursor
        UseWaitCursor = True
    End Sub

    ''' <summary>
    ''' フォームロック解除
    ''' </summary>
    Private Sub UnLockForm()
        Enabled = True
        Cursor = Cursors.Default
        UseWaitCursor = False
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' コンテキストメニュー項目の有効・無効切り替え
    ''' </summary>
    ''' <param name="isEnabled">有効にする場合、true</param>
    Private Sub SetEnabledContextMenu(isEnabled As Boolean)
        ' Items are matched by reference. The feature entries need isEnabled, a licence and a
        ' loaded ConfigRow to be enabled, while their visibility depends only on the UsablePlugins
        ' keys. Shutdown stays enabled in every state, including the False passed during InitForm,
        ' so the application can still be exited.
        For Each tsm As ToolStripMenuItem In cmsMain.Items.OfType(Of ToolStripMenuItem)
            If tsm Is tsmAccessGs Then
                'トップメニュー　グループウェアにアクセス...
                tsm.Enabled = isEnabled AndAlso IsLicenced AndAlso ConfigRow IsNot Nothing
                '　このメニュー配下の場合
                For Each item As ToolStripMenuItem In tsm.DropDownItems.OfType(Of ToolStripMenuItem)
                    If item Is tsmAccessGs_CMN Then
                        item.Visible = True     'いつでも利用可
                    ElseIf item Is tsmAccessGs_SCH Then
                        item.Visible = UsablePlugins.ContainsKey("schedule")
                    ElseIf item Is tsmAccessGs_SML Then
                        item.Visible = UsablePlugins.ContainsKey("smail")
                    ElseIf item Is tsmAccessGs_CRC Then
                        item.Visible = UsablePlugins.ContainsKey("circular")
                    ElseIf item Is tsmAccessGs_BBS Then
                        item.Visible = UsablePlugins.ContainsKey("bulletin")
                    ElseIf item Is tsmAccessGs_RNG Then
                        item.Visible = UsablePlugins.ContainsKey("ringi")
                    ElseIf item Is tsmAccessGs_WML Then
                        item.Visible = UsablePlugins.ContainsKey("webmail")
                    End If
                Next
            ElseIf tsm Is tsmScreenSaver Then
                'トップメニュー　在席状況閲覧...
                tsm.Enabled = isEnabled AndAlso IsLicenced AndAlso ConfigRow IsNot Nothing
                tsm.Visible = UsablePlugins.ContainsKey("zaiseki")
            ElseIf tsm Is tsmActivateMain Then
                'トップメニュー　メイン画面を開く
                tsm.Enabled = isEnabled
            ElseIf tsm Is tsmOpenFileManager Then
                'トップメニュー　ファイル管理を開く
                tsm.Enabled = isEnabled AndAlso IsLicenced AndAlso ConfigRow IsNot Nothing
                tsm.Visible = UsablePlugins.ContainsKey("file")
            ElseIf tsm Is tsmShutdown Then
                'トップメニュー　CrossRideを終了
                tsm.Enabled = True
            End If
        Next
    End Sub

    'バルーン通知関連
    '　トースト（Windows 10以降）
    ''' <summary>
    ''' トースト　スケジュール
    ''' </summary>
    ''' <param name="item">通知発信元のスケジュールアイテム</param>
    Private Sub PushScheduleToast(item As LibraryCR.ScheduleItem)
        Try
            ' Any earlier toast with the same SID tag in the schedule group is removed first, so
            ' notifying the same schedule again replaces the old toast instead of stacking a
            ' second one.
            With ToastNotificationManagerCompat.History
                '　タグとグループを指定して削除
                .Remove(item.SID.ToString, ToastTag.Schedule.ToString)
            End With
            ' The path is made absolute so the logo Uri points at a full file path.
            Dim iconUri As New Uri(IO.Path.GetFullPath(TOAST_IMG_PATH_SCHEDULE))
            ' トーストボタンはデフォルトで閉じるボタンのみを表示する
            Dim builder As New ToastContentBuilder()
            ' The schedule fields are added as arguments, so the activation handler receives the
            ' item's data. StartTime and EndTime are stored with ToString, while the visible text
            ' uses the yyyy/MM/dd HH:mm:ss format.
            builder.
                AddAppLogoOverride(iconUri).
                AddArgument(TOAST_ARGUMENT_KEY_TYPE, CTypeDynamic(Of [Enum])(ToastTag.Schedule)).
                SetToastScenario(ToastScenario.Alarm).
                AddHeader(ToastTag.Schedule.ToString, "CrossRide スケジュール通知", New ToastArguments()).
                AddText(item.Title).
                AddText($"開始：{item.StartTime:yyyy/MM/dd HH:mm:ss}").
                AddText($"終了：{item.EndTime:yyyy/MM/dd HH:mm:ss}").
                AddButton(New ToastButtonDismiss("閉じる")).
                AddArgument("SID", item.SID).
                AddArgument("IsGroup", item.IsGroup).
                AddArgument("Title", item.Title).
                AddArgument("StartTime", item.StartTime.ToString).
                AddArgument("EndTime", item.EndTime.ToString).
                AddArgument("Note", item.Note).
                Show()
        Catch ex As Exception : Throw
        End Try
    End Sub

    '　バルーン　スケジュール
    ''' <summary>
    ''' バルーンチップ　スケジュール
    ''' </summary>
    ''' <param name="item">通知発信元のスケジュールアイテム</param>
    Private Sub BlowUpScheduleBalloon(item As LibraryCR.ScheduleItem, text As String, title As String)
        Try
            ' Same argument keys as PushScheduleToast, carried on the balloon's Tag; a click on the
            ' balloon passes them to the dialog.
            Dim args As New ToastArguments
            ' The keys and values match those in PushScheduleToast, so both notification paths
            ' hand the same argument set to their click handling.
            With args
                .Add(TOAST_ARGUMENT_KEY_TYPE, ToastTag.Schedule.ToString)
                .Add("SID", item.SID)
                .Add("IsGroup", item.IsGroup)
                .Add("Title", item.Title)
                .Add("StartTime", item.StartTime.ToString)
                .Add("EndTime", item.EndTime.ToString)
                .Add("Note", item.Note)
            End With
            ' Tag holds a single argument set, so each new balloon overwrites the previous one and
            ' a click carries only the latest schedule's data.
            nicNotify.Tag = args
            ' 10000 ms is the display time requested for the balloon.
            nicNotify.ShowBalloonTip(10000, title, text, ToolTipIcon.Info)
        Catch ex As Exception : Throw
        End Try
    End Sub

    ''' <summary>
    ''' スケジュール通知: a toast where the notification center is available, else a balloon tip
    ''' </summary>
    Private Sub ShowBubbleInfo(text As String, title As String, item As LibraryCR.ScheduleItem)
        ' The text and title are used only by the balloon path; the toast builds its text from the
        ' item itself.
        If AvailableToast Then
            PushScheduleToast(item)
        Else
            BlowUpScheduleBalloon(item, text, title)
        End If
    End Sub

End Class
End Namespace
