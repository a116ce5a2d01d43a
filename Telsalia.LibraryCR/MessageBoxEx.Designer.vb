<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageBoxEx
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessageBoxEx))
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpMsgBtns = New System.Windows.Forms.TableLayoutPanel()
        Me.cbxOpCheck = New System.Windows.Forms.CheckBox()
        Me.btnMsgOpt1 = New System.Windows.Forms.Button()
        Me.btnMsgOpt2 = New System.Windows.Forms.Button()
        Me.btnMsgOpt3 = New System.Windows.Forms.Button()
        Me.picMsgIcon = New System.Windows.Forms.PictureBox()
        Me.btnPrevMsg = New System.Windows.Forms.Button()
        Me.btnNextMsg = New System.Windows.Forms.Button()
        Me.lblMsgText = New System.Windows.Forms.Label()
        Me.tlpBase.SuspendLayout()
        Me.tlpMsgBtns.SuspendLayout()
        CType(Me.picMsgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpBase
        '
        Me.tlpBase.ColumnCount = 3
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBase.Controls.Add(Me.tlpMsgBtns, 0, 2)
        Me.tlpBase.Controls.Add(Me.picMsgIcon, 0, 0)
        Me.tlpBase.Controls.Add(Me.btnPrevMsg, 2, 0)
        Me.tlpBase.Controls.Add(Me.btnNextMsg, 2, 1)
        Me.tlpBase.Controls.Add(Me.lblMsgText, 1, 0)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(0, 0)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.RowCount = 3
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.Size = New System.Drawing.Size(424, 100)
        Me.tlpBase.TabIndex = 0
        '
        'tlpMsgBtns
        '
        Me.tlpMsgBtns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMsgBtns.AutoSize = True
        Me.tlpMsgBtns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpMsgBtns.ColumnCount = 6
        Me.tlpBase.SetColumnSpan(Me.tlpMsgBtns, 3)
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMsgBtns.Controls.Add(Me.cbxOpCheck, 0, 0)
        Me.tlpMsgBtns.Controls.Add(Me.btnMsgOpt1, 2, 0)
        Me.tlpMsgBtns.Controls.Add(Me.btnMsgOpt2, 3, 0)
        Me.tlpMsgBtns.Controls.Add(Me.btnMsgOpt3, 4, 0)
        Me.tlpMsgBtns.Location = New System.Drawing.Point(3, 63)
        Me.tlpMsgBtns.Name = "tlpMsgBtns"
        Me.tlpMsgBtns.RowCount = 1
        Me.tlpMsgBtns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMsgBtns.Size = New System.Drawing.Size(418, 34)
        Me.tlpMsgBtns.TabIndex = 3
        '
        'cbxOpCheck
        '
        Me.cbxOpCheck.AutoSize = True
        Me.cbxOpCheck.Location = New System.Drawing.Point(3, 3)
        Me.cbxOpCheck.Name = "cbxOpCheck"
        Me.cbxOpCheck.Padding = New System.Windows.Forms.Padding(0, 4, 8, 0)
        Me.cbxOpCheck.Size = New System.Drawing.Size(92, 26)
        Me.cbxOpCheck.TabIndex = 0
        Me.cbxOpCheck.Text = "CheckBox"
        Me.cbxOpCheck.UseVisualStyleBackColor = True
        '
        'btnMsgOpt1
        '
        Me.btnMsgOpt1.Location = New System.Drawing.Point(133, 3)
        Me.btnMsgOpt1.Name = "btnMsgOpt1"
        Me.btnMsgOpt1.Size = New System.Drawing.Size(90, 28)
        Me.btnMsgOpt1.TabIndex = 1
        Me.btnMsgOpt1.Text = "はい"
        Me.btnMsgOpt1.UseVisualStyleBackColor = True
        '
        'btnMsgOpt2
        '
        Me.btnMsgOpt2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnMsgOpt2.Location = New System.Drawing.Point(229, 3)
        Me.btnMsgOpt2.Name = "btnMsgOpt2"
        Me.btnMsgOpt2.Size = New System.Drawing.Size(90, 28)
        Me.btnMsgOpt2.TabIndex = 2
        Me.btnMsgOpt2.Text = "いいえ"
        Me.btnMsgOpt2.UseVisualStyleBackColor = True
        '
        'btnMsgOpt3
        '
        Me.btnMsgOpt3.Location = New System.Drawing.Point(325, 3)
        Me.btnMsgOpt3.Name = "btnMsgOpt3"
        Me.btnMsgOpt3.Size = New System.Drawing.Size(90, 28)
        Me.btnMsgOpt3.TabIndex = 3
        Me.btnMsgOpt3.Text = "キャンセル"
        Me.btnMsgOpt3.UseVisualStyleBackColor = True
        '
        'picMsgIcon
        '
        Me.picMsgIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picMsgIcon.Location = New System.Drawing.Point(12, 12)
        Me.picMsgIcon.Margin = New System.Windows.Forms.Padding(12)
        Me.picMsgIcon.Name = "picMsgIcon"
        Me.tlpBase.SetRowSpan(Me.picMsgIcon, 2)
        Me.picMsgIcon.Size = New System.Drawing.Size(36, 36)
        Me.picMsgIcon.TabIndex = 1
        Me.picMsgIcon.TabStop = False
        '
        'btnPrevMsg
        '
        Me.btnPrevMsg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPrevMsg.AutoSize = True
        Me.btnPrevMsg.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnPrevMsg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPrevMsg.Location = New System.Drawing.Point(391, 3)
        Me.btnPrevMsg.Name = "btnPrevMsg"
        Me.btnPrevMsg.Size = New System.Drawing.Size(30, 24)
        Me.btnPrevMsg.TabIndex = 1
        Me.btnPrevMsg.Text = "▲"
        Me.btnPrevMsg.UseVisualStyleBackColor = True
        '
        'btnNextMsg
        '
        Me.btnNextMsg.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNextMsg.AutoSize = True
        Me.btnNextMsg.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNextMsg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNextMsg.Location = New System.Drawing.Point(391, 33)
        Me.btnNextMsg.Name = "btnNextMsg"
        Me.btnNextMsg.Size = New System.Drawing.Size(30, 24)
        Me.btnNextMsg.TabIndex = 2
        Me.btnNextMsg.Text = "▼"
        Me.btnNextMsg.UseVisualStyleBackColor = True
        '
        'lblMsgText
        '
        Me.lblMsgText.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMsgText.AutoSize = True
        Me.lblMsgText.Location = New System.Drawing.Point(68, 12)
        Me.lblMsgText.Margin = New System.Windows.Forms.Padding(8, 12, 8, 12)
        Me.lblMsgText.Name = "lblMsgText"
        Me.tlpBase.SetRowSpan(Me.lblMsgText, 2)
        Me.lblMsgText.Size = New System.Drawing.Size(308, 36)
        Me.lblMsgText.TabIndex = 0
        Me.lblMsgText.Text = "１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０"
        Me.lblMsgText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MessageBoxEx
        '
        Me.AcceptButton = Me.btnMsgOpt1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnMsgOpt2
        Me.ClientSize = New System.Drawing.Size(424, 100)
        Me.Controls.Add(Me.tlpBase)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessageBoxEx"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrossRide"
        Me.TopMost = True
        Me.tlpBase.ResumeLayout(False)
        Me.tlpBase.PerformLayout()
        Me.tlpMsgBtns.ResumeLayout(False)
        Me.tlpMsgBtns.PerformLayout()
        CType(Me.picMsgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpBase As TableLayoutPanel
    Friend WithEvents tlpMsgBtns As TableLayoutPanel
    Friend WithEvents cbxOpCheck As CheckBox
    Friend WithEvents btnMsgOpt1 As Button
    Friend WithEvents btnMsgOpt2 As Button
    Friend WithEvents btnMsgOpt3 As Button
    Friend WithEvents picMsgIcon As PictureBox
    Friend WithEvents btnPrevMsg As Button
    Friend WithEvents btnNextMsg As Button
    Friend WithEvents lblMsgText As Label

End Class
