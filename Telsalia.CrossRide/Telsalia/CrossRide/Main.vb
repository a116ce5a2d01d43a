' Declares the main form's event-bound controls and the protected state the rest of the class
' reads and writes. The controls are custom radio button pairs with _1 and _0 suffixes, group
' boxes and layout panels, two list boxes with buttons, a context menu and three timers. The state
' holds the loaded config table, whose first row serves as the current configuration. It also
' holds dictionaries that map buttons to panels, plugin names to buttons and names to counts, and
' file paths built under the common system setting directory. Setting the config-changed flag
' keeps the save button's enabled state in step with it, so code that edits settings only needs to
' set that flag.
Imports Telsalia.LibraryCR
Namespace Telsalia.CrossRide
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these fields receive their events, and
    ''' assigning a different control to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents rbnKAIRA_1 As LibraryCR.CustomRadioButton
    Friend WithEvents rbnKAIRA_0 As LibraryCR.CustomRadioButton
    Friend WithEvents gbx06_BBS_01 As GroupBox
    Friend WithEvents tlp06_BBS_01 As TableLayoutPanel
    Friend WithEvents flpKEIJI As FlowLayoutPanel
    Friend WithEvents rbnKEIJI_1 As LibraryCR.CustomRadioButton
    Friend WithEvents rbnKEIJI_0 As LibraryCR.CustomRadioButton
    Friend WithEvents gbx07_RNG_01 As GroupBox
    Friend WithEvents tlp07_RNG_01 As TableLayoutPanel
    Friend WithEvents flpRINGI As FlowLayoutPanel
    Friend WithEvents rbnRINGI_1 As LibraryCR.CustomRadioButton
    Friend WithEvents rbnRINGI_0 As LibraryCR.CustomRadioButton
    Friend WithEvents gbx08_WML_01 As GroupBox
    Friend WithEvents tlp08_WML_01 As TableLayoutPanel
    Friend WithEvents gbxUnNotice As GroupBox
    Friend WithEvents gbxNotice As GroupBox
    Friend WithEvents flpWMAIL As FlowLayoutPanel
    Friend WithEvents rbnWMAIL_1 As LibraryCR.CustomRadioButton
    Friend WithEvents rbnWMAIL_0 As LibraryCR.CustomRadioButton
    Friend WithEvents btnRefreshList As Button
    Friend WithEvents btnNotice As Button
    Friend WithEvents lbxUnNotice As ListBox
    Friend WithEvents lbxNotice As ListBox
    Friend WithEvents tlpWMAIL_Func As TableLayoutPanel
    Friend WithEvents btnUnNotice As Button
    Friend WithEvents flpXXTUT3 As FlowLayoutPanel
    Friend WithEvents flpXXTUT2 As FlowLayoutPanel
    Friend WithEvents flpXXTUT1 As FlowLayoutPanel
    Friend WithEvents cmsMain As ContextMenuStrip
    Friend WithEvents tsmAccessGs As ToolStripMenuItem
    Friend WithEvents tsmAccessGs_CMN As ToolStripMenuItem
    Friend WithEvents tsmAccessGs_SCH As ToolStripMenuItem
    Friend WithEvents tsmAccessGs_SML As ToolStripMenuItem
    Friend WithEvents tsmAccessGs_CRC As ToolStripMenuItem
    Friend WithEvents tsmAccessGs_BBS As ToolStripMenuItem
    Friend WithEvents tsmAccessGs_RNG As ToolStripMenuItem
    Friend WithEvents tsmAccessGs_WML As ToolStripMenuItem
    Friend WithEvents tsmScreenSaver As ToolStripMenuItem
    Friend WithEvents tssSeparator_01 As ToolStripSeparator
    Friend WithEvents tsmActivateMain As ToolStripMenuItem
    Friend WithEvents tsmOpenFileManager As ToolStripMenuItem
    Friend WithEvents tsmShutdown As ToolStripMenuItem
    Friend WithEvents gbx09_FIL_01 As GroupBox
    Friend WithEvents rbnFGDSD_FIL_0 As LibraryCR.CustomRadioButton
    Friend WithEvents rbnFGDSD_FIL_1 As LibraryCR.CustomRadioButton
    Friend WithEvents gbxFGDSD_FIL_0 As GroupBox
    Friend WithEvents flpFGUPD_FIL As FlowLayoutPanel
    Friend WithEvents rbnFGUPD_FIL_1 As LibraryCR.CustomRadioButton
    Friend WithEvents rbnFGUPD_FIL_0 As LibraryCR.CustomRadioButton
    Friend WithEvents btnFileManager As Button
    ''' <summary>
    ''' These are Windows Forms timers, so their Tick events are raised on the UI thread and
    ''' handlers can update the controls above directly; ticks fire only while the form's message
    ''' loop is running.
    ''' </summary>
    Friend WithEvents timRefresh As System.Windows.Forms.Timer
    Friend WithEvents timSchedule As System.Windows.Forms.Timer
    Friend WithEvents timScreenSaver As System.Windows.Forms.Timer

#Region "Property"
    ''' <summary>
    ''' セッションの保持を行います。<br/>
    ''' フレームに推移するタイミングでCookieが空になるため、トレイに戻る時に保持しておきます。<br/>
    ''' </summary>
    Protected ReadOnly Property TokenManager As TokenManager

    ''' <summary>
    ''' ライセンス<br/>
    ''' </summary>
    Protected Property IsLicenced As Boolean

    ''' <summary>
    ''' コンフィグテーブル<br/>
    ''' </summary>
    Protected Property ConfigTable As Config.MainDataTable

    ''' <summary>
    ''' コンフィグデータ<br/>
    ''' </summary>
    Protected ReadOnly Property ConfigRow As Config.MainRow
        Get
            ' FirstOrDefault returns the first row, or Nothing when the table has no rows, so
            ' readers must check for Nothing; ConfigTable has to be assigned before this getter is
            ' read, or the call throws.
            Return ConfigTable.FirstOrDefault
        End Get
    End Property

    ''' <summary>
    ''' 予定コレクション<br/>
    ''' </summary>
    Protected ReadOnly Property ScheduleList As List(Of ScheduleItem)

    ''' <summary>
    ''' WebMailアカウントテーブル
    ''' </summary>
    Protected Property WebMailAccounts As DataTable

    ''' <summary>
    ''' アカウントリスト用データソース<br/>
    ''' </summary>
    Protected Property AccListSource As DataTable

    ''' <summary>
    ''' ButtonとPageの対応を表すディクショナリ<br/>
    ''' </summary>
    Protected ReadOnly Property PageIndexes As Dictionary(Of CustomButton, Panel)

    ''' <summary>
    ''' Buttonとプラグイン名の対応を示すディクショナリ<br/>
    ''' </summary>
    Protected ReadOnly Property UsablePlugins As Dictionary(Of String, CustomButton)

    ''' <summary>
    ''' ボタンとボタン使用回数の対応を示すディクショナリ<br/>
    ''' </summary>
    Protected ReadOnly Property RemindPlugins As Dictionary(Of String, Integer)

    ''' <summary>
    ''' ダウンロード処理実行ソフト<br/>
    ''' </summary>
    Protected ReadOnly Property DownloaderPath As String
        Get
            ' Path.Combine joins the directory and file name and adds a separator only when the
            ' directory lacks one; the path is rebuilt on every read, so it always follows the
            ' current DirSystemSetting.
            Return IO.Path.Combine(Gs_Cmn.DirSystemSetting, "Downloader.exe")
        End Get
    End Property

    ''' <summary>
    ''' ログインデータ格納XML<br/>
    ''' </summary>
    Protected ReadOnly Property DataXmlPath As String
        Get
            ' Built the same way as DownloaderPath and in the same directory, so it is also
            ' recomputed on each read.
            Return IO.Path.Combine(Gs_Cmn.DirSystemSetting, "GsCrossRide_Data.xml")
        End Get
    End Property

    ''' <summary>
    ''' GroupSession呼び出し用HTML<br/>
    ''' </summary>
    Protected ReadOnly Property KickHtmlPath As String
        Get
            ' Built the same way as the two paths above and in the same setting directory.
            Return IO.Path.Combine(Gs_Cmn.DirSystemSetting, "GroupSession.html")
        End Get
    End Property

    ''' <summary>
    ''' コンフィグが更新されたか<br/>
    ''' </summary>
    Protected Property ConfigChanged As Boolean
        Get
            ' Reads the backing field; the setter below is the only code in this file that writes
            ' it, which keeps the flag and the save button in step.
            Return _ConfigChanged
        End Get
        Set(value As Boolean)
            ' The shared Equals compares the two boxed Booleans by value; when the value is
            ' unchanged the setter returns here, so repeated assignments leave the button
            ' untouched.
            If Equals(_ConfigChanged, value) Then
                Return
            End If

            ' Example: starting from False, setting True stores True and enables the save button,
            ' setting True again returns early at the check above, and setting False stores False
            ' and disables the button.
            _ConfigChanged = value
            btnSave.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' 再認証が必要か<br/>
    ''' </summary>
    Protected Property RequireReAuthentication As Boolean

    ''' <summary>
    ''' 終了処理中か<br/>
    ''' </summary>
    Protected Property IsClosing As Boolean

    ''' <summary>
    ''' クリックした座標を保持<br/>
    ''' </summary>
    Protected Property MousePoint As Point

    ''' <summary>
    ''' 任意開始メッセージ制御<br/>
    ''' </summary>
    Protected Property MessageInfo As MessageBoxEx

    ''' <summary>
    ''' スクリーンセーバー稼働判定<br/>
    ''' </summary>
    Protected Property IsScreenSaverRunning As Boolean

    ''' <summary>
    ''' 更新を行っている最中か<br/>
    ''' </summary>
    Protected Property IsBusyRefresh As Boolean

    ''' <summary>
    ''' 前回の確認時刻<br/>
    ''' </summary>
    Protected Property LastCheckTime As Date

    ''' <summary>
    ''' スケジュールを通知中のダイアログリスト<br/>
    ''' </summary>
    Protected ReadOnly Property ScheduleDialogs As List(Of ScheduleDialog)

    ''' <summary>
    ''' リマインダー
    ''' </summary>
    Protected Property ReminderInfo As ReminderDialog

    ''' <summary>
    ''' ファイル管理ツール
    ''' </summary>
    Protected Property FileConsole As FileManager

    ''' <summary>
    ''' 通知センター使用可否
    ''' </summary>
    Protected ReadOnly Property AvailableToast As Boolean
#End Region
End Class
End Namespace
