' Provides a DataGridView column whose cells show an integer as a progress bar between a minimum
' and a maximum, with an icon in place of the bar once the value reaches the maximum. The column
' stores the range on its template cell and, when it is changed, copies it into every existing
' row. New rows get the range because Clone copies it. Paint clamps the value, turns it into a
' fraction of the range and draws either with the visual-style renderer or with plain rectangles.
Option Strict On
Option Explicit On

Namespace TELSALIA.CrossRide
Public Class DataGridViewProgressBarColumn
    Inherits DataGridViewTextBoxColumn
    ''' <summary>
    ''' New rows clone this template, so each row's cell is a DataGridViewProgressBarCell that
    ''' carries the template's range.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' セルとして、DataGridViewProgressBarCellクラスを使用する
        Me.CellTemplate = New DataGridViewProgressBarCell
    End Sub

    ' CellTemplateプロパティのオーバーライド
    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal Value As DataGridViewCell)
            ' DataGridViewProgressBarCell以外のオブジェクトが
            ' 指定された時は、例外をスロー
            If Not TypeOf Value Is DataGridViewProgressBarCell Then
                ' Rejecting other cell types keeps the DirectCast calls in Maximum and Mimimum
                ' from failing.
                Throw New InvalidCastException("DataGridViewProgressBarCellオブジェクトを指定してください。")
            End If
            MyBase.CellTemplate = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is read from the template cell. Setting it updates the template for future rows
    ''' and then each existing row's cell, so the range stays the same across the column.
    ''' </summary>
    Public Property Maximum() As Integer
        Get
            Return DirectCast(Me.CellTemplate, _
                DataGridViewProgressBarCell).Maximum
        End Get
        Set(ByVal Value As Integer)
            If Maximum = Value Then Return '設定の必要がない時は抜ける
            DirectCast(Me.CellTemplate, _
                DataGridViewProgressBarCell).Maximum = Value
            'すでにデータが追加されている場合、個々のセルに反映させる必要がある
            If Me.DataGridView Is Nothing Then Return
            Dim r As DataGridViewRow, i As Integer
            For i = 0 To Me.DataGridView.RowCount - 1
                ' SharedRow returns the row without unsharing it, so rows that share a row object
                ' all get the new value through one cell, and they stay shared.
                r = Me.DataGridView.Rows.SharedRow(i) '行のテンプレートを取得
                DirectCast(r.Cells(Me.Index), DataGridViewProgressBarCell).Maximum = Value
            Next
        End Set
    End Property
    ''' <summary>
    ''' Mirrors Maximum for the lower bound: the template is updated, then each existing row.
    ''' </summary>
    Public Property Mimimum() As Integer
        Get
            Return DirectCast(Me.CellTemplate, _
                DataGridViewProgressBarCell).Mimimum
        End Get
        Set(ByVal Value As Integer)
            If Mimimum = Value Then Return '設定の必要がない時は抜ける
            DirectCast(Me.CellTemplate, _
                DataGridViewProgressBarCell).Mimimum = Value
            'すでにデータが追加されている場合、個々のセルに反映させる必要がある
            If Me.DataGridView Is Nothing Then Return
            Dim r As DataGridViewRow, i As Integer
            For i = 0 To Me.DataGridView.RowCount - 1
                r = Me.DataGridView.Rows.SharedRow(i) '行のテンプレートを取得
                DirectCast(r.Cells(Me.Index), DataGridViewProgressBarCell).Mimimum = Value
            Next
        End Set
    End Property
End Class

'---------------------------------------------
Public Class DataGridViewProgressBarCell
    Inherits DataGridViewTextBoxCell


    ''' <summary>
    ''' The default range is 0 to 100.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        Me.Maximum = 100

        Me.Mimimum = 0

    End Sub

    Private _Maximum As Integer
    Public Property Maximum() As Integer
        Get
            Return _Maximum
        End Get
        Set(ByVal value As Integer)
            _Maximum = value
        End Set
    End Property

    Private _Mimimum As Integer
    Public Property Mimimum() As Integer
        Get
            Return _Mimimum
        End Get
        Set(ByVal value As Integer)
            _Mimimum = value
        End Set
    End Property


    ''' <summary>
    ''' Paint draws a bar only when the value is an Integer; values of any other type are painted as
    ''' ordinary text cells.
    ''' </summary>
    Public Overrides ReadOnly Property ValueType() As Type
        Get
            '値の型としてInteger型を返す
            Return GetType(Integer)
        End Get
    End Property

    ''' <summary>
    ''' A new row starts at 0, which is the default minimum.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            '新しい行の時は0を返す
            Return 0
        End Get
    End Property

    ' Cloneメソッドのオーバーライド
    Public Overrides Function Clone() As Object
        ' Maximumプロパティの値をコピーする
        Dim dataGridViewCell As DataGridViewProgressBarCell = DirectCast(MyBase.Clone(), DataGridViewProgressBarCell)
        ' The range is copied here so that cells cloned from the template keep the column's
        ' Maximum and Mimimum instead of the constructor defaults.
        dataGridViewCell.Maximum = Me.Maximum
        dataGridViewCell.Mimimum = Me.Mimimum
        Return dataGridViewCell
    End Function

    ' Paintメソッドのオーバーライド
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal cellState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)
        ' 値がInteger型の時は、値を描画
        If TypeOf value Is Integer Then
            'セルに表示する文字列を作る
            Dim intValue As Integer = Convert.ToInt32(value)
            ' Out-of-range values are clamped first, so the fraction below stays between 0 and 1.
            If intValue < Me.Mimimum Then
                intValue = Me.Mimimum
            End If
            If intValue > Me.Maximum Then
                intValue = Me.Maximum
            End If
            Dim fltValue As Double
            ' The fraction is taken over the range. For example, with Mimimum 0, Maximum 200 and
            ' value 50, it is 50 / 200 = 0.25.
            fltValue = (intValue - Me.Mimimum) / (Me.Maximum - Me.Mimimum)
            '背景を描画する
            If (paintParts And DataGridViewPaintParts.Border) = _
                DataGridViewPaintParts.Border Then
                Me.PaintBorder(graphics, clipBounds, cellBounds, _
                    cellStyle, advancedBorderStyle)
            End If
            Dim borderWidths As Rectangle = Me.BorderWidths(advancedBorderStyle)
            Dim valBounds As Rectangle = New Rectangle( _
                cellBounds.Left + borderWidths.Left, _
                cellBounds.Top + borderWidths.Top, _
                cellBounds.Width - borderWidths.Right, _
                cellBounds.Height - borderWidths.Bottom)
            If (paintParts And DataGridViewPaintParts.Background) = _
                DataGridViewPaintParts.Background Then
                Using cellBackground As SolidBrush = New SolidBrush(cellStyle.BackColor)
                    graphics.FillRectangle(cellBackground, valBounds)
                End Using
            End If

            '実際に描画する範囲
            valBounds.Offset(cellStyle.Padding.Left, cellStyle.Padding.Top)
            valBounds.Width -= cellStyle.Padding.Horizontal
            valBounds.Height -= cellStyle.Padding.Vertical

            ' At the maximum, the area is made square and centred before the icon is drawn. For
            ' example, an area 100 wide and 20 high is moved right by 100/2 - 20/2 = 40 and
            ' narrowed to 20, so the icon is not stretched.
            If intValue >= Maximum Then
                Dim resizeValue As Integer
                If valBounds.Width > valBounds.Height Then
                    resizeValue = Convert.ToInt32(valBounds.Width / 2 - valBounds.Height / 2)
                    valBounds.Offset(resizeValue, 0)
                    valBounds.Width = valBounds.Height
                Else
                    resizeValue = Convert.ToInt32(valBounds.Height / 2 - valBounds.Width / 2)
                    valBounds.Offset(0, resizeValue)
                    valBounds.Height = valBounds.Width
                End If
                graphics.DrawImage(My.Resources.icon_accepted_48, valBounds)

            Else
                If (paintParts And DataGridViewPaintParts.ContentForeground) = DataGridViewPaintParts.ContentForeground Then
                    ' The visual-style renderer is used only when the system supports it;
                    ' otherwise the bar is drawn by hand below.
                    If ProgressBarRenderer.IsSupported Then
                        ProgressBarRenderer.DrawHorizontalBar(graphics, valBounds)
                        ' The chunks sit 3 px inside the bar. The inner width is scaled by the
                        ' fraction: 106 px gives 100 inner px, and 35% of that is 35 px.
                        Dim newValBounds As Rectangle = New Rectangle( _
                            valBounds.Left + 3, _
                            valBounds.Top + 3, _
                            valBounds.Width - 6, _
                            valBounds.Height - 6)
                        newValBounds.Width = CInt(Math.Round(newValBounds.Width * fltValue))
                        ProgressBarRenderer.DrawHorizontalChunks(graphics, _
                            newValBounds)
                    Else
                        '「ビジュアルスタイル」を無効にしている時は、自力で描画
                        graphics.FillRectangle(Brushes.White, valBounds)
                        graphics.DrawRectangle(Pens.Black, valBounds)
                        ' The fill starts 1 px inside the black outline and is scaled by the
                        ' fraction. For example, a 81 px area gives an 80 px inner width, and a
                        ' fraction of 0.5 fills 40 px.
                        Dim newValBounds As Rectangle = New Rectangle( _
                            valBounds.Left + 1, _
                            valBounds.Top + 1, _
                            valBounds.Width - 1, _
                            valBounds.Height - 1)
                        newValBounds.Width = CInt(Math.Round(newValBounds.Width * fltValue))
                        graphics.FillRectangle(Brushes.Blue, newValBounds)
                    End If
                End If
            End If
            '描画が終わったらこのPaintメソッドから抜ける
        Else
            '基本のPaint処理をしてもらう
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, _
                cellState, value, formattedValue, errorText, cellStyle, _
                advancedBorderStyle, paintParts)
        End If
    End Sub

End Class
End Namespace
