' Main window of a tray-resident client, covering its construction, startup and shutdown. The
' constructor resolves the updater executable path from the command line, the registry or a
' default. It also builds the credential data file and HTML file paths and passes the data file
' path to the token manager. Load resets process priority, matches panel colours to the background
' image, deactivates the form and runs LF_INIT. It then starts the data initialisation on a worker
' task and continues on the UI thread. FormClosing stops timers, may record a logout status on
' Windows shutdown, deletes temporary files and releases data tables, child forms and the token
' manager. The flags m_blnLoad, m_blnClosing and m_intLicenseFLG gate the close prompt and the
' tray double-click.
Option Explicit On
Option Strict On

Imports Microsoft.Win32
Imports System.IO

Namespace TELSALIA.CrossRide
Partial Public Class CMNF0001
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that Handles clauses in this class can bind to their
    ''' events.
    ''' </summary>
    Friend WithEvents rbnSMAILOFF As System.Windows.Forms.RadioButton
    Friend WithEvents btnVersion As System.Windows.Forms.Button
    Friend WithEvents MenuItem_Brow_Main As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Sched As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Smail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Kaira As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Keiji As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Ringi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOSProxy_Add As System.Windows.Forms.Label
    Friend WithEvents lblOSProxy_Port As System.Windows.Forms.Label
    Friend WithEvents lblGSNAM As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MenuItem_Brow_Wmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbpWMAIL As System.Windows.Forms.TabPage
    Friend WithEvents pbxWMAIL As System.Windows.Forms.PictureBox
    Friend WithEvents lbxWMAIL_NON As System.Windows.Forms.ListBox
    Friend WithEvents grpWMAIL_NON As System.Windows.Forms.GroupBox
    Friend WithEvents btnWMAIL_ADD As System.Windows.Forms.Button
    Friend WithEvents btnWMAIL_DEL As System.Windows.Forms.Button
    Friend WithEvents grpWMAIL_YES As System.Windows.Forms.GroupBox
    Friend WithEvents lbxWMAIL_YES As System.Windows.Forms.ListBox
    Friend WithEvents btnGetAcc As System.Windows.Forms.Button
    Friend WithEvents grpWMAIL As System.Windows.Forms.GroupBox
    Friend WithEvents rbnWMAILOFF As System.Windows.Forms.RadioButton
    Friend WithEvents rbnWMAILON As System.Windows.Forms.RadioButton
    Friend WithEvents MenuItem_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSETTEI As System.Windows.Forms.Panel
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents tbpFILES As System.Windows.Forms.TabPage
    Friend WithEvents pnlTabIcon As System.Windows.Forms.Panel
    Friend WithEvents pbxFILES As System.Windows.Forms.PictureBox
    Friend WithEvents grpFILEU As System.Windows.Forms.GroupBox
    Friend WithEvents rbnFILEUOFF As System.Windows.Forms.RadioButton
    Friend WithEvents rbnFILEUON As System.Windows.Forms.RadioButton
    Friend WithEvents btnFILEF As System.Windows.Forms.Button
    Friend WithEvents rbnFILEUUN As System.Windows.Forms.RadioButton
    Friend WithEvents rbnFILEUUP As System.Windows.Forms.RadioButton
    Friend WithEvents grpFILEUP As System.Windows.Forms.GroupBox
    Friend WithEvents bgwGTDAT As System.ComponentModel.BackgroundWorker

#Region " tokenmanager定義 "

    '--- ローカル変数 --------
    Private _TokenManager As New clsTokenManager With {.Owner = Me, .CR_Version = CR_VERSION, .IsUpdateXML = True}  ' フォルダパス設定を保持
    '************************************************************************************************
    '* 機能      ： フォルダパス設定を取得する
    '* 説明      ： ・なし
    '* 返り値    ： フォルダパス設定
    '************************************************************************************************
    Public ReadOnly Property TokenManager() As clsTokenManager
        '----------------------------
        Get

            ' Returns the single instance created at field initialisation, so every caller shares
            ' one object. The constructor sets its SettingXMLPath, and FormClosing disposes it.
            Return _TokenManager

        End Get

    End Property

#End Region

#Region " フィールド定義 "
    ''' <summary>
    ''' Read as the gate for the close confirmation, the shutdown status update and the tray
    ''' double-click. Until it is True, none of them act.
    ''' </summary>
    Private m_blnLoad As Boolean = False   ' Form_Load終了フラグ
    Private m_blnUserInfo As Boolean = False  ' ユーザ情報取得済フラグ
    Private m_blnChangeData As Boolean = False ' 表示データ変更フラグ
    Private m_blnFormSet As Boolean = False ' フォームサイズ設定フラグ
    ''' <summary>
    ''' Set back to False when the user cancels a close. The tray double-click reactivates the form
    ''' only while this is False.
    ''' </summary>
    Private m_blnClosing As Boolean = False ' 終了処理中フラグ
    Private m_blnChangeWebMail As Boolean = False ' WebMail表示更新フラグ
    Private m_blnRequireAuth As Boolean = False ' Proxy認証要求フラグ
    Private m_strOSProxy As String = String.Empty ' OSProxy
    ''' <summary>
    ''' Pointer position used as the drag origin in MouseMove. Each move shifts the form by the
    ''' pointer's offset from this point.
    ''' </summary>
    Private m_objMousePoint As Point                ' マウス捕捉位置保管用
    ''' <summary>
    ''' Supplies the logout-time status, comment flag and comment written when Windows shuts down.
    ''' If it is Nothing, that update is skipped.
    ''' </summary>
    Private m_drwMainInfo As dsMainInfo.MainInfoRow = Nothing        ' メイン情報用DataRow
    Private m_strUpdEXEPath As String = String.Empty ' CrossRide.Updex.exeパス
    Private m_strDatFilePath As String = String.Empty ' gsuserinfo.datファイルパス
    Private m_strGS2HTMLPath As String = String.Empty '(2.0.2追加)gs2.htmlファイルパス
    Private m_ExistsTask As Boolean = False ' (1.4.0)常駐先タスク起動フラグ
    Private m_intUserID As Integer = -1         ' ユーザーID
    Private m_strUserNM As String = String.Empty    ' ユーザー名
    Private m_strUserNM_Test As String = String.Empty    ' ユーザー名
    ''' <summary>
    ''' A value of 0 suppresses the close prompt and the shutdown status update. The initial -1
    ''' counts as non-zero, so both are allowed.
    ''' </summary>
    Private m_intLicenseFLG As Integer = -1     ' GS認証状態
    Private m_intLicenseFLG_Test As Integer = -1     ' GS認証状態
    Private m_blnScreenSaver_Kido As Boolean = False ' スクリーンセーバー起動フラグ
    Private m_strBLN_MSG As String = String.Empty
    Private m_intSMAIL_Cnt As Integer = 0
    Private m_intCIRCL_Cnt As Integer = 0
    Private m_intKEIJI_Cnt As Integer = 0
    Private m_intRINGI_Cnt As Integer = 0
    Private m_intWMAIL_Cnt As Integer = 0
#End Region

#Region " コンストラクタ "

    '************************************************************************************************
    '* 機能      ： コンストラクタ
    '* 説明      ： なし
    '* 返り値    ： なし
    '************************************************************************************************
    Public Sub New()

        '-- フィールド初期化 -----
        Call Me.InitializeComponent()

        '※重要※
        '･InstallPath取得はバックグラウンド処理に移行しない特定又は、大半の処理で必要になる情報と判断
        '･但し、InstallPathはローカル変数の為、情報刷新の場合は再取得が必須
        '･また重複プロセス起動時及び終了時にも必須(すでに起動している他プロセスの再取得・メモリ殺し対応)
        'CrossRide.Updexe.exeパス取得
        Dim localMachine32 As String = "software\obdenor\crossride"
        ' The key under Wow6432Node is opened only when the plain key is absent, which covers a
        ' 32-bit install registered under the 64-bit view.
        Dim localMachine64 As String = "software\wow6432node\obdenor\crossride"

        ' The key stays open until the end of the constructor and is closed there. It stays
        ' Nothing when a command-line path is used.
        Dim rk As RegistryKey = Nothing
        Dim strInstallPath As String = String.Empty

        ' コマンド実行時の引数からInstallPathの取得を試みる
        Dim cmds As String() = Environment.GetCommandLineArgs()
        ' Element 0 of GetCommandLineArgs is the program itself, so a length above 1 means at
        ' least one argument was passed. The first argument is then taken verbatim as the updater
        ' path, and the registry is not read.
        If cmds.Length > 1 Then
            ' コマンドラインに渡されたパスを利用する場合
            m_strUpdEXEPath = cmds(1)
        Else
            ' 32bit OSを考慮してレジストリの取得を行う
            rk = Registry.LocalMachine.OpenSubKey(localMachine32, False)
            If (rk Is Nothing) Then
                ' 該当キーがnullであれば 64bit用レジストリの取得を試みる
                rk = Registry.LocalMachine.OpenSubKey(localMachine64, False)
            End If
            ' If neither registry key exists, the path falls back to the updater folder and
            ' executable under Program Files.
            If (rk Is Nothing) Then
                ' レジストリが存在しない場合、デフォルトパスを設定
                m_strUpdEXEPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), UPDATE_DIRE, UPDATE_EXE)
            Else
                ' レジストリのInstallPathを使用する
                strInstallPath = Convert.ToString(rk.GetValue("InstallPath", String.Empty))
                ' If InstallPath is missing, GetValue returns an empty string. Path.Combine then
                ' yields just UPDATE_EXE, which is a relative name.
                m_strUpdEXEPath = Path.Combine(strInstallPath, UPDATE_EXE)
            End If
        End If


        'gsuserinfo.datファイルパス取得(1.3.3以降)
        '(2.0.2固定値から共通関数取得へ変更)
        m_strDatFilePath = Path.Combine(clsCOMMON.SystemSettingFolder, GS_CRDTFILE)

        '(2.0.2追加)gs2.htmlファイルパス取得
        m_strGS2HTMLPath = Path.Combine(clsCOMMON.SystemSettingFolder, GS_HTMLFILE)

        '(2.0.0)tokenmanagerフォルダパス設定を追加
        '★必ずm_strDatFilePathの設定後にTokenManagerプロパティへ設定しておくこと！
        TokenManager.SettingXMLPath = m_strDatFilePath

        ' Releases the registry handle opened earlier in this constructor. Only InstallPath was
        ' read from it, and that value is already copied.
        If Not rk Is Nothing Then
            rk.Close()
            rk = Nothing
        End If

    End Sub

#End Region

#Region " フォームイベント定義 "

    '************************************************************************************************
    '* 機能      ： フォーム読込時処理
    '* 説明      ： ・マウスポインタ変更
    '*             ・フォームの初期化
    '* 返り値    ： なし
    '************************************************************************************************
    Private Sub CMNF0001_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'CrossRideをRealtimeプロセスで実行した場合にシャットダウン処理が行われない不具合の対応(1.4.0)
            Dim objPROCESS As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess()
            Dim objPriority As System.Diagnostics.ProcessPriorityClass = objPROCESS.PriorityClass

            ' The priority is forced to Normal whatever class the process was started with. The
            ' earlier value read into objPriority is not restored.
            objPROCESS.PriorityClass = System.Diagnostics.ProcessPriorityClass.Normal

            '(1.4.0)透過点を左上から設定へ変更
            pnlTabIcon.BackColor = My.Resources.CMNF_background.GetPixel(pnlSETTEI.Location.X, pnlSETTEI.Location.Y)
            ' Both panels take the colour of the background bitmap pixel at pnlSETTEI's location,
            ' so they blend with the image there. If that location lies outside the bitmap,
            ' GetPixel throws and the Catch below logs it.
            pnlSETTEI.BackColor = My.Resources.CMNF_background.GetPixel(pnlSETTEI.Location.X, pnlSETTEI.Location.Y)

            ' The form is deactivated before initialisation. It is reactivated later through
            ' LF_FormActive(True), for example on a tray double-click.
            LF_FormActive(False)

            ' When LF_INIT returns False, loading stops here and the background data task is never
            ' started.
            If Not LF_INIT() Then Exit Sub

            ' LF_GSData_Init runs on a thread-pool task. FromCurrentSynchronizationContext is
            ' captured here on the UI thread, so LS_GSData_Init_After runs on that thread and may
            ' touch controls. Exceptions thrown inside the task are not caught by this Try.
            Task.Factory.StartNew(Of Boolean)(AddressOf LF_GSData_Init).ContinueWith(AddressOf LS_GSData_Init_After, TaskScheduler.FromCurrentSynchronizationContext())

        Catch ex As Exception
            ' Load errors are logged rather than rethrown, so the form still appears even if
            ' initialisation failed part way.
            Call clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)

        End Try

    End Sub

    '************************************************************************************************
    '* 機能      ： フォームのドラッグ時にLocationを変更する
    '* 説明      ： なし
    '* 返り値    ： なし
    '************************************************************************************************
    Private Sub CMNF0001_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, pbxTitle.MouseMove

        ' Only a left-button drag moves the form. This handler serves both the form and pbxTitle.
        If e.Button.Equals(MouseButtons.Left) Then
            ' Example: the form is at (100,100), the captured point is (10,10) and the pointer is
            ' at (15,12). The form moves to (105,102).
            Me.Location = New Point(Me.Location.X + e.X - m_objMousePoint.X, Me.Location.Y + e.Y - m_objMousePoint.Y)
        End If

    End Sub

    '************************************************************************************************
    '* 機能      ： フォームのクローズ時に終了処理を行う
    '* 説明      ： なし
    '* 返り値    ： なし
    '************************************************************************************************
    Private Sub CMNF0001_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            'クローズの要因によって分岐を行う
            Select Case e.CloseReason

                ' On a user close, the prompt appears only after loading has finished and while
                ' the licence flag is non-zero. Choosing Cancel clears m_blnClosing, cancels the
                ' event and returns before any cleanup runs. Close reasons other than the two
                ' cases here skip straight to the file and object cleanup below.
                Case Windows.Forms.CloseReason.UserClosing
                    'ユーザーによるクローズ
                    '********** イベントキャンセル **********
                    If m_blnLoad AndAlso (Not m_intLicenseFLG.Equals(0)) AndAlso _
                       clsCOMMON.ShowMessageBox(Me, "終了してもよろしいですか？", _
                                                "確認ダイアログ", _
                                                MessageBoxIcon.Question, _
                                                MessageBoxButtons.OKCancel).Equals(Windows.Forms.DialogResult.Cancel) Then
                        m_blnClosing = False
                        e.Cancel = True
                        Exit Sub
                    End If
                    '********** /イベントキャンセル **********
                    '(1.6.0)追加
                    NotifyIcon.Visible = False


                    '各種タイマーをDispose
                    If (Not timGTDAT Is Nothing) Then timGTDAT.Stop() : timGTDAT.Dispose() : timGTDAT = Nothing
                    ' Each timer is stopped, disposed and set to Nothing. The Nothing check means
                    ' a later pass skips timers that are already gone.
                    If (Not timSAVER Is Nothing) Then timSAVER.Stop() : timSAVER.Dispose() : timSAVER = Nothing
                    '(1.7.0)スケジュールタイマー追加
                    If (Not (timSCHED) Is Nothing) Then timSCHED.Stop() : timSCHED.Dispose() : timSCHED = Nothing

                ' On a Windows shutdown there is no prompt. The same timers are torn down, and
                ' then a status update may be sent.
                Case Windows.Forms.CloseReason.WindowsShutDown
                    'Windows MSG_WM_QUERYENDSESSION (1.4.0)

                    '(1.6.0)追加
                    NotifyIcon.Visible = False

                    '各種タイマーをDispose
                    If (Not timGTDAT Is Nothing) Then timGTDAT.Stop() : timGTDAT.Dispose() : timGTDAT = Nothing
                    If (Not timSAVER Is Nothing) Then timSAVER.Stop() : timSAVER.Dispose() : timSAVER = Nothing
                    '(1.7.0)スケジュールタイマー追加
                    If (Not (timSCHED) Is Nothing) Then timSCHED.Stop() : timSCHED.Dispose() : timSCHED = Nothing

                    '(1.3.3)WindowsShutDown時だけ滞留コメント
                    If m_blnLoad AndAlso (Not m_intLicenseFLG.Equals(0)) AndAlso (Not m_drwMainInfo Is Nothing) Then
                        '常駐フラグ取得(1.3.3) 1:常駐 0:非常駐
                        If m_drwMainInfo.DMA_LOGOUT.Equals(1) Then
                            ' Runs only when DMA_LOGOUT is 1. It passes the logout-time status,
                            ' comment flag and comment from the main info row to
                            ' LF_Zaiseki_Update_Before.
                            Call LF_Zaiseki_Update_Before(New argZaiseki With {.Status = m_drwMainInfo.DMA_KBZAI_LOU.GetHashCode, _
                                                                              .FgComm = m_drwMainInfo.DMA_FGCOM_LOU.GetHashCode, _
                                                                              .Comment = m_drwMainInfo.DMA_NMCOM_LOU})
                        End If
                    End If

            End Select

            '(2.0.2)gs2.htmlファイルがあれば削除
            Try
                ' Any exception from this check or delete is discarded by the empty Catch, so the
                ' remaining cleanup still runs.
                If File.Exists(m_strGS2HTMLPath) Then
                    File.Delete(m_strGS2HTMLPath)
                End If
            Catch ex As Exception

            End Try

            '各一時ファイルを削除
            Call clsCOMMON.DeleteTempFileFolder()

            '保持オブジェクト初期化
            If Not m_drwMainInfo Is Nothing Then : m_drwMainInfo = Nothing : End If
            ' Each data table is disposed and cleared only if it exists, so tables that were never
            ' loaded are skipped.
            If Not m_dtbSCHED01 Is Nothing Then : m_dtbSCHED01.Dispose() : m_dtbSCHED01 = Nothing : End If
            If Not m_dtbSCHED02 Is Nothing Then : m_dtbSCHED02.Dispose() : m_dtbSCHED02 = Nothing : End If
            If Not m_dtbPLUGIN Is Nothing Then : m_dtbPLUGIN.Dispose() : m_dtbPLUGIN = Nothing : End If
            If Not m_dtbPLUGIN_Chk Is Nothing Then : m_dtbPLUGIN_Chk.Dispose() : m_dtbPLUGIN_Chk = Nothing : End If
            If Not m_dtbWMAIL Is Nothing Then : m_dtbWMAIL.Dispose() : m_dtbWMAIL = Nothing : End If

            'スケジュールフォームインスタンスがあればClose処理を行う
            If Not m_frmSCHF0001 Is Nothing Then
                Dim objSCHF0001 As SCHF0001
                ' Each schedule form is closed and disposed. Setting the loop variable to Nothing
                ' affects only that local variable, not the entries in the collection.
                For Each objSCHF0001 In m_frmSCHF0001
                    objSCHF0001.Close()
                    objSCHF0001.Dispose()
                    objSCHF0001 = Nothing
                Next objSCHF0001
            End If


            '2015/4/30 System.ExecutionEngineException防止
            If Not m_frmSCHF0002 Is Nothing Then
                ' The form is closed, disposed and its reference cleared, so no handle to it
                ' outlives the main form.
                m_frmSCHF0002.Close()
                m_frmSCHF0002.Dispose()
                m_frmSCHF0002 = Nothing
            End If


            '2015/4/30 System.ExecutionEngineException防止
            If Not m_frmMDKF0001 Is Nothing Then
                m_frmMDKF0001.Close()
                m_frmMDKF0001.Dispose()
                m_frmMDKF0001 = Nothing
            End If

            'ファイルフォームインスタンスがあればClose処理を行う
            If Not m_frmFILF0001 Is Nothing Then
                ' This form is only closed here; its reference is neither disposed nor cleared.
                m_frmFILF0001.Close()
            End If

            If Not m_frmVERINFO Is Nothing Then
                ' The version and licence form references are dropped without calling Close or
                ' Dispose.
                m_frmVERINFO = Nothing
            End If

            '2015/4/30 System.ExecutionEngineException防止
            If Not m_frmLICINFO Is Nothing Then
                m_frmLICINFO = Nothing
            End If

            '2015/4/30 System.ExecutionEngineException防止
            If Not m_frmMSGINFO Is Nothing Then
                ' The message form is closed, disposed and cleared in the same way as the schedule
                ' forms.
                m_frmMSGINFO.Close()
                m_frmMSGINFO.Dispose()
                m_frmMSGINFO = Nothing
            End If

            ' Point is a structure, so assigning Nothing resets it to (0,0).
            m_objMousePoint = Nothing

            '(2.0.0)TokenManagerをdispose
            TokenManager.Dispose()

        Catch ex As Exception
            ' Any failure during cleanup is logged, and the close goes ahead without being
            ' cancelled.
            Call clsCOMMON.WriteLog(ex, clsCOMMON.Log_Type.Output_EXCEPTION)

        End Try

    End Sub

    Private Sub CMNF0001_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Writes a debug log entry once the form has finished closing, after FormClosing has
        ' completed.
        Call clsCOMMON.WriteLog("FormClosed", clsCOMMON.Log_Type.Output_Debug)
    End Sub

    '************************************************************************************************
    '* 機能      ： タスクトレイのダブルクリックイベント
    '* 説明      ： なし
    '* 返り値    ： なし
    '************************************************************************************************
    Private Sub NotifyIcon_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon.DoubleClick
        ' Double-clicks are ignored while a close is in progress and also before loading has
        ' completed.
        If Not m_blnClosing Then
            '初期化完了フラグがtrueの場合のみ
            If Not m_blnLoad Then Exit Sub
            LF_FormActive(True)
        End If
    End Sub

#End Region

End Class
End Namespace
