' Shared helpers for a Windows Forms client: folder paths under the executable's directory, a
' daily text log with rotation and a reader that pulls back the latest warning or error, a
' self-submitting HTML page for token login, default-browser lookup from the registry, and message
' dialogs built on MSGINFO. The shared constructor fixes the folder paths once, before any shared
' member is used. WriteLog and GetLastLog share the tag strings and the file-name pattern, so
' changing either affects both. The ShowMessageBox overloads funnel into two implementations: one
' always creates and disposes a dialog, the other can append text to a dialog the caller already
' holds.
Imports Microsoft.Win32

Namespace TELSALIA.CrossRide

    ''' <summary>
    '''   GroupSession CrossRide 共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class clsCOMMON


        ''' <summary>
        '''   ログの出力タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Log_Type As Integer
            ''' <summary>Debug</summary>
            Output_Debug = 0
            ''' <summary>Info</summary>
            Output_Info = 1
            ''' <summary>Warning</summary>
            Output_Warning = 2
            ''' <summary>Error</summary>
            Output_Error = 3
            ''' <summary>Exception</summary>
            Output_EXCEPTION = 4
        End Enum

        ''' <summary>
        '''   ファイルサイズの単位
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum FileSizeUnit As Integer
            ''' <summary>バイト</summary>
            B = 0
            ''' <summary>キロバイト</summary>
            KB = 1
            ''' <summary>メガバイト</summary>
            MB = 2
            ''' <summary>ギガバイト</summary>
            GB = 3
        End Enum

        ''' <summary>設定ファイル用フォルダ名称(ベース部分/メインアプリケーション部)</summary>
        Private Const GS2_SYSFOLDER As String = "GroupSession Cross Ride"
        ''' <summary>ログファイル名称(ベース部分)</summary>
        Private Const GS2_LOGFILE As String = "GSCrossRide_"
        ''' <summary>ログフォルダ名称</summary>
        Private Const LOGDIRE_NAME As String = "Log"
        ''' <summary>一時フォルダ名称</summary>
        Private Const TMPFILE_NAME As String = "temp_file"
        ''' <summary>共通処理URL</summary>
        Private Const KYOTU_URL As String = "common/cmn001.do"

        'ログ出力時 文字列
        ''' <summary>ログ（デバッグ）</summary>
        Private Const LOG_DEBUG As String = " [ DEBUG ]"
        ''' <summary>ログ（情報）</summary>
        Private Const LOG_INFO As String = " [ INFO  ]"
        ''' <summary>ログ（警告）</summary>
        Private Const LOG_WARNING As String = " [ WARNING ]"
        ''' <summary>ログ（エラー）</summary>
        Private Const LOG_ERROR As String = " [ ERROR ]"

        ' <summary> 現在の実行環境 </summary>
        Private Shared _SystemSettingFolder As String = String.Empty
        ''' <summary>
        ''' The "Log" subfolder of the startup directory; WriteLog and GetLastLog treat an empty
        ''' value as logging switched off.
        ''' </summary>
        Private Shared _SystemLogFolder As String = String.Empty
        ''' <summary>
        ''' Path of the day's log file. It is empty until the first WriteLog call and is rebuilt on
        ''' every call, so a date change moves writing to a new file. LF_LogFile_Delete compares
        ''' against it so that it never deletes the file being written.
        ''' </summary>
        Private Shared _SystemLogFilePath As String


        ''' <summary>
        ''' Runs once before any shared member is used. The settings folder is simply the
        ''' executable's directory, so the log and temp folders move with the installation.
        ''' </summary>
        Shared Sub New()
            SystemLogFilePath = String.Empty
            _SystemSettingFolder = System.Windows.Forms.Application.StartupPath
            _SystemLogFolder = System.IO.Path.Combine(_SystemSettingFolder, LOGDIRE_NAME)
        End Sub


        ''' <summary>
        ''' Also the parent of the temp folder built by LF_GetTempFolder.
        ''' </summary>
        Public Shared ReadOnly Property SystemSettingFolder() As String
            Get
                Return _SystemSettingFolder
            End Get
        End Property

        Protected Shared ReadOnly Property SystemLogFolder() As String
            Get
                Return _SystemLogFolder
            End Get
        End Property
        ''' <summary>
        ''' Protected, so derived classes can read or overwrite the current log path; WriteLog
        ''' rebuilds it on each call regardless.
        ''' </summary>
        Protected Shared Property SystemLogFilePath() As String
            Get
                Return _SystemLogFilePath
            End Get
            Set(ByVal value As String)
                _SystemLogFilePath = value
            End Set
        End Property

        ''' <summary>
        ''' URL プロトコルコンボボックス定数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property ProtocolSource As String()
            Get
                Return New String() {"http://", "https://"}
            End Get
        End Property

        ''' <summary>
        ''' プロセス起動情報取得
        ''' </summary>
        ''' <param name="p_strActionURL">待ち受け用URL</param>
        ''' <param name="p_strAppPath">URL起動用アプリケーション パス</param>
        ''' <returns>プロセス起動情報</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPSInfo(ByVal p_strActionURL As String, ByVal p_strAppPath As String) As ProcessStartInfo
            Dim objPSInfo As ProcessStartInfo = Nothing

            Try

                objPSInfo = New ProcessStartInfo
                objPSInfo.FileName = p_strAppPath
                ' The working directory is the folder of the executable path; a bare file name
                ' with no directory part gives an empty string here.
                objPSInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(objPSInfo.FileName)
                ' The URL is wrapped in double quotes so that spaces in it do not split it into
                ' several command-line arguments.
                objPSInfo.Arguments = """" & p_strActionURL & """"

            Catch ex As Exception

                '起動情報を構築できなかった場合
                If objPSInfo IsNot Nothing Then
                    objPSInfo = Nothing
                End If

                ' Rethrowing keeps the original stack trace, and the caller never receives a
                ' partly filled object.
                Throw

            End Try

            Return objPSInfo
        End Function

        ''' <summary>
        ''' HTML生成
        ''' </summary>
        ''' <param name="p_strActionURL">待ち受け用URL</param>
        ''' <param name="p_strGSBaseURL">GSルートURL</param>
        ''' <param name="p_strUSRID">アカウントID</param>
        ''' <param name="p_strTOKEN">ログイントークン情報</param>
        ''' <param name="p_strMidHTMLPath">作成するHTML情報</param>
        ''' <remarks></remarks>
        Public Shared Sub CreateActionHTML(ByVal p_strActionURL As String, ByVal p_strGSBaseURL As String _
                                           , ByVal p_strUSRID As String, ByVal p_strTOKEN As String, ByVal p_strMidHTMLPath As String)
            Dim sb As System.Text.StringBuilder = Nothing

            Try
                sb = New System.Text.StringBuilder

                ' The page declares HTML 4.01 and has a script that submits the first form as soon
                ' as the body loads, so opening the file in a browser immediately posts the login
                ' fields.
                sb.Append("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & Environment.NewLine)
                sb.Append("<html lang=""ja"">" & Environment.NewLine)

                sb.Append("<head>" & Environment.NewLine)
                sb.Append("<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"">" & Environment.NewLine)
                sb.Append("<meta http-equiv=""Content-Script-Type"" content=""text/javascript"">" & Environment.NewLine)
                sb.Append("<meta http-equiv=""Content-Style-Type"" content=""text/css"">" & Environment.NewLine)
                sb.Append("<title>[Group Session]</title>" & Environment.NewLine)
                sb.Append("<script type=""text/javascript"">" & Environment.NewLine)
                sb.Append("function testsubmit(){" & Environment.NewLine)
                sb.Append("document.forms[0].submit();" & Environment.NewLine)
                sb.Append("return false;" & Environment.NewLine)
                sb.Append("}" & Environment.NewLine)
                sb.Append("</script>" & Environment.NewLine)
                sb.Append("<body onLoad=""testsubmit()"">" & Environment.NewLine)

                ' The form and field names must match what the server's common action expects: CMD
                ' set to tokenLogin, plus the user id, the login token and the target url to open
                ' after login.
                sb.Append("<form method=""post"" name=""cmn001"" action=""")
                ' Path.Combine inserts a backslash when the base URL lacks a trailing separator,
                ' and Replace turns every backslash into a slash. Example: a base ending in "app"
                ' gives "app\common/cmn001.do" and then "app/common/cmn001.do"; a base already
                ' ending in "/" is joined with no extra separator.
                sb.Append(System.IO.Path.Combine(p_strGSBaseURL, KYOTU_URL).Replace("\", "/") & """>" & Environment.NewLine)

                sb.Append("<input type=""hidden"" name=""CMD"" value=""tokenLogin"">" & Environment.NewLine)
                sb.Append("<input type=""hidden"" name=""cmn001Userid"" value=""" & p_strUSRID & """>" & Environment.NewLine)
                sb.Append("<input type=""hidden"" name=""cmn001Token"" value=""" & p_strTOKEN & """>" & Environment.NewLine)
                sb.Append("<input type=""hidden"" name=""url"" value=""" & p_strActionURL & """>" & Environment.NewLine)

                sb.Append("</form>" & Environment.NewLine)

                sb.Append("</body>" & Environment.NewLine)
                sb.Append("</html>")

                '１度でもファイルに書いておかないと路線検索一覧で open できない・・・
                Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(p_strMidHTMLPath)
                    ' A StreamWriter built from just a path overwrites any existing file and
                    ' writes UTF-8, which matches the charset declared in the meta tag.
                    sw.Write(sb.ToString)
                End Using

            Catch ex As Exception

                ' Rethrown unchanged; the Finally block still runs first.
                Throw

            Finally

                If sb IsNot Nothing Then
                    sb = Nothing
                End If

            End Try

        End Sub

        ''' <summary>
        ''' デフォルトブラウザ 文字列取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultBrowser() As String
            ' Result is the lowercased executable path associated with the http protocol, or an
            ' empty string when no association is found.
            Dim strBrowsersPath As String = String.Empty

            Try
                ' ################################################################################
                ' ＜基本情報＞
                ' デフォルトブラウザが設定されているレジストリのキーのパスは以下の通り。
                ' HKEY_CLASSES_ROOT\http\shell\open\command ="デフォルト ブラウザのパス" "%1"
                ' この値を取得すれば、デフォルトブラウザを簡単に取得する事が出来る。
                ' レジストリキーの文字列より、実行ファイル(.exe)のパスを取り出す。
                ' また、プロトコルに関連付けられたソフトを探す場合は shell\open\command の部分のキーを
                ' 以下のように置き換えればよい。
                ' HTTP:HTTP\shell\open\command 
                ' MMS:mms\shell\open\command
                ' FTP:ftp\shell\open\command
                ' NEWS:news\shell\open\command
                ' TEL:tel\shell\open\command   
                ' #################################################################################

                ' HTTPプロトコルが関連付けられている実行ファイルパスを取得
                Dim objRegKEY As RegistryKey = Nothing
                Dim strRegKey As String = String.Empty
                Dim strBrowsers As String = String.Empty
                ' Opened read-only under HKEY_CLASSES_ROOT, which combines machine-wide and
                ' per-user class registrations.
                strRegKey = "http\shell\open\command"
                objRegKEY = Registry.ClassesRoot.OpenSubKey(strRegKey, False)

                ' キーが存在していたら
                If objRegKEY IsNot Nothing Then
                    ' キー値が null または DBNull だと例外発生
                    If Object.Equals(objRegKEY.GetValue(""), DBNull.Value).Equals(False) AndAlso _
                            Object.Equals(objRegKEY.GetValue(""), Nothing).Equals(False) Then

                        ' プロトコルの関連付けがあったら文字列をぶった切る
                        strBrowsers = (objRegKEY.GetValue("").ToString).ToLower
                        ' Example: a default value of "C:\Browser\b.exe" "%1", with the path in
                        ' quotes, is lowercased, cut just after ".exe" and stripped of its leading
                        ' quote, giving c:\browser\b.exe.
                        If strBrowsers.Length > 0 Then
                            Dim iIndex As Integer = 0
                            ' Starting the search at index 1 skips a possible opening quote at
                            ' index 0. When no ".exe" is present the result stays empty.
                            iIndex = strBrowsers.IndexOf(".exe", 1)
                            If iIndex > -1 Then
                                strBrowsersPath = strBrowsers.Substring(0, (iIndex + 4)).TrimStart(ControlChars.Quote)
                            End If
                        End If
                    End If
                    objRegKEY.Close()
                Else
                    ' キーが存在しない場合は空文字
                    strBrowsersPath = ""
                End If

            Catch ex As Exception
                strBrowsersPath = String.Empty
                ' Registry failures such as denied access are passed on to the caller rather than
                ' turned into an empty result.
                Throw
            End Try

            Return strBrowsersPath
        End Function


        ''' <summary>
        '''   メッセージ出力
        ''' </summary>
        ''' <param name="p_frmOwner">このダイアログを所有するオーナーダイアログ</param>
        ''' <param name="p_strMsgText">メッセージ文字列</param>
        ''' <param name="p_objMsgIcon">表示するアイコン</param>
        ''' <param name="p_strCaption">タイトル(オプション)</param>
        ''' <returns>即値(System.Windows.Forms.DialogResult)</returns>
        ''' <remarks>
        '''   アイコン値ごとに適切なボタンが表示されます。<br/>
        '''   既定：OK ボタンのみ、QUESTION アイコン：[はい][いいえ]
        ''' </remarks>
        Public Shared Function ShowMessageBox( _
            ByVal p_frmOwner As System.Windows.Forms.Form, _
            ByVal p_strMsgText As String, ByVal p_strCaption As String, _
            ByVal p_objMsgIcon As MessageBoxIcon _
        ) As System.Windows.Forms.DialogResult
            ' Buttons come from the icon: Question gets Yes and No, every other icon gets OK.
            Return ShowMessageBox( _
                    p_frmOwner, p_strMsgText, p_strCaption, _
                    p_objMsgIcon, LF_GetMsgIconToButton(p_objMsgIcon) _
                    )
        End Function

        ''' <summary>
        '''   メッセージ出力
        ''' </summary>
        ''' <param name="p_frmOwner">このダイアログを所有するオーナーダイアログ</param>
        ''' <param name="p_strMsgText">メッセージ本文</param>
        ''' <param name="p_strCaption">[タイトル]</param>
        ''' <param name="p_objMsgIcon">表示するアイコン</param>
        ''' <param name="p_objMsgBtns">ボタンの種類と表示数</param>
        ''' <returns>即値(System.Windows.Forms.DialogResult)</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ShowMessageBox( _
                    ByVal p_frmOwner As System.Windows.Forms.Form, _
                    ByVal p_strMsgText As String, ByVal p_strCaption As String, _
                    ByVal p_objMsgIcon As MessageBoxIcon, ByVal p_objMsgBtns As MessageBoxButtons _
                ) As System.Windows.Forms.DialogResult
            ' An empty option text and a literal False are passed on; VB hands a temporary to the
            ' ByRef parameter for the literal, so the checkbox result is dropped.
            Return ShowMessageBox( _
                            p_frmOwner, p_strMsgText, p_strCaption, _
                            p_objMsgIcon, p_objMsgBtns, _
                            "", False _
                            )
        End Function

        ''' <summary>
        '''   メッセージ出力
        ''' </summary>
        ''' <param name="p_frmOwner">このダイアログを所有するオーナーダイアログ</param>
        ''' <param name="p_strMsgText">メッセージ文字列</param>
        ''' <param name="p_objMsgIcon">表示するアイコン</param>
        ''' <param name="p_strCaption">タイトル(オプション)</param>
        ''' <param name="p_strOptText">チェックボックスのテキスト(オプション)<br/>
        '''   設定したテキストがチェックボックスのラベルとして使用されます。<br/>
        '''   チェックボックスを使用する時に設定できます。<br/></param>
        ''' <param name="r_blnOptResult">チェックボックスのクリック結果格納先(オプション)</param>
        ''' <returns>即値(System.Windows.Forms.DialogResult)</returns>
        ''' <remarks></remarks>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1021:AvoidOutParameters")> _
        Public Shared Function ShowMessageBox( _
            ByVal p_frmOwner As System.Windows.Forms.Form, _
            ByVal p_strMsgText As String, ByVal p_strCaption As String, _
            ByVal p_objMsgIcon As MessageBoxIcon, _
            ByVal p_strOptText As String, ByRef r_blnOptResult As Boolean _
            ) As System.Windows.Forms.DialogResult

            ' Same icon-to-button rule as the first overload, with the checkbox text passed in and
            ' its result passed back.
            Return ShowMessageBox( _
                    p_frmOwner, p_strMsgText, p_strCaption, _
                    p_objMsgIcon, LF_GetMsgIconToButton(p_objMsgIcon), _
                    p_strOptText, r_blnOptResult _
                    )
        End Function

        ''' <summary>
        '''   メッセージ出力
        ''' </summary>
        ''' <param name="p_frmOwner">このダイアログを所有するオーナーダイアログ</param>
        ''' <param name="p_strMsgText">メッセージ本文<br/>
        '''                キャプション(オプション)</param>
        ''' <param name="p_objMsgIcon">表示するアイコン</param>
        ''' <param name="p_objMsgBtns">ボタンの種類と表示数</param>
        ''' <param name="p_strCaption">タイトル(オプション)</param>
        ''' <param name="p_strOptText">チェックボックスのテキスト(オプション)<br/>
        '''   設定したテキストがチェックボックスのラベルとして使用されます。<br/>
        '''   チェックボックスを使用する時に設定できます。<br/></param>
        ''' <param name="r_blnOptResult">チェックボックスのクリック結果格納先(オプション)</param>
        ''' <returns>即値(System.Windows.Forms.DialogResult)</returns>
        ''' <remarks>
        '''   表示するボタンの種類および数を指定できます。
        ''' </remarks>
        Public Shared Function ShowMessageBox( _
                    ByVal p_frmOwner As System.Windows.Forms.Form, _
                    ByVal p_strMsgText As String, ByVal p_strCaption As String, _
                    ByVal p_objMsgIcon As MessageBoxIcon, ByVal p_objMsgBtns As MessageBoxButtons, _
                    ByVal p_strOptText As String, ByRef r_blnOptResult As Boolean _
                ) As System.Windows.Forms.DialogResult

            Try

                ' Using disposes the dialog when the block ends, including when ShowDialog throws.
                ' ResultOption is read inside the block, before disposal.
                Using mboxMsgInfo As New MSGINFO( _
                        p_strMsgText, p_strCaption, _
                        p_objMsgIcon, p_objMsgBtns, p_strOptText _
                        )

                    ' Assigning to the function name sets the return value. ShowDialog blocks
                    ' until the user closes the dialog; a Nothing owner makes WinForms use the
                    ' active window.
                    ShowMessageBox = mboxMsgInfo.ShowDialog(p_frmOwner)
                    r_blnOptResult = mboxMsgInfo.ResultOption

                End Using

            Catch ex As Exception

                Throw

            End Try

        End Function

#Region "既存ダイアログへのメッセージ出力"

        ''' <summary>
        '''   メッセージ出力
        ''' </summary>
        ''' <param name="r_frmMsgInfo">既存ダイアログを格納している変数<br/>
        '''   既存のダイアログがない場合、<c>p_frmOwner</c> に設定された値を親として
        '''   ダイアログを生成します。生成されたダイアログは実行時点でシステムに返却されます。
        '''   </param>
        ''' <param name="p_frmOwner">このダイアログを所有するオーナーダイアログ</param>
        ''' <param name="p_strMsgText">メッセージ文字列</param>
        ''' <param name="p_objMsgIcon">表示するアイコン</param>
        ''' <param name="p_strCaption">タイトル(オプション)</param>
        ''' <returns>即値(System.Windows.Forms.DialogResult)</returns>
        ''' <remarks>
        '''   既存のダイアログが返却された場合、
        '''   表示するメッセージ本文は当該ダイアログのメッセージ本文に連結されます。<br/>
        '''   頻繁に参照されるコールスタックから呼び出されるメッセージボックスに適します。
        ''' </remarks>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1045:DoNotPassTypesByReference")> _
        Public Shared Function ShowMessageBox( _
                    ByRef r_frmMsgInfo As MSGINFO, _
                    ByVal p_frmOwner As System.Windows.Forms.Form, _
                    ByVal p_strMsgText As String, ByVal p_strCaption As String, _
                    ByVal p_objMsgIcon As MessageBoxIcon _
                ) As System.Windows.Forms.DialogResult

            ' The icon decides the buttons, as in the overloads without a dialog reference.
            Return ShowMessageBox( _
                    r_frmMsgInfo, _
                    p_frmOwner, p_strMsgText, p_strCaption, _
                    p_objMsgIcon, LF_GetMsgIconToButton(p_objMsgIcon) _
                    )
        End Function

        ''' <summary>
        '''   メッセージ出力
        ''' </summary>
        ''' <param name="r_frmMsgInfo">既存ダイアログを格納している変数<br/>
        '''   既存のダイアログがない場合、<c>p_frmOwner</c> に設定された値を親として
        '''   ダイアログを生成します。生成されたダイアログは実行時点でシステムに返却されます。
        '''   </param>
        ''' <param name="p_frmOwner">このダイアログを所有するオーナーダイアログ</param>
        ''' <param name="p_strMsgText">メッセージ文字列</param>
        ''' <param name="p_objMsgIcon">表示するアイコン</param>
        ''' <param name="p_objMsgBtns">ボタンの種類と表示数</param>
        ''' <param name="p_strCaption">タイトル(オプション)</param>
        ''' <returns>即値(System.Windows.Forms.DialogResult)</returns>
        ''' <remarks>
        '''   既存のダイアログが返却された場合、
        '''   表示するメッセージ本文は当該ダイアログのメッセージ本文に連結されます。<br/>
        ''' 頻繁に参照されるコールスタックから呼び出されるメッセージボックスに適します。
        ''' </remarks>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1045:DoNotPassTypesByReference")> _
        Public Shared Function ShowMessageBox( _
                    ByRef r_frmMsgInfo As MSGINFO, _
                    ByVal p_frmOwner As System.Windows.Forms.Form, _
                    ByVal p_strMsgText As String, ByVal p_strCaption As String, _
                    ByVal p_objMsgIcon As MessageBoxIcon, ByVal p_objMsgBtns As MessageBoxButtons _
                ) As System.Windows.Forms.DialogResult

            ' No checkbox result comes back through this overload.
            Return ShowMessageBox( _
                    r_frmMsgInfo, _
                    p_frmOwner, p_strMsgText, p_strCaption, _
                    p_objMsgIcon, p_objMsgBtns, _
                    String.Empty, False _
                    )
        End Function

        ''' <summary>
        '''   メッセージ出力
        ''' </summary>
        ''' <param name="r_frmMsgInfo">既存ダイアログを格納している変数<br/>
        '''   既存のダイアログがない場合、<c>p_frmOwner</c> に設定された値を親として
        '''   ダイアログを生成します。生成されたダイアログは実行時点でシステムに返却されます。
        '''   </param>
        ''' <param name="p_frmOwner">このダイアログを所有するオーナーダイアログ</param>
        ''' <param name="p_strMsgText">メッセージ文字列</param>
        ''' <param name="p_objMsgIcon">表示するアイコン</param>
        ''' <param name="p_objMsgBtns">ボタンの種類と表示数</param>
        ''' <param name="p_strCaption">タイトル(オプション)</param>
        ''' <param name="p_strOptText">チェックボックスのテキスト(オプション)</param>
        ''' <param name="r_blnOptResult">チェックボックスのクリック結果格納先(オプション)</param>
        ''' <returns>即値(System.Windows.Forms.DialogResult)</returns>
        ''' <remarks>
        '''   既存のダイアログが返却された場合、
        '''   表示するメッセージ本文は当該ダイアログのメッセージ本文に連結されます。<br/>
        ''' 頻繁に参照されるコールスタックから呼び出されるメッセージボックスに適します。
        ''' </remarks>
        Public Shared Function ShowMessageBox( _
                    ByRef r_frmMsgInfo As MSGINFO, _
                    ByVal p_frmOwner As System.Windows.Forms.Form, _
                    ByVal p_strMsgText As String, ByVal p_strCaption As String, _
                    ByVal p_objMsgIcon As MessageBoxIcon, ByVal p_objMsgBtns As MessageBoxButtons, _
                    ByVal p_strOptText As String, ByRef r_blnOptResult As Boolean _
                ) As System.Windows.Forms.DialogResult

            Try

                ' When the call completes normally, the creating branch resets the caller's
                ' variable to Nothing, so a non-Nothing reference is normally a dialog from an
                ' earlier call that has not yet closed. In that branch the message is only
                ' appended; the return value is never assigned, so DialogResult.None is returned
                ' and r_blnOptResult is left unchanged.
                If r_frmMsgInfo Is Nothing Then

                    ' The new dialog is written to the caller's variable before it is shown, so
                    ' that variable refers to it for as long as it is open.
                    r_frmMsgInfo = New MSGINFO( _
                        p_strMsgText, p_strCaption, _
                        p_objMsgIcon, p_objMsgBtns, p_strOptText _
                        )

                    ShowMessageBox = r_frmMsgInfo.ShowDialog(p_frmOwner)
                    r_blnOptResult = r_frmMsgInfo.ResultOption

                    ' Disposed and reset after closing, so the next call with the same variable
                    ' builds a new dialog.
                    r_frmMsgInfo.Dispose()
                    r_frmMsgInfo = Nothing

                Else

                    ' 既存のダイアログなら、メッセージを連結するだけ
                    r_frmMsgInfo.AppendMessage(p_strMsgText)

                End If

            Catch ex As Exception

                Throw

            End Try

        End Function

#End Region


        ''' <summary>
        ''' メッセージアイコンから適切なボタンパターンを返します。
        ''' </summary>
        ''' <param name="p_objMsgIcon">表示するアイコン</param>
        ''' <returns>即値(System.Windows.Forms.MessageBoxButtons)</returns>
        ''' <remarks></remarks>
        Private Shared Function LF_GetMsgIconToButton(ByVal p_objMsgIcon As MessageBoxIcon) As MessageBoxButtons

            ' Only Question maps to Yes/No; Error, Warning, Information and None all get a single
            ' OK button.
            Select Case p_objMsgIcon
                Case MessageBoxIcon.Question
                    Return MessageBoxButtons.YesNo

                Case Else
                    Return MessageBoxButtons.OK
            End Select

        End Function


#Region "ログ関連処理"

        ''' <summary>
        '''   ログ出力
        ''' </summary>
        ''' <param name="p_objLog">出力内容</param>
        ''' <param name="p_objLog_Type">ログタイプ</param>
        ''' <remarks></remarks>
        Public Shared Sub WriteLog(ByVal p_objLog As Object, Optional ByVal p_objLog_Type As Log_Type = Log_Type.Output_Debug)

            Dim strType As String = String.Empty
            Dim strLogLine As String = String.Empty

            Try

                ' An empty folder path turns logging off silently.
                If SystemLogFolder.Length <= 0 Then
                    Exit Sub
                End If

                ' The name is the fixed prefix plus the local date as yyyyMMdd plus ".log". That
                ' format makes the names sort lexically in date order, which GetLastLog relies on.
                SystemLogFilePath = System.IO.Path.Combine(SystemLogFolder, GS2_LOGFILE & DateTime.Now.ToString("yyyyMMdd") & ".log")

                ' ログフォルダがない場合は作成
                If System.IO.Directory.Exists(SystemLogFolder) = False Then
                    ' Cleanup of old files runs before each write, so at most one old file is
                    ' removed per WriteLog call.
                    System.IO.Directory.CreateDirectory(SystemLogFolder)
                End If

                'ログ保存数が規定を超えた場合、古いログを削除する
                LF_LogFile_Delete()

                '出力する文字列分をキレイに整える
                Select Case p_objLog_Type
                    ' Output_EXCEPTION and any undefined value fall into Case Else and get the
                    ' ERROR tag, so GetLastLog treats them as errors.
                    Case Log_Type.Output_Debug
                        strType = LOG_DEBUG
                    Case Log_Type.Output_Info
                        strType = LOG_INFO
                    Case Log_Type.Output_Warning
                        strType = LOG_WARNING
                    Case Else
                        strType = LOG_ERROR
                End Select

                '表示形式
                Dim strWriteBuffer(4) As String
                ' DateTime.ToString without a format uses the current culture's general date and
                ' time pattern, so the timestamp layout depends on the locale.
                strWriteBuffer(0) = System.DateTime.Now.ToString
                strWriteBuffer(1) = strType
                strWriteBuffer(2) = " - "
                strWriteBuffer(3) = p_objLog.ToString
                ' The line already ends with a newline; Console.WriteLine adds another, so console
                ' output has a blank line between entries while the file does not.
                strWriteBuffer(4) = Environment.NewLine

                'コンソールに書き出し
                strLogLine = String.Concat(strWriteBuffer)
                System.Console.WriteLine(strLogLine)

                'ログファイルに書き込み
                Using swLogFile As New System.IO.StreamWriter(SystemLogFilePath, True)
                    ' The file is opened in append mode, written and closed on every call, so no
                    ' handle stays open between entries. Any failure here is swallowed by the
                    ' empty catch below.
                    swLogFile.Write(strLogLine)
                End Using

            Catch ex As Exception
                'ログの書き込みでエラーが出ても処理は続行する
            End Try

        End Sub

        ''' <summary>
        ''' Removes the single oldest file by creation time from the log folder once it holds ten or
        ''' more files, skipping the file currently being written.
        ''' </summary>
        Private Shared Sub LF_LogFile_Delete()

            Dim fileList() As String = Nothing
            Dim strFile As String = String.Empty
            Dim strLogFilePath As String = String.Empty
            Dim dtmLogDate As System.DateTime = DateTime.MaxValue
            Dim strDeleteFilePath As String = String.Empty
            Dim dtmDeleteFileDate As System.DateTime = DateTime.MaxValue

            ' Any I/O failure, such as a file in use, ends the cleanup silently; WriteLog carries
            ' on with the write either way.
            Try
                ' ログディレクトリ配下のログファイル一覧を取得
                fileList = System.IO.Directory.GetFiles(SystemLogFolder)

                ' 規定件数に到達していない場合処理終了
                If fileList.Length < 10 Then
                    ' The count covers every file in the folder, not only names with the log
                    ' prefix. Because cleanup runs before the day's first write creates a new
                    ' file, the folder settles at nine or ten files.
                    Exit Sub
                End If

                '作成日時が最も古いものを抽出
                For Each strFile In fileList

                    ' ファイルパス取得
                    strLogFilePath = System.IO.Path.Combine(SystemLogFolder, strFile)

                    ' 現在記録中のファイルはスキップ
                    If strLogFilePath.Equals(SystemLogFilePath) Then
                        ' GetFiles returns full paths, and Path.Combine returns a rooted second
                        ' argument as it is, so this compares two full paths built from the same
                        ' folder string.
                        Continue For
                    End If

                    ' 作成日時チェック
                    dtmLogDate = System.IO.File.GetCreationTime(strLogFilePath)

                    ' The search starts from DateTime.MaxValue, so the first file examined becomes
                    ' the candidate. With at least ten files and only the current one skipped, a
                    ' file to delete is always found.
                    If dtmLogDate < dtmDeleteFileDate Then
                        strDeleteFilePath = strLogFilePath
                        dtmDeleteFileDate = dtmLogDate
                    End If

                Next

                ' もっとも古いファイルを削除
                System.IO.File.Delete(strDeleteFilePath)

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' 最新ログを取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetLastLog() As String

            ' Returns the newest warning or error entry found in the log files, or an empty string
            ' when there is none or anything fails.
            Dim strLog As String = String.Empty
            Dim strLogContent As String = String.Empty
            Dim aryLogFilePaths As String() = Nothing

            Try

                If SystemLogFolder.Length <= 0 Then
                    ' Exit Try jumps past the Try block to the final assignment, so every early
                    ' exit returns the empty string.
                    Exit Try
                End If
                If Not System.IO.Directory.Exists(SystemLogFolder) Then
                    Exit Try
                End If

                ' Only files with the log prefix and the .log extension are considered.
                aryLogFilePaths = System.IO.Directory.GetFiles(SystemLogFolder, GS2_LOGFILE & "*.log")
                If aryLogFilePaths.Length = 0 Then
                    Exit Try
                End If
                ' Sorting the full paths orders the files by the yyyyMMdd part of their names,
                ' oldest first, so the loop runs backwards to start with the newest day.
                Array.Sort(aryLogFilePaths)

                '新しいファイルから取得
                For iIdx As Integer = (aryLogFilePaths.Length - 1) To 0 Step -1

                    Using oStrmReader As System.IO.StreamReader = New System.IO.StreamReader(aryLogFilePaths(iIdx))

                        ' The whole file is read into memory at once; an exception while reading
                        ' ends the search through the catch and returns whatever strLog holds,
                        ' which is still empty.
                        strLogContent = oStrmReader.ReadToEnd
                        oStrmReader.Close()

                    End Using

                    ' Empty or whitespace-only files are skipped, so an empty newer day falls
                    ' through to older files.
                    If String.IsNullOrWhiteSpace(strLogContent) Then
                        Continue For
                    End If

                    ' エラーログを優先する
                    Dim intSrcIndex(1) As Integer
                    ' LastIndexOf finds the newest occurrence of each tag. After the two-element
                    ' sort the last element is the larger index, that is, whichever tag appears
                    ' later. Example: a warning at 120 and an error at 480 sort to {120, 480}, and
                    ' 480 is used.
                    intSrcIndex(0) = strLogContent.LastIndexOf(LOG_WARNING)
                    intSrcIndex(1) = strLogContent.LastIndexOf(LOG_ERROR)
                    Array.Sort(intSrcIndex)

                    '最も後ろの（つまり最も新しい）ログを採用する
                    If intSrcIndex(intSrcIndex.Length - 1) < 0 Then
                        ' The larger index is -1 only when the file contains neither tag; the
                        ' search then moves on to the previous day's file.
                        Continue For
                    End If
                    ' LastIndexOf(newline, start) searches backwards from the tag to the line
                    ' break before the entry, so the timestamp at the start of that line is kept.
                    ' Math.Max turns -1 into 0 when the entry is on the first line.
                    strLogContent = strLogContent.Substring( _
                                        Math.Max(0, strLogContent.LastIndexOf( _
                                            Environment.NewLine, _
                                            intSrcIndex(intSrcIndex.Length - 1))))

                    '前の方まで含めない
                    intSrcIndex(0) = strLogContent.IndexOf(LOG_DEBUG)
                    intSrcIndex(1) = strLogContent.IndexOf(LOG_INFO)

                    ' When a DEBUG entry follows, the text is cut just before its tag and then
                    ' back to the preceding line break, which drops that entry's timestamp too.
                    ' Everything from the chosen entry up to the next DEBUG entry, including
                    ' continuation lines, is kept. Example: "T1 [ ERROR ] - x", "line2", "T2 [
                    ' DEBUG ] - y" keeps the first two lines.
                    If intSrcIndex(0) >= 0 Then
                        strLogContent = strLogContent.Substring(0, intSrcIndex(0))
                        strLogContent = strLogContent.Substring( _
                                            0, strLogContent.LastIndexOf(Environment.NewLine))
                    End If

                    ' Trim removes the leading line break left by the backward search and any
                    ' trailing blanks.
                    strLog = strLogContent.Trim()

                    ' Only the newest file that holds a warning or error contributes; older files
                    ' are not read after this.
                    Exit For

                Next

            Catch ex As Exception

            End Try

            GetLastLog = strLog

        End Function

#End Region

#Region "サーバー通信エラー文字列取得"
        ''' <summary>
        '''   HTTP リクエストエラー文字列取得
        ''' </summary>
        ''' <param name="p_expError">処理結果エラー情報を保持する例外オブジェクト</param>
        ''' <returns>エラーメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetServerErrorMsg(ByVal p_expError As System.Exception) As String
            ' Null input gives an empty string; so does any error other than the statuses handled
            ' below.
            Dim strReturn As String = String.Empty

            If p_expError Is Nothing = True Then
                Return strReturn
            End If

            'ネットワークエラーの場合
            If p_expError.GetType Is GetType(System.Net.WebException) Then

                ' The type test is exact, so an exception whose runtime type derives from
                ' WebException is not handled here and yields an empty string.
                Dim expWeb As System.Net.WebException = DirectCast(p_expError, System.Net.WebException)

                Select Case expWeb.Status
                    Case Net.WebExceptionStatus.Timeout
                        strReturn = "操作はタイムアウトになりました。"

                    Case Net.WebExceptionStatus.ConnectFailure
                        strReturn = "ネットワークに接続できません。"

                    Case Net.WebExceptionStatus.ProtocolError
                        'プロトコルエラー
                        Dim objRes As System.Net.HttpWebResponse = DirectCast(expWeb.Response, System.Net.HttpWebResponse)
                        ' With ProtocolError the server's response is cast to HttpWebResponse.
                        ' Only 401 and 404 produce text; other HTTP codes leave the empty string.
                        Select Case objRes.StatusCode

                            Case Net.HttpStatusCode.Unauthorized
                                'HTTPアクセス時の認可失敗
                                strReturn = "ユーザＩＤまたはパスワードが不正です。"

                            Case Net.HttpStatusCode.NotFound
                                'HTTPアクセス時の失敗（ステータス Not Found）
                                strReturn = "ページがみつかりません。" & System.Environment.NewLine _
                                            & "WEB API が無効になっている可能性があります。"

                        End Select

                    ' Other statuses, such as a failed name lookup or a closed connection, return
                    ' an empty string, leaving it to the caller to supply a message.
                    Case Else
                        'その他ネットワークエラー

                End Select

            End If

            Return strReturn

        End Function
#End Region

#Region "プロトコル コンボボックス選択値から用プロトコル文字列取得"
        ''' <summary>
        '''   プロトコル コンボボックス選択値から用プロトコル文字列取得
        ''' </summary>
        ''' <param name="p_intUrl1">http or https 選択値</param>
        ''' <returns>プロトコル文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetProtcol(ByVal p_intUrl1 As Integer) As String

            Dim listStp() As String = ProtocolSource
            Dim intTPIndex As Integer = 0

            If p_intUrl1.Equals(DBNull.Value) = False AndAlso p_intUrl1 >= 0 Then

                intTPIndex = p_intUrl1

                If intTPIndex >= listStp.Length Then
                    intTPIndex = listStp.Length - 1
                End If

            End If

            Return listStp(intTPIndex)

        End Function
#End Region

#Region "一時フォルダ操作"
        ''' <summary>
        ''' 一時フォルダパス取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetTempFileFolder() As String

            ' The folder sits under the startup directory and is created if missing, so the
            ' returned path can be written to at once.
            Return LF_GetTempFolder(TMPFILE_NAME, True)

        End Function

        ''' <summary>
        ''' 一時フォルダ削除
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub DeleteTempFileFolder()

            '共通一時フォルダ削除
            LF_DeleteTempFolder(TMPFILE_NAME)

        End Sub

        ''' <summary>
        ''' 一時ファイル削除
        ''' </summary>
        ''' <param name="p_strPath"></param>
        ''' <remarks></remarks>
        Public Shared Sub DeleteTempFile(ByVal p_strPath As String)
            ' Failures such as a locked or read-only file are swallowed, so the file may still
            ' exist after the call.
            Try

                ' File.Exists returns False for a null or empty path, so such input just skips the
                ' delete.
                If Not String.IsNullOrEmpty(p_strPath) And System.IO.File.Exists(p_strPath) Then
                    System.IO.File.Delete(p_strPath)
                End If

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' 一時フォルダパス取得
        ''' </summary>
        ''' <param name="p_strFolderName"></param>
        ''' <param name="p_blnIsCreate"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function LF_GetTempFolder(ByVal p_strFolderName As String _
                                        , ByVal p_blnIsCreate As Boolean) As String

            '一時フォルダを取得 (存在しない場合は作成する)
            '作成するフォルダパス
            LF_GetTempFolder = System.IO.Path.Combine(SystemSettingFolder, p_strFolderName)

            ' Assigning to the function name sets the return value before the existence check; the
            ' folder is created when it is missing.
            If System.IO.Directory.Exists(LF_GetTempFolder) = True Then

            Else
                System.IO.Directory.CreateDirectory(LF_GetTempFolder)

            End If

        End Function

        ''' <summary>
        ''' 一時フォルダパスを削除
        ''' </summary>
        ''' <param name="p_strFolderName"></param>
        ''' <remarks></remarks>
        Private Shared Sub LF_DeleteTempFolder(ByVal p_strFolderName As String)

            '一時フォルダパスの取得
            Dim strTempFilePath As String = LF_GetTempFolder(p_strFolderName, False)

            '一時フォルダの削除 (中身も)
            Try
                ' Contents go first because Directory.Delete without the recursive flag throws on
                ' a folder that is not empty.
                If System.IO.Directory.Exists(strTempFilePath) = True Then
                    '一時フォルダのファイル削除
                    LF_DeleteAllFile(strTempFilePath)
                End If

                ' Runs even when the folder is missing; the resulting exception lands in the
                ' catch, so no failure inside this Try reaches the caller.
                System.IO.Directory.Delete(strTempFilePath)

            Catch ex As Exception
                'フォルダの削除に失敗しても処理は継続する
            End Try

        End Sub

        ''' <summary>
        ''' 一時フォルダパス内の全てのファイルを削除します。
        ''' </summary>
        ''' <param name="p_strPath"></param>
        ''' <remarks></remarks>
        Private Shared Sub LF_DeleteAllFile(ByVal p_strPath As String)
            ' Walks the tree depth first: files go through DeleteTempFile, and each subfolder is
            ' emptied recursively before it is deleted. A file that DeleteTempFile could not
            ' remove makes the following Directory.Delete throw, which ends the walk and reaches
            ' the catch in LF_DeleteTempFolder.
            Dim strFsys As String

            '削除対象パス内のファイルをすべて取得する
            For Each strFsys In System.IO.Directory.GetFileSystemEntries(p_strPath)
                'ファイルの場合、削除
                If System.IO.File.Exists(strFsys) = True Then

                    'ファイル削除
                    DeleteTempFile(strFsys)

                Else

                    'フォルダを絞り込んだら再帰処理
                    LF_DeleteAllFile(strFsys)

                    '削除処理
                    System.IO.Directory.Delete(strFsys)

                End If
            Next
        End Sub

#End Region

#Region "ファイルサイズ関連"


        ''' <summary>
        ''' ファイルサイズ単位『バイト』での取得
        ''' </summary>
        ''' <param name="p_strFilePath"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetFileSizeByte(ByVal p_strFilePath As String) As Long
            ' Reading Length for a path that does not exist throws FileNotFoundException, which
            ' passes to the caller.
            Dim otgFile As New System.IO.FileInfo(p_strFilePath)

            Return otgFile.Length
        End Function

        ''' <summary>
        ''' ファイルサイズの表示用文字列取得 (単位『キロバイト』固定)
        ''' </summary>
        ''' <param name="p_lngSize">ファイルサイズ (バイト)</param>
        ''' <returns>表示用文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayFileSize(ByVal p_lngSize As Long) As String

            ' Fixed to kilobytes with a space before the unit; for example 1500 bytes gives "2
            ' KB".
            Return GetDisplayFileSize(p_lngSize, FileSizeUnit.KB, True)

        End Function

        ''' <summary>
        ''' ファイルサイズの表示用文字列取得
        ''' </summary>
        ''' <param name="p_lngSize">ファイルサイズ (バイト)</param>
        ''' <param name="p_enmUnit">表示書式『B』『KB』『MB』『GB』</param>
        ''' <param name="p_blnIsSpace">数値と単元を分けて表示する際、その間を『スペース』とするかどうか</param>
        ''' <returns>ファイルサイズの表示用文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayFileSize(ByVal p_lngSize As Long _
                                                , ByVal p_enmUnit As FileSizeUnit _
                                                , ByVal p_blnIsSpace As Boolean) As String

            ' Any unit other than KB, MB or GB keeps the "B" label, matching GetUnit's divisor of
            ' 1.
            Dim strUnit As String = "B"

            Select Case p_enmUnit
                Case FileSizeUnit.KB
                    strUnit = "KB"

                Case FileSizeUnit.MB
                    strUnit = "MB"

                Case FileSizeUnit.GB
                    strUnit = "GB"
            End Select

            If p_blnIsSpace = True Then
                strUnit = " " & strUnit
            End If

            ' Dividing two Longs with / yields a Double, which is rounded up, so any part of a
            ' unit counts as a whole unit. In KB, 1500 bytes is 1.46 and shows as "2 KB",
            ' 1,048,577 bytes shows as "1,025 KB", and 0 shows as "0 KB". The group separator
            ' follows the current culture.
            Return Math.Ceiling(p_lngSize / GetUnit(p_enmUnit)).ToString("#,##0") & strUnit

        End Function

        ''' <summary>
        ''' ファイルサイズの単位を数値で取得
        ''' </summary>
        ''' <param name="p_enmUnit"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetUnit(ByVal p_enmUnit As FileSizeUnit) As Long

            ' Binary multiples: KB is 1024, MB is 1,048,576 and GB is 1,073,741,824. B and any
            ' undefined value give 1, so the caller's division never divides by zero.
            Select Case p_enmUnit
                Case FileSizeUnit.KB
                    Return 1024L

                Case FileSizeUnit.MB
                    Return 1024L * 1024L

                Case FileSizeUnit.GB
                    Return 1024L * 1024L * 1024L

                Case Else
                    Return 1L

            End Select

        End Function

#End Region

    End Class
End Namespace
