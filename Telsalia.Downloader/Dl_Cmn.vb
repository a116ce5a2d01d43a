' Shared helpers for an updater: an error dialog chosen by the failed step, a daily log writer
' that prunes old log files, and TargetInfo, which builds a server URI, temporary path and
' destination path from directories and one file name. WriteLog works out today's log path, calls
' DeleteOldLog only before creating a new day's file, then appends. Any logging failure is
' swallowed, so logging never interrupts the caller.
Imports System.IO

Public Class Dl_Cmn

#Region "定数"
    Protected Const LOGFILE_TITLE_HEADER As String = "Update_"
    Protected Const LOGFILE_MAX_COUNT As Integer = 10
#End Region

#Region "共有"
    Public Shared ReadOnly Property DirSystemSetting As String = Application.StartupPath
    ''' <summary>
    ''' Log files live in an UpdateLog folder beside the executable, which WriteLog creates if it is
    ''' missing.
    ''' </summary>
    Public Shared ReadOnly Property DirSystemLog As String = Path.Combine(Application.StartupPath, "UpdateLog")
#End Region

#Region "変数"
    ''' <summary>
    ''' Rewritten on every WriteLog call, so it always points at the file for the current day.
    ''' </summary>
    Protected Shared Property SystemLogPath As String = String.Empty
#End Region

    Public Shared Function ShowErrorMessageBox(owner As Form, [step] As OccurredStep) As DialogResult
        Try
            Dim _title As String
            Dim _message As String
            ' Each OccurredStep case picks a title and message; unknown values fall back to a
            ' generic update failure.
            Select Case [step]
                Case OccurredStep.UpdateCheck
                    _title = "アップデート"
                    _message = "アップデートの確認が出来ませんでした"
                Case OccurredStep.Download
                    _title = "ダウンロード"
                    _message = "更新ファイルのダウンロードに失敗しました"
                Case OccurredStep.Install
                    _title = "インストール"
                    _message = "更新ファイルのインストールに失敗しました"
                Case OccurredStep.KickMain
                    _title = "起動"
                    _message = "CrossRideの起動に失敗しました"
                Case Else
                    _title = "アップデート"
                    _message = "アップデートに失敗しました"
            End Select
            Return MessageBox.Show(owner,
                                   _message,
                                   $"CrossRide {_title}エラー",
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Error)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Sub WriteLog(content As Object,
                                    Optional [type] As LogType = LogType.Debug)
        Dim _writeLog As String = String.Empty
        ' Any level other than Debug, Info or Warning is recorded as Other.
        Dim _logType As LogType = If({LogType.Debug, LogType.Info, LogType.Warning}.Contains([type]), [type], LogType.Other)
        Try
            If String.IsNullOrWhiteSpace(DirSystemLog) Then Exit Sub
            If My.Computer.FileSystem.DirectoryExists(DirSystemLog) = False Then _
               My.Computer.FileSystem.CreateDirectory(DirSystemLog)

            '保存先ログファイル情報を設定
            SystemLogPath = Path.Combine(DirSystemLog,
                                         $"{LOGFILE_TITLE_HEADER}{Now.ToString("yyyyMMdd")}.log")

            ' Pruning runs only when today's file does not exist yet, so it happens at most once
            ' per new day's file.
            If My.Computer.FileSystem.FileExists(SystemLogPath) = False Then
                ' Every file in the folder is counted, not only log files; at ten or more, one
                ' oldest file is removed before today's file is created.
                If My.Computer.FileSystem.GetFiles(DirSystemLog).Count >= LOGFILE_MAX_COUNT Then _
                   DeleteOldLog()
            End If

            '書込むログを設定
            _writeLog = $"{Now.ToString()} [ {_logType.ToString().ToUpper().PadRight(7)} ] - {content.ToString()}{Environment.NewLine}{Environment.NewLine}"

            '表示
            Console.WriteLine(_writeLog)

            'ログ書込み
            Using writer As New StreamWriter(SystemLogPath, True)
                writer.Write(_writeLog)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Protected Shared Sub DeleteOldLog()
        Dim _deleteLogPath As String = String.Empty
        Try
            ' Picks the file with the earliest CreationTime; an empty folder makes First throw,
            ' and the catch ignores it.
            _deleteLogPath =
            My.Computer.FileSystem.GetFiles(DirSystemLog) _
                .Select(Function(filePath, i) _
                            My.Computer.FileSystem.GetFileInfo(filePath)) _
                .OrderBy(Function(i) i.CreationTime) _
                .First() _
                .FullName

            '削除
            My.Computer.FileSystem.DeleteFile(_deleteLogPath)

        Catch ex As Exception
            'しょーがない
        End Try
    End Sub

End Class

Public Class TargetInfo
    Property DirServer As String = String.Empty
    Property DirTemporary As String = String.Empty
    Property DirDestination As String = String.Empty
    Property FileName As String = String.Empty

    ''' <summary>
    ''' Empty when DirServer is blank; otherwise backslashes become forward slashes, e.g. "srv/upd"
    ''' with "a.zip" combines to "srv/upd\a.zip" and returns "srv/upd/a.zip".
    ''' </summary>
    ReadOnly Property URI As String
        Get
            If Not String.IsNullOrWhiteSpace(Me.DirServer) Then
                Return Path.Combine(Me.DirServer, Me.FileName).Replace("\", "/")
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' Like Destination, this returns an empty string when its directory is blank rather than a
    ''' bare file name.
    ''' </summary>
    ReadOnly Property Temporary As String
        Get
            If Not String.IsNullOrWhiteSpace(Me.DirTemporary) Then
                Return Path.Combine(Me.DirTemporary, Me.FileName)
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ReadOnly Property Destination As String
        Get
            If Not String.IsNullOrWhiteSpace(Me.DirDestination) Then
                Return Path.Combine(Me.DirDestination, Me.FileName)
            Else
                Return String.Empty
            End If
        End Get
    End Property
End Class
