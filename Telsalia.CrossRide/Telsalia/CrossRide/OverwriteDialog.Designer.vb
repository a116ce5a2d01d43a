Namespace Telsalia.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OverwriteDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OverwriteDialog))
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpFunc = New System.Windows.Forms.TableLayoutPanel()
        Me.cbxOpCheck = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSkip = New System.Windows.Forms.Button()
        Me.flpFileInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblCaution = New System.Windows.Forms.Label()
        Me.tlpBase.SuspendLayout()
        Me.tlpFunc.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpBase
        '
        Me.tlpBase.AutoSize = True
        Me.tlpBase.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpBase.ColumnCount = 1
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBase.Controls.Add(Me.tlpFunc, 0, 2)
        Me.tlpBase.Controls.Add(Me.flpFileInfo, 0, 1)
        Me.tlpBase.Controls.Add(Me.lblCaution, 0, 0)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(0, 0)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.RowCount = 3
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.Size = New System.Drawing.Size(584, 561)
        Me.tlpBase.TabIndex = 0
        '
        'tlpFunc
        '
        Me.tlpFunc.AutoSize = True
        Me.tlpFunc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpFunc.ColumnCount = 3
        Me.tlpFunc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFunc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunc.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpFunc.Controls.Add(Me.cbxOpCheck, 0, 0)
        Me.tlpFunc.Controls.Add(Me.btnCancel, 2, 0)
        Me.tlpFunc.Controls.Add(Me.btnSkip, 1, 0)
        Me.tlpFunc.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpFunc.Location = New System.Drawing.Point(3, 72)
        Me.tlpFunc.Margin = New System.Windows.Forms.Padding(3, 10, 0, 0)
        Me.tlpFunc.Name = "tlpFunc"
        Me.tlpFunc.RowCount = 1
        Me.tlpFunc.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFunc.Size = New System.Drawing.Size(581, 34)
        Me.tlpFunc.TabIndex = 2
        '
        'cbxOpCheck
        '
        Me.cbxOpCheck.AutoSize = True
        Me.cbxOpCheck.Location = New System.Drawing.Point(3, 3)
        Me.cbxOpCheck.Name = "cbxOpCheck"
        Me.cbxOpCheck.Padding = New System.Windows.Forms.Padding(4, 4, 8, 0)
        Me.cbxOpCheck.Size = New System.Drawing.Size(207, 26)
        Me.cbxOpCheck.TabIndex = 0
        Me.cbxOpCheck.Text = "同じ処理を以降の項目にも適用"
        Me.cbxOpCheck.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Image = My.Resources.Resources.icon_cancel
        Me.btnCancel.Location = New System.Drawing.Point(464, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnCancel.Size = New System.Drawing.Size(114, 28)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = " キャンセル"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSkip
        '
        Me.btnSkip.Location = New System.Drawing.Point(344, 3)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(114, 28)
        Me.btnSkip.TabIndex = 1
        Me.btnSkip.Text = "スキップ"
        Me.btnSkip.UseVisualStyleBackColor = True
        '
        'flpFileInfo
        '
        Me.flpFileInfo.AutoSize = True
        Me.flpFileInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpFileInfo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFileInfo.Location = New System.Drawing.Point(10, 59)
        Me.flpFileInfo.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.flpFileInfo.Name = "flpFileInfo"
        Me.flpFileInfo.Size = New System.Drawing.Size(0, 0)
        Me.flpFileInfo.TabIndex = 1
        '
        'lblCaution
        '
        Me.lblCaution.AutoSize = True
        Me.lblCaution.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaution.Location = New System.Drawing.Point(10, 6)
        Me.lblCaution.Margin = New System.Windows.Forms.Padding(10, 6, 3, 4)
        Me.lblCaution.MaximumSize = New System.Drawing.Size(476, 0)
        Me.lblCaution.Name = "lblCaution"
        Me.lblCaution.Size = New System.Drawing.Size(475, 46)
        Me.lblCaution.TabIndex = 0
        Me.lblCaution.Text = "このフォルダには既に同じ名前のファイルがあります。更新するファイルを選択してください。"
        Me.lblCaution.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OverwriteDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.tlpBase)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "OverwriteDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "上書き確認"
        Me.tlpBase.ResumeLayout(False)
        Me.tlpBase.PerformLayout()
        Me.tlpFunc.ResumeLayout(False)
        Me.tlpFunc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tlpBase As TableLayoutPanel
    Friend WithEvents lblCaution As Label
    Friend WithEvents flpFileInfo As FlowLayoutPanel
    Friend WithEvents tlpFunc As TableLayoutPanel
    Friend WithEvents cbxOpCheck As CheckBox
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSkip As Button
End Class
End Namespace
