Option Strict Off
Option Explicit On

Namespace My
    
    Partial Friend Class MyApplication

        'プロセスミューテックス(起動状態フラグ保持)
        Private m_objThreadMutex As Threading.Mutex = Nothing

        ''' <summary>
        ''' Keeps the application to one running copy. At startup it creates a system mutex named
        ''' after the assembly and tries to take it without waiting; if another process already
        ''' holds it, this launch is cancelled. The mutex stays in a field until Shutdown closes it.
        ''' A later launch reported to this instance gets an error message instead.
        ''' </summary>
        Protected Overrides Function OnInitialize(ByVal commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            Return MyBase.OnInitialize(commandLineArgs)
        End Function

        ''' <summary>
        ''' Shows the error to the user and leaves the running window where it is rather than
        ''' bringing it forward.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance

            Dim strMessage As String = "多重起動はできません"

            MessageBox.Show(strMessage, "CrossRide エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

            '起動中アプリケーションを前面に表示しない
            e.BringToForeground = False

        End Sub

        ''' <summary>
        ''' The zero timeout makes WaitOne return False at once when another process owns the mutex.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            'アプリケーションの初期化
            Dim appAsm As Reflection.Assembly = Me.GetType().Assembly

            'ミューテックス作成
            m_objThreadMutex = New Threading.Mutex(False, appAsm.GetName.Name)

            'プロセスの起動状態を判断
            If m_objThreadMutex.WaitOne(0, False) = False Then
                'ミューテックス解放
                If m_objThreadMutex IsNot Nothing Then
                    m_objThreadMutex.Close()
                    ' Clearing the field lets the null check in Shutdown skip a second Close.
                    m_objThreadMutex = Nothing
                End If
                '既に起動している場合、起動をキャンセル
                e.Cancel = True
                ' Cancelling Startup stops this launch before its main form runs.
                Return

            End If

        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown

            'ミューテックス解放
            If m_objThreadMutex IsNot Nothing Then
                ' Closing the handle lets a later launch take the mutex name once this process
                ' ends.
                m_objThreadMutex.Close()
                m_objThreadMutex = Nothing
            End If

        End Sub

    End Class

End Namespace
