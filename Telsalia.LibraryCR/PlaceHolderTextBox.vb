Imports System.ComponentModel

Public Class PlaceHolderTextBox

  ''' <summary>
  ''' 描画メッセージ定数
  ''' </summary>
  Protected Const WM_PAINT As Integer = &HF

#Region "プロパティ"
  Private _PlaceHolderText As String = String.Empty
  ''' <summary>
  ''' テキストが空の場合に表示する文字列(プレースホルダ)を取得または設定します。
  ''' </summary>
  <Category("表示")>
  <DefaultValue("")>
  <Description("テキストが空の場合に表示する文字列(プレースホルダ)を取得または設定します。")>
  <RefreshProperties(RefreshProperties.Repaint)>
  Public Property PlaceHolderText As String
    Get
      Return Me._PlaceHolderText
    End Get
    Set(value As String)
      '設定値が同じならプレースホルダ表示を変更しない
      If Equals(Me._PlaceHolderText, value) Then
        Return
      End If
      Me._PlaceHolderText = value
      'プレースホルダ内容によってテキストが変わるため再描画を行う
      Invalidate()
    End Set
  End Property

  Private _PlaceHolderForeColor As Color = SystemColors.ControlDark
  ''' <summary>
  ''' プレースホルダの文字色を取得または設定します。
  ''' </summary>
  <Category("表示")>
  <Description("プレースホルダの文字色を取得または設定します。")>
  <RefreshProperties(RefreshProperties.Repaint)>
  Public Property PlaceHolderForeColor As Color
    Get
      Return Me._PlaceHolderForeColor
    End Get
    Set(value As Color)
      '設定値が同じならプレースホルダの文字色を変更しない
      If Equals(Me._PlaceHolderForeColor, value) Then
        Return
      End If
      Me._PlaceHolderForeColor = value
      '文字色を変更した場合は再描画を行う
      Invalidate()
    End Set
  End Property
  ''' <summary>
  ''' プレースホルダの文字色がシリアライズされているか確認します
  ''' </summary>
  Protected Function ShouldSerializePlaceHolderForeColor() As Boolean
    ' The designer saves the colour only when it differs from ControlDark; this value, the
    ' initial value and the reset value must stay the same.
    Return Not Equals(Me._PlaceHolderForeColor, SystemColors.ControlDark)
  End Function
  ''' <summary>
  ''' プレースホルダの文字色を既定値に戻します。
  ''' </summary>
  Public Sub ResetPlaceHolderForeColor()
    Me.PlaceHolderForeColor = SystemColors.ControlDark
  End Sub
#End Region


  ''' <summary>
  ''' ウィンドウプロシージャのオーバーライド
  ''' </summary>
  ''' <param name="m">メッセージデータ</param>
  Protected Overrides Sub WndProc(ByRef m As Message)
    ' The base paint runs first so the hint is drawn over the finished control; drawing before
    ' it would be painted over.
    MyBase.WndProc(m)

    '再描画の必要がない場合は、何もしない
    If Not Equals(m.Msg, WM_PAINT) OrElse Not String.IsNullOrEmpty(Me.Text) OrElse String.IsNullOrEmpty(Me.PlaceHolderText) Then
      ' The hint is drawn only when Text is empty and PlaceHolderText is neither Nothing nor
      ' empty.
      Return
    End If

    Using graphics As Graphics = Graphics.FromHwnd(MyBase.Handle)

      'テキストボックスのサイズに合うRECTを作成する
      Dim rec As Rectangle = MyBase.ClientRectangle
      ' Moves the area one pixel right and down, e.g. a client area of 0,0,100,20 becomes
      ' 1,1,100,20.
      rec.Offset(1, 1)

      '文字を描画する
      TextRenderer.DrawText(
        dc:=graphics,
        text:=Me.PlaceHolderText,
        font:=MyBase.Font,
        bounds:=rec,
        foreColor:=Me.PlaceHolderForeColor,
        flags:=(If(MyBase.Multiline, 0, TextFormatFlags.VerticalCenter) Or TextFormatFlags.Left Or (If(MyBase.Multiline, 0, TextFormatFlags.SingleLine))))
    End Using

  End Sub
End Class
