Imports System.Text
Imports System.Text.RegularExpressions

Namespace CMNF0001

    ''' <summary>
    ''' Each instance computes its per-user folder paths once, in the constructor. PF_Log,
    ''' LF_LogFile_Delete and PF_MakeSystemFolder work against those paths, while PF_GetPSInfo,
    ''' PF_ActionHTML and PF_OSBrowser depend only on their arguments or the registry. VERINFO
    ''' creates one instance per dialog and calls PF_Log and PF_GetPSInfo.
    ''' </summary>
    Public Class clsCOMMON

        '定数定義
        Private Const GS2_SYSFOLDER As String = "GroupSession2 Cross Ride"
        ''' <summary>
        ''' File name prefix only; PF_Log appends the date in yyyyMMdd form and ".log", so each
        ''' calendar day gets its own log file.
        ''' </summary>
        Private Const GS2_LOGFILE As String = "GS2CrossRide_"
        Private Const LOGDIRE_NAME As String = "Log"

        ''' <summary>
        ''' m_strLogFilePath is rebuilt on every PF_Log call, so it always names the current day's
        ''' file; LF_LogFile_Delete compares each folder entry against it.
        ''' </summary>
        Private m_strLogDirePath As String  'ログファイルのパス
        Private m_strLogFilePath As String  'ログファイルフルパス
        Private m_strSysDirePath As String  'システムフォルダパス

        ''' <summary>
        ''' Relative path that PF_ActionHTML joins to the server base URL to form the login form's
        ''' action.
        ''' </summary>
        Private Const KYOTU_URL As String = "common/cmn001.do" '共通ログイン

        ''' <summary>
        ''' The four tags have the same width (DEBUG and INFO are padded to match), which keeps the
        ''' text after each tag aligned within one level.
        ''' </summary>
        Private Const LOG_DEBUG As String = " [ DEBUG ]"
        Private Const LOG_INFO As String = " [ INFO  ]"
        Private Const LOG_WARNING As String = " [ WARNING ]"
        Private Const LOG_ERROR As String = " [ ERROR ]"

        Public Sub New()
            m_strLogDirePath = String.Empty
            m_strLogFilePath = String.Empty
            m_strSysDirePath = String.Empty

            ' Only the paths are built here; nothing is created on disk. PF_Log creates the Log
            ' folder when needed, and PF_MakeSystemFolder creates the system folder.
            m_strSysDirePath = System.IO.Path.Combine(System.Environment.GetFolderPath( _
                                Environment.SpecialFolder.ApplicationData), GS2_SYSFOLDER)
            m_strLogDirePath = System.IO.Path.Combine(m_strSysDirePath, LOGDIRE_NAME)

            Dim strTemp As String = String.Empty

        End Sub

        ''' <summary>
        ''' プロセス情報生成
        ''' </summary>
        ''' <param name="p_strActionURL"></param>
        ''' <param name="p_strAppPath"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function PF_GetPSInfo(ByVal p_strActionURL As String, ByVal p_strAppPath As String) As System.Diagnostics.ProcessStartInfo
            Dim p_objPSSInfo As System.Diagnostics.ProcessStartInfo = Nothing

            Try
                p_objPSSInfo = New System.Diagnostics.ProcessStartInfo()

                'プロセス情報の設定
                p_objPSSInfo.FileName = p_strAppPath
                ' The browser runs with its own folder as the working directory, taken from the
                ' executable path passed in.
                p_objPSSInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(p_objPSSInfo.FileName)
                ' Chr(34) wraps the URL in double quotes, so a URL containing spaces reaches the
                ' browser as one argument: a b becomes "a b".
                p_objPSSInfo.Arguments = Chr(34) & p_strActionURL & Chr(34)

            Catch ex As Exception
                If p_objPSSInfo IsNot Nothing Then
                    p_objPSSInfo = Nothing
                End If
                ' The exception is rethrown after the local is cleared. VERINFO.LF_LinkAccess
                ' rethrows it in turn, and llbURL_LinkClicked logs it.
                Throw
            End Try

            Return p_objPSSInfo
        End Function

        ''' <summary>
        ''' 中間HTML生成
        ''' </summary>
        ''' <param name="p_strActionURL"></param>
        ''' <param name="p_strGS2KIDURL"></param>
        ''' <param name="p_drwMainRow"></param>
        ''' <param name="p_strMidHTMLPath"></param>
        ''' <remarks></remarks>
        Public Sub PF_ActionHTML(ByVal p_strActionURL As String, ByVal p_strGS2KIDURL As String, _
        ByVal p_drwMainRow As dstCMNF0001.DT_MAINRow, ByVal p_strMidHTMLPath As String)
            Dim p_objMiddleHTML As StringBuilder = Nothing
            Dim p_strToken As String = String.Empty

            Try
                '中間HTMLの内容を設定する
                p_objMiddleHTML = New StringBuilder

                ' The page holds a single hidden form that the body's onLoad handler submits at
                ' once, so opening the file posts a login to the server and passes the wanted page
                ' in the url field.
                p_objMiddleHTML.Append("<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.01 Transitional//EN"">" & Environment.NewLine)
                p_objMiddleHTML.Append("<html lang=""ja"">" & Environment.NewLine)
                p_objMiddleHTML.Append("<head>" & Environment.NewLine)
                p_objMiddleHTML.Append("<meta http-equiv=""Content-Type"" content=""text/html; charset=UTF-8"">" & Environment.NewLine)
                p_objMiddleHTML.Append("<meta http-equiv=""Content-Script-Type"" content=""text/javascript"">" & Environment.NewLine)
                p_objMiddleHTML.Append("<meta http-equiv=""Content-Style-Type"" content=""text/css"">" & Environment.NewLine)
                p_objMiddleHTML.Append("<title>[Group Session]</title>" & Environment.NewLine)
                p_objMiddleHTML.Append("<script type=""text/javascript"">" & Environment.NewLine)
                p_objMiddleHTML.Append("function testsubmit(){" & Environment.NewLine)
                p_objMiddleHTML.Append("document.forms[0].submit();" & Environment.NewLine)
                p_objMiddleHTML.Append("return false;" & Environment.NewLine)
                p_objMiddleHTML.Append("}" & Environment.NewLine)
                p_objMiddleHTML.Append("</script>" & Environment.NewLine)
                p_objMiddleHTML.Append("<body onLoad=""testsubmit()"">" & Environment.NewLine)
                p_objMiddleHTML.Append("<form method=""post"" name=""cmn001"" action=""")
                ' Path.Combine inserts a backslash when the base lacks a trailing separator, and
                ' Replace turns every backslash into a slash, so a base ending in "gsession"
                ' yields "gsession/common/cmn001.do".
                p_objMiddleHTML.Append(System.Web.HttpUtility.HtmlAttributeEncode(System.IO.Path.Combine(p_strGS2KIDURL, KYOTU_URL).Replace("\", "/")) _
                & """>" & Environment.NewLine)
                p_objMiddleHTML.Append("<input type=""hidden"" name=""CMD"" value=""login"">" & Environment.NewLine)
                p_objMiddleHTML.Append("<input type=""hidden"" name=""cmn001Userid"" value=""")
                ' HtmlAttributeEncode escapes quotes, ampersands and angle brackets, so the user
                ' id, password and URL cannot close the value attribute early.
                p_objMiddleHTML.Append(System.Web.HttpUtility.HtmlAttributeEncode(p_drwMainRow.DMA_IDUSR) _
                & """>" & Environment.NewLine)
                p_objMiddleHTML.Append("<input type=""hidden"" name=""cmn001Passwd"" value=""")
                p_objMiddleHTML.Append(System.Web.HttpUtility.HtmlAttributeEncode(p_drwMainRow.DMA_PSWRD) _
                & """>" & Environment.NewLine)
                p_objMiddleHTML.Append("<input type=""hidden"" name=""url"" value=""")
                p_objMiddleHTML.Append(System.Web.HttpUtility.HtmlAttributeEncode(p_strActionURL) & """>" & Environment.NewLine)
                p_objMiddleHTML.Append("</form>" & Environment.NewLine)
                p_objMiddleHTML.Append("</body>" & Environment.NewLine)
                p_objMiddleHTML.Append("</html>")

                '中間HTMLを生成する
                Using p_objSHTML As New IO.StreamWriter(p_strMidHTMLPath)
                    ' StreamWriter(path) overwrites any existing file and writes UTF-8 without a
                    ' byte order mark, which matches the charset declared in the page's meta tag.
                    p_objSHTML.Write(p_objMiddleHTML.ToString)
                End Using
            Catch ex As Exception
                Throw
            Finally
                If p_objMiddleHTML IsNot Nothing Then
                    p_objMiddleHTML = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' 既定ブラウザ取得
        ''' </summary>
        ''' <returns>ブラウザEXEパス</returns>
        ''' <remarks></remarks>
        Public Function PF_OSBrowser() As String
            Dim strRetPath As String = String.Empty
            Dim intfblc As Integer

            Try
                Dim regkey As Microsoft.Win32.RegistryKey = Nothing
                Dim strUrlKey As String = String.Empty
                Dim strBrowserPath As String = String.Empty

                ' The default value of this HKEY_CLASSES_ROOT key holds the command line of the
                ' handler for http links.
                strUrlKey = "http\shell\open\command"
                regkey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(strUrlKey, False)
                Using regkey
                    ' Lowercasing lets the ".exe" search below match any casing, so the returned
                    ' path is lowercase as well. Any failure, including a missing key, is rethrown
                    ' to the caller.
                    strBrowserPath = regkey.GetValue("").ToString().ToLower()
                End Using

                intfblc = 0
                ' Worked example: for "c:\app\b.exe" -- "%1" the search finds ".exe", Substring
                ' keeps everything up to and including "exe", and TrimStart removes the leading
                ' quote, giving c:\app\b.exe.
                intfblc = strBrowserPath.IndexOf(".exe", 1)
                strRetPath = strBrowserPath.Substring(0, intfblc + 4).TrimStart(Chr(34))

            Catch ex As Exception
                strRetPath = String.Empty
                Throw
            End Try

            Return strRetPath
        End Function

        ''' <summary>
        ''' ログファイル操作
        ''' </summary>
        ''' <param name="p_objLog">呼び出し元よりのログ</param>
        ''' <param name="p_objLog_Type">ログタイプ</param>
        ''' <remarks></remarks>
        Public Sub PF_Log(ByVal p_objLog As Object, Optional ByVal p_objLog_Type As clsCOMMON.Log_Type = clsCOMMON.Log_Type.Output_Debug)
            Dim strLogText As String = String.Empty

            Try
                ' With no log folder path, nothing is written.
                If m_strLogDirePath.Length <= 0 Then Exit Sub

                m_strLogFilePath = System.IO.Path.Combine(m_strLogDirePath, GS2_LOGFILE & DateTime.Now.ToString("yyyyMMdd") & ".log")
                If System.IO.Directory.Exists(m_strLogDirePath) = False Then
                    System.IO.Directory.CreateDirectory(m_strLogDirePath)
                End If

                ' Old files are pruned before today's file is written.
                Call LF_LogFile_Delete()

                Dim strLogBUP As String = String.Empty

                '既存ログの保持
                If System.IO.File.Exists(m_strLogFilePath) = True Then
                    Using p_stmSR As New System.IO.StreamReader(m_strLogFilePath)
                        strLogBUP = p_stmSR.ReadToEnd()
                        p_stmSR.Close()
                    End Using
                End If

                Using p_stmSW As New System.IO.StreamWriter(m_strLogFilePath)

                    If strLogBUP.Length > 0 Then
                        ' Entries are written without a trailing newline. WriteLine on the old
                        ' content supplies the separator, so a file holding A becomes A, a line
                        ' break, then B.
                        p_stmSW.WriteLine(strLogBUP)
                    End If

                    Select Case p_objLog_Type
                        Case clsCOMMON.Log_Type.Output_Debug
                            strLogText = LOG_DEBUG
                        Case clsCOMMON.Log_Type.Output_Info
                            strLogText = LOG_INFO
                        Case clsCOMMON.Log_Type.Output_Warning
                            strLogText = LOG_WARNING
                        Case Else
                            strLogText = LOG_ERROR
                    End Select

                    ' Each entry is the current date and time in the current culture's format, the
                    ' level tag, " - ", and ToString of the object; for an Exception that includes
                    ' its message and stack trace.
                    p_stmSW.Write(Date.Now.ToString & strLogText & " - " & p_objLog.ToString)
                End Using

            Catch ex As Exception
                ' Every failure is swallowed, so logging never throws into the caller's own catch
                ' block.
                Exit Sub
            End Try

        End Sub

        ''' <summary>
        ''' 古いログファイルを削除
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub LF_LogFile_Delete()
            Dim strFiles() As String = Nothing
            Dim strFilePath As String = String.Empty
            Dim strWriteFile As String = String.Empty

            Dim dtWriteDate As Date = Date.MaxValue

            Dim strOldFilePath As String = String.Empty
            Dim dtOldWriteDate As Date = Date.MaxValue

            Try
                ' GetFiles lists every file in the folder, not only files with the log prefix.
                strFiles = System.IO.Directory.GetFiles(m_strLogDirePath)

                ' Pruning starts at 10 files and deletes at most one file per call.
                If strFiles.Length < 10 Then Exit Sub

                For Each strFilePath In strFiles
                    ' GetFiles already returns full paths, and Path.Combine returns its second
                    ' argument unchanged when that argument is rooted.
                    strWriteFile = System.IO.Path.Combine(m_strLogDirePath, strFilePath)
                    If strWriteFile.Equals(m_strLogFilePath) = True Then
                        Return
                    End If
                    ' The oldest file is chosen by creation time. dtOldWriteDate starts at
                    ' Date.MaxValue, so the first file examined always becomes the first
                    ' candidate.
                    dtWriteDate = System.IO.File.GetCreationTime(strWriteFile)
                    If dtWriteDate < dtOldWriteDate Then
                        strOldFilePath = strWriteFile
                        dtOldWriteDate = dtWriteDate
                    End If
                Next

                'del
                System.IO.File.Delete(strOldFilePath)

            Catch ex As Exception
                ' Pruning failures are ignored and do not stop the log write.
                Return
            End Try
        End Sub

        ''' <summary>
        ''' システムフォルダ作成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub PF_MakeSystemFolder()
            Try
                ' The system folder is created under the user's application data folder only if it
                ' is not already there. Failures are rethrown to the caller.
                If System.IO.Directory.Exists(m_strSysDirePath) = False Then
                    System.IO.Directory.CreateDirectory(m_strSysDirePath)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' In PF_Log, Output_Debug, Output_Info and Output_Warning each get their own tag, while
        ''' Output_Error and Output_EXCEPTION both fall to the ERROR tag.
        ''' </summary>
        Public Enum Log_Type
            Output_Debug = 0
            Output_Info = 1
            Output_Warning = 2
            Output_Error = 3
            Output_EXCEPTION = 4
        End Enum

    End Class

End Namespace
