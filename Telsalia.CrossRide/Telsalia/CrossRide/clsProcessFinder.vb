Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace TELSALIA.CrossRide
''' <summary>
''' Restart Manager を使ってファイルロックしているプロセスを取得する
''' </summary>
''' <remarks>Windows Vista 以降対応</remarks>
Public Class clsProcessFinder
    ''' <summary>
    ''' リソースを使用しているアプリケーションの種類
    ''' </summary>
    Private Enum RM_APP_TYPE
        ''' <summary>
        ''' 不明(多くの場合、そのプロセスに内在する独自のユーザーインターフェイスがない)
        ''' </summary>
        RmUnknownApp = 0
        ''' <summary>
        ''' アプリケーション(最上位ウィンドウあり)
        ''' </summary>
        RmMainWindow = 1
        ''' <summary>
        ''' アプリケーション(トップレベルウィンドウはあるが、メッセージするウィンドウはない)
        ''' </summary>
        RmOtherWindow = 2
        ''' <summary>
        ''' Windowsサービス
        ''' </summary>
        RmService = 3
        ''' <remarks>Windows Vista 以降</remarks>
        RmExplorer = 4
        ''' <remarks>Windows Vista 以降</remarks>
        RmConsole = 5
        ''' <remarks>Windows Vista 以降</remarks>
        RmCritical = 1000
    End Enum

    ''' <summary>
    ''' プロセス情報を含む構造体
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Private Structure RM_PROCESS_INFO
        ''' <summary>
        ''' RM_UNIQUE_PROCESS 構造体。
        ''' </summary>
        Public Process As RM_UNIQUE_PROCESS
        ''' <summary>
        ''' プロセスをシャットダウンするために使用できる「Windows再起動マネージャ」の外部アプリケーション名を含むヌル終端文字列。
        ''' このメンバーは、再起動マネージャのバックイン関数 RmRegisterResources によって返されるため、外部アプリケーションの名前は常にヌル終端されます。
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=CCH_RM_MAX_APP_NAME + 1)>
        Public strAppName As String
        ''' <summary>
        ''' アプリケーションがサービスの場合、このメンバーにはサービスの短縮名が含まれます。ヌル終端文字列は、アプリケーションがサービスでない場合にCCH_RM_MAX_SVC_NAME + 1文字数の「0文字」が含まれます。 
        ''' <para>再開可能なサービスの場合、戻り値には、サービスの短縮名のCCH_RM_MAX_SVC_NAME + 1文字および再起動を処理する保護されたサービスの名前とベクトルを含む2つの追加の「0終端ヌル終端委署名」が含まれています。 </para>
        ''' このメンバーは、再起動マネージャのCALLER関数 RmRegisterResources によって返される。
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=CCH_RM_MAX_SVC_NAME + 1)>
        Public strServiceShortName As String
        ''' <summary>
        ''' RM_APP_TYPE列挙型の値。この値は、アプリケーションタイプを示します。
        ''' </summary>
        Public ApplicationType As clsProcessFinder.RM_APP_TYPE
        ''' <summary>
        ''' アプリケーションのステータスを含む一連のフラグ。 
        ''' <para>RmStatusUnknown-このフラグは、プロセスおよび再起動動作が不明であることを表します。</para>
        ''' <para>RmStatusRunning-このフラグは、プロセスが実行されていることを表します。</para>
        ''' <para>RmStatusStopped-このフラグは、再起動動作のためにプロセスが停止していることを表します </para>
        ''' <para>RmStatusStoppedOther-これは、別のアプリケーションがその再起動動作のためにプロセスを要求したことを意味します。</para>
        ''' <para>RmStatusRestarting-これは、プロセスが再開されたことを意味します。RmStatusShutdownMasked-これは、プロセスが Windows再起動マネージャの要求されたシャットダウン中にマスクされたシャットダウンを開始したことを意味します。</para>
        ''' <para>RmStatusErrorOnRestart-このフラグは、再起動に失敗したことを示します。CallerActionフラグも必要です。 </para>
        ''' <para>注: Windows エクスプローラーがリソースの所有者として表示される場合、これはエクスプローラーの特別な場合でシャットダウンができません。 再起動マネージャーは、シェル/再起動リストを使用して動作するかどうかを通知します。 </para>
        ''' </summary>
        Public AppStatus As UInteger
        ''' <summary>
        ''' プロセスが実行されているターミナルサービスセッションの ID ※Windows Vista 以降で使用できます
        ''' </summary>
        Public TSSessionId As UInteger
        ''' <summary>
        ''' 再開可能な場合は TRUE、それ以外の場合は FALSE
        ''' </summary>
        <MarshalAs(UnmanagedType.Bool)>
        Public bRestartable As Boolean
    End Structure

    ''' <summary>
    ''' プロセスの一意の識別子を含む構造体
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure RM_UNIQUE_PROCESS
        ''' <summary>
        ''' プロセス ID
        ''' </summary>
        Public dwProcessId As Integer
        ''' <summary>
        ''' プロセスの起動時刻
        ''' </summary>
        Public ProcessStartTime As System.Runtime.InteropServices.ComTypes.FILETIME
    End Structure

    ''' <summary>
    ''' 再起動理由を返さない
    ''' </summary>
    Private Const RmRebootReasonNone As UInteger = &H0
    ''' <summary>
    ''' RM_PROCESS_INFO に渡される文字列の最大長
    ''' </summary>
    Private Const CCH_RM_MAX_APP_NAME As Integer = 255
    ''' <summary>
    ''' RM_PROCESS_INFO に渡されるサービス名の最大長
    ''' </summary>
    Private Const CCH_RM_MAX_SVC_NAME As Integer = 63
    ''' <summary>
    ''' エラーなし
    ''' </summary>
    Private Const ERROR_SUCCESS As Integer = 0
    ''' <summary>
    ''' 追加データ必要
    ''' </summary>
    Private Const ERROR_MORE_DATA As Integer = 234

    ''' <summary>
    ''' These declarations must match the native Restart Manager signatures. CharSet Auto resolves
    ''' to Unicode on Windows NT systems.
    ''' </summary>
    <DllImport("rstrtmgr.dll", EntryPoint:="RmStartSession", CharSet:=CharSet.Auto)>
    Private Shared Function RmStartSession(ByRef pSessionHandle As UInteger, dwSessionFlags As Integer, strSessionKey As String) As Integer
    End Function

    ''' <summary>
    ''' Only files are registered here, so the application and service counts are passed as 0 with
    ''' Nothing arrays.
    ''' </summary>
    <DllImport("rstrtmgr.dll", EntryPoint:="RmRegisterResources", CharSet:=CharSet.Unicode)>
    Private Shared Function RmRegisterResources(pSessionHandle As UInteger, nFiles As UInteger, rgsFilenames As String(), nApplications As UInteger, <[In]()> rgApplications As RM_UNIQUE_PROCESS(), nServices As UInteger, rgsServiceNames As String()) As Integer
    End Function

    ''' <summary>
    ''' The caller fills the struct array with [In], Out, so its layout must match RM_PROCESS_INFO.
    ''' Each string is sized in UTF-16 chars: 255+1 = 256 and 63+1 = 64.
    ''' </summary>
    <DllImport("rstrtmgr.dll", EntryPoint:="RmGetList")>
    Private Shared Function RmGetList(dwSessionHandle As UInteger, ByRef pnProcInfoNeeded As UInteger, ByRef pnProcInfo As UInteger, <[In](), Out()> rgAffectedApps As RM_PROCESS_INFO(), ByRef lpdwRebootReasons As UInteger) As Integer
    End Function

    <DllImport("rstrtmgr.dll", EntryPoint:="RmEndSession")>
    Private Shared Function RmEndSession(pSessionHandle As UInteger) As Integer
    End Function


    ''' <summary>
    ''' 指定したファイルを使用しているプロセスインスタンスのリストを返します
    ''' </summary>
    ''' <param name="path">対象のファイル</param>
    ''' <returns>プロセスインスタンスのリスト</returns>
    Public Shared Function GetLockProcessList(path As String) As List(Of Process)
        Dim handle As UInteger  'Restart Manager Session
        Dim result As Integer   'API Result Value of Restart Manager
        Dim processList As New List(Of Process)
        Dim processCount As UInteger = 0    'The Length of 'affectedApps' array.
        Dim rebootReasons As UInteger = RmRebootReasonNone  'The Reason of need system restart
        Dim requiredProcCount As UInteger = 0   'Size of 'affectedApps' array
        Dim affectedApps As RM_PROCESS_INFO() 'Struct of process and application info array.


        Try
            Dim strSessionKey As String
            Dim sessionFlags As Integer = 0
            'Create Restart Manager Session with unique key.
            strSessionKey = Guid.NewGuid().ToString()
            ' A fresh GUID key gives each call its own session, so concurrent calls do not share
            ' one.
            result = RmStartSession(handle, sessionFlags, strSessionKey)
            If Not result.Equals(ERROR_SUCCESS) Then
                Throw New Win32Exception("Restart Manager Session の開始に失敗しました。")
            End If

            Dim nFiles As UInteger = 1  'Since check only one file, this value is 1.
            Dim strFiles As String() = {path} 'an array of pointer to lock file paths.

            'Register the resources (files) that you want to be checked for locking.
            result = RmRegisterResources(handle, nFiles, strFiles, 0, Nothing, 0, Nothing)
            If Not result.Equals(ERROR_SUCCESS) Then
                Throw New Win32Exception("リソースの登録に失敗しました。")
            End If

            'Get Information for how many processes are locking the resource files.
            result = RmGetList(handle, requiredProcCount, processCount, Nothing, rebootReasons)
            ' The first call passes no array. It returns 0 when no process holds the file, and
            ' then the empty list is returned.
            If result <> 0 Then
                If result = ERROR_MORE_DATA Then
                    'Create an array to store the process info.
                    affectedApps = New RM_PROCESS_INFO(requiredProcCount - 1) {}
                    processCount = requiredProcCount

                    'Get Process info locking the resources.
                    result = RmGetList(handle, requiredProcCount, processCount, affectedApps, rebootReasons)
                    ' Any result other than success throws, including ERROR_MORE_DATA if the count
                    ' grew between the two calls.
                    If Not result.Equals(ERROR_SUCCESS) Then
                        Throw New Win32Exception("リソースをロックしているプロセスを取得できません。")
                    End If

                    Array.ForEach(affectedApps, Sub(proc As RM_PROCESS_INFO)
                                                    Try
                                                        ' If a listed process has already exited,
                                                        ' GetProcessById throws and that ends the whole call
                                                        ' with no list.
                                                        processList.Add(Process.GetProcessById(proc.Process.dwProcessId))
                                                    Catch
                                                        Throw
                                                    End Try
                                                End Sub)
                Else
                    ' Any first-call result other than 0 or ERROR_MORE_DATA is treated as a
                    ' failure.
                    Throw New Win32Exception("リソースをロックしているプロセスを取得できません。" & Environment.NewLine & "結果サイズの取得に失敗しました。")
                End If
            End If
            ' The caller owns the returned Process objects and should dispose them.
            Return processList
        Catch
            Throw
        Finally
            ' The session is ended on every path, including after a throw.
            RmEndSession(handle)
        End Try
    End Function

    ''' <summary>
    ''' 指定のファイルは他のプロセスでロックされているかを返します
    ''' </summary>
    ''' <param name="path">対象のファイル</param>
    ''' <returns>ロックされている場合true</returns>
    Public Shared Function IsLockedByProcess(path As String) As Boolean
        ' This stays False unless at least one process is listed, so an empty list means not
        ' locked.
        Dim result As Boolean = False
        Try
            ' Errors from the lookup propagate, so a throw means the lock state is unknown, not
            ' that the file is unlocked.
            GetLockProcessList(path).ForEach(Sub(proc As Process)
                                                 If proc Is Nothing Then Return
                                                 result = True
                                                 ' Each Process is disposed here because the list is
                                                 ' not returned to the caller.
                                                 proc.Dispose()
                                             End Sub)
            Return result
        Catch
            Throw
        End Try
    End Function
End Class
End Namespace
