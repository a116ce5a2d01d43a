Namespace TELSALIA.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MSGINFO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MSGINFO))
        Me.picMsgIcon = New System.Windows.Forms.PictureBox()
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.lblMsgText = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.flpMsgBtns = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbxOpCheck = New System.Windows.Forms.CheckBox()
        Me.btnMsgOpt1 = New System.Windows.Forms.Button()
        Me.btnMsgOpt2 = New System.Windows.Forms.Button()
        Me.btnMsgOpt3 = New System.Windows.Forms.Button()
        Me.picNextMsg = New System.Windows.Forms.PictureBox()
        CType(Me.picMsgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpBase.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.flpMsgBtns.SuspendLayout()
        CType(Me.picNextMsg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picMsgIcon
        '
        Me.picMsgIcon.Location = New System.Drawing.Point(12, 12)
        Me.picMsgIcon.Margin = New System.Windows.Forms.Padding(12)
        Me.picMsgIcon.Name = "picMsgIcon"
        Me.picMsgIcon.Size = New System.Drawing.Size(32, 32)
        Me.picMsgIcon.TabIndex = 0
        Me.picMsgIcon.TabStop = False
        '
        'tlpBase
        '
        Me.tlpBase.ColumnCount = 3
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpBase.Controls.Add(Me.lblMsgText, 1, 0)
        Me.tlpBase.Controls.Add(Me.picMsgIcon, 0, 0)
        Me.tlpBase.Controls.Add(Me.Panel1, 0, 1)
        Me.tlpBase.Controls.Add(Me.picNextMsg, 2, 0)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(0, 0)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.RowCount = 2
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpBase.Size = New System.Drawing.Size(402, 96)
        Me.tlpBase.TabIndex = 1
        '
        'lblMsgText
        '
        Me.lblMsgText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMsgText.AutoSize = True
        Me.lblMsgText.Location = New System.Drawing.Point(68, 16)
        Me.lblMsgText.Margin = New System.Windows.Forms.Padding(8, 12, 0, 12)
        Me.lblMsgText.Name = "lblMsgText"
        Me.lblMsgText.Size = New System.Drawing.Size(301, 24)
        Me.lblMsgText.TabIndex = 3
        Me.lblMsgText.Text = "１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０"
        Me.lblMsgText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.tlpBase.SetColumnSpan(Me.Panel1, 3)
        Me.Panel1.Controls.Add(Me.flpMsgBtns)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(402, 40)
        Me.Panel1.TabIndex = 4
        '
        'flpMsgBtns
        '
        Me.flpMsgBtns.AutoSize = True
        Me.flpMsgBtns.Controls.Add(Me.cbxOpCheck)
        Me.flpMsgBtns.Controls.Add(Me.btnMsgOpt1)
        Me.flpMsgBtns.Controls.Add(Me.btnMsgOpt2)
        Me.flpMsgBtns.Controls.Add(Me.btnMsgOpt3)
        Me.flpMsgBtns.Location = New System.Drawing.Point(12, 4)
        Me.flpMsgBtns.Margin = New System.Windows.Forms.Padding(12, 4, 12, 8)
        Me.flpMsgBtns.Name = "flpMsgBtns"
        Me.flpMsgBtns.Size = New System.Drawing.Size(378, 29)
        Me.flpMsgBtns.TabIndex = 2
        '
        'cbxOpCheck
        '
        Me.cbxOpCheck.AutoSize = True
        Me.cbxOpCheck.Location = New System.Drawing.Point(3, 3)
        Me.cbxOpCheck.Name = "cbxOpCheck"
        Me.cbxOpCheck.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        Me.cbxOpCheck.Size = New System.Drawing.Size(84, 20)
        Me.cbxOpCheck.TabIndex = 5
        Me.cbxOpCheck.Text = "CheckBox"
        Me.cbxOpCheck.UseVisualStyleBackColor = True
        '
        'btnMsgOpt1
        '
        Me.btnMsgOpt1.Location = New System.Drawing.Point(93, 3)
        Me.btnMsgOpt1.Name = "btnMsgOpt1"
        Me.btnMsgOpt1.Size = New System.Drawing.Size(90, 23)
        Me.btnMsgOpt1.TabIndex = 2
        Me.btnMsgOpt1.Text = "はい"
        Me.btnMsgOpt1.UseVisualStyleBackColor = True
        '
        'btnMsgOpt2
        '
        Me.btnMsgOpt2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnMsgOpt2.Location = New System.Drawing.Point(189, 3)
        Me.btnMsgOpt2.Name = "btnMsgOpt2"
        Me.btnMsgOpt2.Size = New System.Drawing.Size(90, 23)
        Me.btnMsgOpt2.TabIndex = 3
        Me.btnMsgOpt2.Text = "いいえ"
        Me.btnMsgOpt2.UseVisualStyleBackColor = True
        '
        'btnMsgOpt3
        '
        Me.btnMsgOpt3.Location = New System.Drawing.Point(285, 3)
        Me.btnMsgOpt3.Name = "btnMsgOpt3"
        Me.btnMsgOpt3.Size = New System.Drawing.Size(90, 23)
        Me.btnMsgOpt3.TabIndex = 4
        Me.btnMsgOpt3.Text = "キャンセル"
        Me.btnMsgOpt3.UseVisualStyleBackColor = True
        '
        'picNextMsg
        '
        Me.picNextMsg.BackgroundImage = CType(resources.GetObject("picNextMsg.BackgroundImage"), System.Drawing.Image)
        Me.picNextMsg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picNextMsg.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNextMsg.Location = New System.Drawing.Point(375, 3)
        Me.picNextMsg.Name = "picNextMsg"
        Me.picNextMsg.Size = New System.Drawing.Size(24, 50)
        Me.picNextMsg.TabIndex = 5
        Me.picNextMsg.TabStop = False
        '
        'MSGINFO
        '
        Me.AcceptButton = Me.btnMsgOpt1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnMsgOpt2
        Me.ClientSize = New System.Drawing.Size(402, 96)
        Me.Controls.Add(Me.tlpBase)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MSGINFO"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrossRide"
        Me.TopMost = True
        CType(Me.picMsgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpBase.ResumeLayout(False)
        Me.tlpBase.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.flpMsgBtns.ResumeLayout(False)
        Me.flpMsgBtns.PerformLayout()
        CType(Me.picNextMsg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picMsgIcon As System.Windows.Forms.PictureBox
    Friend WithEvents tlpBase As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnMsgOpt2 As System.Windows.Forms.Button
    Friend WithEvents btnMsgOpt1 As System.Windows.Forms.Button
    Friend WithEvents flpMsgBtns As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblMsgText As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnMsgOpt3 As System.Windows.Forms.Button
    Friend WithEvents picNextMsg As System.Windows.Forms.PictureBox
    Friend WithEvents cbxOpCheck As System.Windows.Forms.CheckBox
End Class
End Namespace
