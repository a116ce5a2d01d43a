Imports System.ComponentModel

Public Class DataGridViewProgressBarColumn
    Inherits DataGridViewTextBoxColumn

    Public Overrides Property CellTemplate As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(value As DataGridViewCell)
            ' Any other cell type, including Nothing, is rejected, so the DirectCasts in Maximum
            ' and Minimum always hold.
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
            If Object.Equals(Me.Maximum, value) Then Return
            DirectCast(Me.CellTemplate, DataGridViewProgressBarCell).Maximum = value
            ' Before the column is in a grid, only the template changes.
            If Me.DataGridView Is Nothing Then Return
            ' Existing rows were cloned from the template earlier, so each row's cell must be
            ' updated too.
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
        ' Must be set here, because Maximum and Minimum read the template.
        Me.CellTemplate = New DataGridViewProgressBarCell
    End Sub
End Class

Public Class DataGridViewProgressBarCell
    Inherits DataGridViewTextBoxCell

    Public Property Maximum As Integer = 100

    Public Property Minimum As Integer = 0

    ''' <summary>
    ''' Values are Integers within Minimum to Maximum, 0 to 100 by default.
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

    ''' <summary>
    ''' Copies the range so that new rows cloned from the template get the column's Maximum and
    ''' Minimum.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim dataGridViewCell As DataGridViewProgressBarCell = DirectCast(MyBase.Clone, DataGridViewProgressBarCell)
        dataGridViewCell.Maximum = Me.Maximum
        dataGridViewCell.Minimum = Me.Minimum
        Return dataGridViewCell
    End Function
End Class
