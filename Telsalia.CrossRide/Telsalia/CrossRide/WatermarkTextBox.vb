' Draws a gray hint string over a text box whenever the box is painted while empty. The hint is
' kept in a designer-visible property, and setting it to a different value invalidates the control
' so a new paint message follows. The message handler lets the normal paint run first and then
' draws the hint on top of it.
Imports System.ComponentModel

Namespace TELSALIA.CrossRide

    ''' <summary>
    ''' ウォーターマーク機能（テキストにグレーの文字を入れる）を持つテキストボックス
    ''' </summary>
    Public Class WatermarkTextBox

#Region "メンバー定数"
        ''' <summary>
        ''' WM_Paintメッセージ定数
        ''' </summary>
        Private Const CONST_INT_WM_PAINT As Integer = &HF
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Sub New()
            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()
        End Sub
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' テキストが空の場合に表示する文字列
        ''' </summary>
        Private _WatermarkText As String = String.Empty

        ''' <summary>
        ''' テキストが空の場合に表示する文字列を取得または設定します。
        ''' </summary>
        <DefaultValue(""), _
         Category("表示"), _
         Description("テキストが空の場合に表示する文字列を取得または設定します。"), _
         RefreshProperties(RefreshProperties.Repaint)> _
        Public Property WatermarkText() As String
            Get
                Return _WatermarkText
            End Get
            Set(ByVal Value As String)
                ' An unchanged value returns early, which avoids a needless repaint.
                If String.Equals(_WatermarkText, Value) Then
                    Return
                End If

                _WatermarkText = Value

                ' This queues a paint message, so the new hint is drawn later by WndProc and not
                ' here.
                Invalidate()
            End Set
        End Property
#End Region

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' 通常の描画
            MyBase.WndProc(m)

            ' This runs after the base paint, so the hint lies over the freshly drawn empty box.
            ' Once any text exists, nothing extra is drawn.
            If String.Equals(m.Msg, CONST_INT_WM_PAINT) AndAlso _
                String.IsNullOrEmpty(Me.Text) AndAlso _
                Not String.IsNullOrEmpty(Me.WatermarkText) Then

                ' テキストボックスにまだテキストが無く、WatermarkTextが空ではなかったら実行

                Using g As Graphics = Graphics.FromHwnd(Me.Handle)
                    ' クライアント領域を取得
                    Dim r As Rectangle = Me.ClientRectangle
                    ' 左上に1ドット分ずらす
                    r.Offset(1, 1)

                    ' テキストを描画
                    TextRenderer.DrawText(g, Me.WatermarkText, Me.Font, _
                            r, SystemColors.ControlDark, TextFormatFlags.Default)
                End Using
            End If
        End Sub
    End Class
End Namespace
