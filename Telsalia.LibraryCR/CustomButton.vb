Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' 選択状態をグラデーションで表示するボタン
''' </summary>
Public Class CustomButton
    Inherits Button

    ''' <summary>
    ''' Backing field for IsSelected. While it is False, painting is left entirely to Button.
    ''' </summary>
    Private _IsSelected As Boolean = False
    ''' <summary>選択状態(変更時に再描画する)</summary>
    <Browsable(False)>
    Public Property IsSelected As Boolean
        Get
            Return Me._IsSelected
        End Get
        Set(value As Boolean)
            ' Assigning the current value returns early, so repeated assignments cause no extra
            ' repaint.
            If Object.Equals(Me._IsSelected, value) Then Return
            Me._IsSelected = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>グラデーションの角度</summary>
    <DefaultValue(0.0!)>
    Public Property GradientPoint As Single = 0.0!

    ''' <summary>選択時のグラデーションの終了色</summary>
    Public Property SelectedGradientColorTo As Color = SystemColors.Highlight

    ''' <summary>
    ''' Only the selected state is painted here: the gradient background first, then the image, then
    ''' the text on top. The base OnPaint is not called in this state, so Button's own border and
    ''' focus drawing do not appear.
    ''' </summary>
    Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
        If Not Me.IsSelected Then
            MyBase.OnPaint(pevent)
            Return
        End If

        ' 選択時は背景をグラデーションで塗り、画像と文字をその上に描く
        Using brush As New LinearGradientBrush(Me.ClientRectangle, Me.BackColor, Me.SelectedGradientColorTo, Me.GradientPoint)
            ' The gradient fills the whole client area, running from BackColor to
            ' SelectedGradientColorTo along the angle GradientPoint, in degrees.
            pevent.Graphics.FillRectangle(brush, Me.ClientRectangle)
        End Using

        ' The content area shrinks on each side by half the padding plus 2. Example: a 100x40
        ' button with Padding 4 on every side has Horizontal and Vertical 8, so it shrinks by
        ' 8\2+2 = 6 per side, giving 88x28 at (6,6).
        Dim bounds As Rectangle = Rectangle.Inflate(Me.ClientRectangle, -Me.Padding.Horizontal \ 2 - 2, -Me.Padding.Vertical \ 2 - 2)
        If Me.Image IsNot Nothing Then
            ' The image is drawn at its own size, not scaled to bounds. Only its position comes
            ' from ImageAlign.
            pevent.Graphics.DrawImage(Me.Image, New Rectangle(AlignedLocation(bounds, Me.Image.Size, Me.ImageAlign), Me.Image.Size))
        End If
        ' The text wraps within bounds, is aligned by TextAlign and is drawn in ForeColor over the
        ' gradient and image.
        TextRenderer.DrawText(pevent.Graphics, Me.Text, Me.Font, bounds, Me.ForeColor, ToTextFormatFlags(Me.TextAlign))
    End Sub

    ''' <summary>
    ''' 配置に従って領域内の描画位置を返す
    ''' </summary>
    Private Shared Function AlignedLocation(bounds As Rectangle, size As Size, align As ContentAlignment) As Point
        ' Each ContentAlignment value is a single bit, so masking with the three centre, right,
        ' middle or bottom values picks the column and row. Left and Top add nothing. Example:
        ' MiddleRight for a 16x16 image in 88x28 bounds adds 88-16 = 72 to x and (28-16)\2 = 6 to
        ' y.
        Dim x As Integer = bounds.Left
        Dim y As Integer = bounds.Top
        If (align And (ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter)) <> 0 Then x += (bounds.Width - size.Width) \ 2
        If (align And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then x += bounds.Width - size.Width
        If (align And (ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight)) <> 0 Then y += (bounds.Height - size.Height) \ 2
        If (align And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then y += bounds.Height - size.Height
        Return New Point(x, y)
    End Function

    ''' <summary>
    ''' 文字の配置を描画フラグに変換する
    ''' </summary>
    Private Shared Function ToTextFormatFlags(align As ContentAlignment) As TextFormatFlags
        ' WordBreak is always set. Left and Top are zero in TextFormatFlags, so a left or top
        ' alignment needs no flag.
        Dim flags As TextFormatFlags = TextFormatFlags.WordBreak
        If (align And (ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter)) <> 0 Then flags = flags Or TextFormatFlags.HorizontalCenter
        If (align And (ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)) <> 0 Then flags = flags Or TextFormatFlags.Right
        If (align And (ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight)) <> 0 Then flags = flags Or TextFormatFlags.VerticalCenter
        If (align And (ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)) <> 0 Then flags = flags Or TextFormatFlags.Bottom
        Return flags
    End Function
End Class
