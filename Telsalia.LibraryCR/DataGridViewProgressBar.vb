' A DataGridView column whose cells draw an Integer value as a progress bar between per-cell
' Minimum and Maximum, or as an accepted icon once the value reaches Maximum. The column keeps the
' limits on its cell template and pushes changes to its cell in every existing row. Clone copies
' the limits into cells made from the template. Non-Integer values fall back to ordinary text cell
' painting.
Imports System.ComponentModel

Public Class DataGridViewProgressBarColumn
    Inherits DataGridViewTextBoxColumn

    Public Overrides Property CellTemplate As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(value As DataGridViewCell)
            ' Only progress-bar cells are accepted, so the DirectCast of the template in Maximum
            ' and Minimum relies on this check.
            If TryCast(value, DataGridViewProgressBarCell) Is Nothing Then
                Throw New InvalidCastException("DataGridViewProgressBarCellオブジェクトを指定してください。")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return DirectCast(Me.CellTemplate, DataGridViewProgressBarCell).Maximum
        End Get
        Set(value As Integer)
            ' An unchanged value returns early. Otherwise the template is updated and, once the
            ' column belongs to a grid, so is the cell at this column's Index in every row.
            If Object.Equals(Me.Maximum, value) Then Return
            DirectCast(Me.CellTemplate, DataGridViewProgressBarCell).Maximum = value
            If Me.DataGridView Is Nothing Then Return
            For Each row As DataGridViewRow In Me.DataGridView.Rows
                DirectCast(row.Cells(Me.Index), DataGridViewProgressBarCell).Maximum = value
            Next
        End Set
    End Property

    Public Property Minimum As Integer
        Get
            Return DirectCast(Me.CellTemplate, DataGridViewProgressBarCell).Minimum
        End Get
        Set(value As Integer)
            ' Same steps as Maximum: first the template, then the cells of rows already in the
            ' grid.
            If Object.Equals(Me.Minimum, value) Then Return
            DirectCast(Me.CellTemplate, DataGridViewProgressBarCell).Minimum = value
            If Me.DataGridView Is Nothing Then Return
            For Each row As DataGridViewRow In Me.DataGridView.Rows
                DirectCast(row.Cells(Me.Index), DataGridViewProgressBarCell).Minimum = value
            Next
        End Set
    End Property

    Public Sub New()
        MyBase.New
        ' The base constructor installs a text box template. Replacing it passes the CellTemplate
        ' check and gives the 0 to 100 defaults.
        Me.CellTemplate = New DataGridViewProgressBarCell
    End Sub
End Class

Public Class DataGridViewProgressBarCell
    Inherits DataGridViewTextBoxCell

    Public Property Maximum As Integer = 100

    Public Property Minimum As Integer = 0

    ''' <summary>
    ''' Integer as value type plus a 0 default for new rows lets a fresh row's value take the bar
    ''' branch in Paint.
    ''' </summary>
    Public Overrides ReadOnly Property ValueType As Type
        Get
            Return GetType(Integer)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue As Object
        Get
            Return 0
        End Get
    End Property

    Public Overrides Function Clone() As Object
        ' The base Clone builds a cell of this same type but does not copy these two limits, so
        ' they are copied by hand.
        Dim dataGridViewCell As DataGridViewProgressBarCell = DirectCast(MyBase.Clone, DataGridViewProgressBarCell)
        dataGridViewCell.Maximum = Me.Maximum
        dataGridViewCell.Minimum = Me.Minimum
        Return dataGridViewCell
    End Function

    ' Paintメソッドのオーバーライド
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal cellState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)
        ' 値がInteger型の時は、値を描画
        If TypeOf value Is Integer Then
            'セルに表示する文字列を作る
            Dim intValue As Integer = Convert.ToInt32(value)
            ' The value is clamped into Minimum..Maximum, so the fraction stays between 0 and 1.
            ' VB "/" gives a Double here: with 0..100 and value 35, fltValue is 0.35, not 0.
            If intValue < Me.Minimum Then
                intValue = Me.Minimum
            End If
            If intValue > Me.Maximum Then
                intValue = Me.Maximum
            End If
            Dim fltValue As Double
            fltValue = (intValue - Me.Minimum) / (Me.Maximum - Me.Minimum)
            '背景を描画する
            If (paintParts And DataGridViewPaintParts.Border) = _
                DataGridViewPaintParts.Border Then
                ' The border is drawn first; its widths are then taken off so the bar lies inside
                ' it.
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
            ' Padding shrinks the area further, and both the icon and the bar use this padded
            ' rectangle.
            valBounds.Width -= cellStyle.Padding.Horizontal
            valBounds.Height -= cellStyle.Padding.Vertical

            ' After clamping, this runs only when the value equals Maximum. The icon is drawn as a
            ' square centred along the longer side. For a 100 x 20 area, resizeValue is 50 - 10 =
            ' 40, so the icon starts 40 px in and is 20 px wide.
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
                ' The bar is drawn only when content foreground is requested; the icon branch
                ' above ignores this flag.
                If (paintParts And DataGridViewPaintParts.ContentForeground) = DataGridViewPaintParts.ContentForeground Then
                    ' With visual styles the themed bar and chunk renderers are used; otherwise
                    ' plain brushes paint a white box, black outline and blue fill.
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
                        ' The fallback fill is inset 1 px and scaled by the same fraction. A 51 px
                        ' wide bar gives 50 inner px, and at 0.5 the fill is 25 px wide.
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
