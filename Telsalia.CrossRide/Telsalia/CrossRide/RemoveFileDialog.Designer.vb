Namespace Telsalia.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoveFileDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCaution = New System.Windows.Forms.Label()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txbComment = New System.Windows.Forms.TextBox()
        Me.tlpFunc = New System.Windows.Forms.TableLayoutPanel()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.tlpBase.SuspendLayout()
        Me.tlpFunc.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpBase
        '
        Me.tlpBase.ColumnCount = 1
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.Controls.Add(Me.lblCaution, 0, 0)
        Me.tlpBase.Controls.Add(Me.lstFiles, 0, 1)
        Me.tlpBase.Controls.Add(Me.lblComment, 0, 2)
        Me.tlpBase.Controls.Add(Me.txbComment, 0, 3)
        Me.tlpBase.Controls.Add(Me.tlpFunc, 0, 4)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(0, 0)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.Padding = New System.Windows.Forms.Padding(6)
        Me.tlpBase.RowCount = 5
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.Size = New System.Drawing.Size(434, 321)
        Me.tlpBase.TabIndex = 0
        '
        'lblCaution
        '
        Me.lblCaution.AutoSize = True
        Me.lblCaution.Location = New System.Drawing.Point(9, 9)
        Me.lblCaution.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.lblCaution.Name = "lblCaution"
        Me.lblCaution.Size = New System.Drawing.Size(200, 18)
        Me.lblCaution.TabIndex = 0
        Me.lblCaution.Text = "次のファイルを削除しますか？"
        '
        'lstFiles
        '
        Me.lstFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFiles.IntegralHeight = False
        Me.lstFiles.Location = New System.Drawing.Point(9, 36)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lstFiles.Size = New System.Drawing.Size(416, 140)
        Me.lstFiles.TabIndex = 1
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(9, 185)
        Me.lblComment.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(56, 18)
        Me.lblComment.TabIndex = 2
        Me.lblComment.Text = "コメント"
        '
        'txbComment
        '
        Me.txbComment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbComment.Location = New System.Drawing.Point(9, 209)
        Me.txbComment.Multiline = True
        Me.txbComment.Name = "txbComment"
        Me.txbComment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbComment.Size = New System.Drawing.Size(416, 60)
        Me.txbComment.TabIndex = 3
        '
        'tlpFunc
        '
        Me.tlpFunc.AutoSize = True
        Me.tlpFunc.ColumnCount = 3
        Me.tlpFunc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFunc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunc.Controls.Add(Me.btnYes, 1, 0)
        Me.tlpFunc.Controls.Add(Me.btnNo, 2, 0)
        Me.tlpFunc.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpFunc.Location = New System.Drawing.Point(9, 275)
        Me.tlpFunc.Name = "tlpFunc"
        Me.tlpFunc.RowCount = 1
        Me.tlpFunc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFunc.Size = New System.Drawing.Size(416, 34)
        Me.tlpFunc.TabIndex = 4
        '
        'btnYes
        '
        Me.btnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnYes.Location = New System.Drawing.Point(179, 3)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(114, 28)
        Me.btnYes.TabIndex = 0
        Me.btnYes.Text = "はい"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'btnNo
        '
        Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnNo.Location = New System.Drawing.Point(299, 3)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(114, 28)
        Me.btnNo.TabIndex = 1
        Me.btnNo.Text = "いいえ"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'RemoveFileDialog
        '
        Me.AcceptButton = Me.btnYes
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnNo
        Me.ClientSize = New System.Drawing.Size(434, 321)
        Me.Controls.Add(Me.tlpBase)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RemoveFileDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "削除確認"
        Me.tlpBase.ResumeLayout(False)
        Me.tlpBase.PerformLayout()
        Me.tlpFunc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpBase As TableLayoutPanel
    Friend WithEvents lblCaution As Label
    Friend WithEvents lstFiles As ListBox
    Friend WithEvents lblComment As Label
    Friend WithEvents txbComment As TextBox
    Friend WithEvents tlpFunc As TableLayoutPanel
    Friend WithEvents btnYes As Button
    Friend WithEvents btnNo As Button
End Class
End Namespace
