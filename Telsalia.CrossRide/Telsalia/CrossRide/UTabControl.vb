Namespace TELSALIA.CrossRide
Public Class UTabControl
    '-----------------------------------------------------------------
    '機能　：（ローカル）左端のページインデックス
    '-----------------------------------------------------------------
    Private m_intLeftPageIndex As Integer = 0
    '-----------------------------------------------------------------
    '機能　：（公開）TabPageDisplayChangedイベント
    '-----------------------------------------------------------------
    <System.ComponentModel.Description("タブページの表示位置が変更されたときに発生するイベントです")> _
    Public Event TabPageDisplayChanged As EventHandler
    '-----------------------------------------------------------------
    '機能　：コールバックのオーバーライド
    '-----------------------------------------------------------------
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_HSCROLL As Integer = &H114
        MyBase.WndProc(m)
        Select Case m.Msg
            ' Scrolling the tab strip's arrows sends this message without changing the selection.
            Case WM_HSCROLL
                Call LS_RaiseEventTabPageDisplayChanged()
        End Select
    End Sub
    '-----------------------------------------------------------------
    '機能　：(ローカル) 選択されているタブが変わった時
    '-----------------------------------------------------------------
    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
        ' This is raised before the base call, so TabPageDisplayChanged handlers run before
        ' SelectedIndexChanged handlers.
        Call LS_RaiseEventTabPageDisplayChanged()
        MyBase.OnSelectedIndexChanged(e)
    End Sub
    '-----------------------------------------------------------------
    '機能　：タブページの表示位置が変更されたときに発生するイベントの発生
    '-----------------------------------------------------------------
    Private Sub LS_RaiseEventTabPageDisplayChanged()
        Dim blnFlg As Boolean = False
        'タブページの座標0をチェック
        For i As Integer = 0 To (Me.TabCount - 1)
            ' The first index whose tab rectangle starts right of x = 0 is the leftmost visible tab.
            ' It becomes the stored index, and the event is raised only when it differs from the
            ' stored one, and never when there are no tabs.
            If (Me.GetTabRect(i).X > 0) Then
                If (i <> m_intLeftPageIndex) Then
                    m_intLeftPageIndex = i
                    blnFlg = True
                End If
                Exit For
            End If
        Next i
        If blnFlg = True Then
            RaiseEvent TabPageDisplayChanged(Me, New EventArgs)
        End If
    End Sub
End Class
End Namespace
