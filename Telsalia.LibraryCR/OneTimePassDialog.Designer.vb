<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OneTimePassDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OneTimePassDialog))
        Me.lblCaution_01 = New System.Windows.Forms.Label()
        Me.tlpCaution_02 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDate_HD = New System.Windows.Forms.Label()
        Me.lblDate_CT = New System.Windows.Forms.Label()
        Me.lblTitle_CT = New System.Windows.Forms.Label()
        Me.lblTitle_HD = New System.Windows.Forms.Label()
        Me.lblFrom_HD = New System.Windows.Forms.Label()
        Me.lblFrom_CL = New System.Windows.Forms.Label()
        Me.lblFrom_CT = New System.Windows.Forms.Label()
        Me.lblTitle_CL = New System.Windows.Forms.Label()
        Me.lblDate_CL = New System.Windows.Forms.Label()
        Me.lblCaution_03 = New System.Windows.Forms.Label()
        Me.txtOnetimePass = New System.Windows.Forms.TextBox()
        Me.btnAuthenticate = New System.Windows.Forms.Button()
        Me.tlpCaution_02.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCaution_01
        '
        Me.lblCaution_01.AutoSize = True
        Me.lblCaution_01.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaution_01.Location = New System.Drawing.Point(12, 9)
        Me.lblCaution_01.Name = "lblCaution_01"
        Me.lblCaution_01.Size = New System.Drawing.Size(334, 23)
        Me.lblCaution_01.TabIndex = 0
        Me.lblCaution_01.Text = "xxx**@xxx**宛てに通知メールを送りました。"
        '
        'tlpCaution_02
        '
        Me.tlpCaution_02.AutoSize = True
        Me.tlpCaution_02.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpCaution_02.ColumnCount = 3
        Me.tlpCaution_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCaution_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCaution_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCaution_02.Controls.Add(Me.lblDate_HD, 0, 2)
        Me.tlpCaution_02.Controls.Add(Me.lblDate_CT, 2, 2)
        Me.tlpCaution_02.Controls.Add(Me.lblTitle_CT, 2, 1)
        Me.tlpCaution_02.Controls.Add(Me.lblTitle_HD, 0, 1)
        Me.tlpCaution_02.Controls.Add(Me.lblFrom_HD, 0, 0)
        Me.tlpCaution_02.Controls.Add(Me.lblFrom_CL, 1, 0)
        Me.tlpCaution_02.Controls.Add(Me.lblFrom_CT, 2, 0)
        Me.tlpCaution_02.Controls.Add(Me.lblTitle_CL, 1, 1)
        Me.tlpCaution_02.Controls.Add(Me.lblDate_CL, 1, 2)
        Me.tlpCaution_02.Location = New System.Drawing.Point(19, 39)
        Me.tlpCaution_02.Name = "tlpCaution_02"
        Me.tlpCaution_02.RowCount = 3
        Me.tlpCaution_02.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCaution_02.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCaution_02.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCaution_02.Size = New System.Drawing.Size(546, 84)
        Me.tlpCaution_02.TabIndex = 1
        '
        'lblDate_HD
        '
        Me.lblDate_HD.AutoSize = True
        Me.lblDate_HD.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate_HD.Location = New System.Drawing.Point(3, 60)
        Me.lblDate_HD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblDate_HD.Name = "lblDate_HD"
        Me.lblDate_HD.Size = New System.Drawing.Size(61, 20)
        Me.lblDate_HD.TabIndex = 6
        Me.lblDate_HD.Text = "送信日時"
        '
        'lblDate_CT
        '
        Me.lblDate_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDate_CT.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate_CT.Location = New System.Drawing.Point(91, 60)
        Me.lblDate_CT.Margin = New System.Windows.Forms.Padding(3, 4, 0, 4)
        Me.lblDate_CT.Name = "lblDate_CT"
        Me.lblDate_CT.Size = New System.Drawing.Size(455, 20)
        Me.lblDate_CT.TabIndex = 8
        Me.lblDate_CT.Text = "NNNNNNNNN1NNNNNNNNN2NNNNNNNNN3NNNNNNNNN4NNNNNNNNN5"
        '
        'lblTitle_CT
        '
        Me.lblTitle_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle_CT.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_CT.Location = New System.Drawing.Point(91, 32)
        Me.lblTitle_CT.Margin = New System.Windows.Forms.Padding(3, 4, 0, 4)
        Me.lblTitle_CT.Name = "lblTitle_CT"
        Me.lblTitle_CT.Size = New System.Drawing.Size(455, 20)
        Me.lblTitle_CT.TabIndex = 5
        Me.lblTitle_CT.Text = "NNNNNNNNN1NNNNNNNNN2NNNNNNNNN3NNNNNNNNN4NNNNNNNNN5"
        '
        'lblTitle_HD
        '
        Me.lblTitle_HD.AutoSize = True
        Me.lblTitle_HD.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_HD.Location = New System.Drawing.Point(3, 32)
        Me.lblTitle_HD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblTitle_HD.Name = "lblTitle_HD"
        Me.lblTitle_HD.Size = New System.Drawing.Size(61, 20)
        Me.lblTitle_HD.TabIndex = 3
        Me.lblTitle_HD.Text = "タイトル"
        '
        'lblFrom_HD
        '
        Me.lblFrom_HD.AutoSize = True
        Me.lblFrom_HD.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFrom_HD.Location = New System.Drawing.Point(3, 4)
        Me.lblFrom_HD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblFrom_HD.Name = "lblFrom_HD"
        Me.lblFrom_HD.Size = New System.Drawing.Size(48, 20)
        Me.lblFrom_HD.TabIndex = 0
        Me.lblFrom_HD.Text = "送信者"
        '
        'lblFrom_CL
        '
        Me.lblFrom_CL.AutoSize = True
        Me.lblFrom_CL.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFrom_CL.Location = New System.Drawing.Point(70, 4)
        Me.lblFrom_CL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblFrom_CL.Name = "lblFrom_CL"
        Me.lblFrom_CL.Size = New System.Drawing.Size(15, 20)
        Me.lblFrom_CL.TabIndex = 1
        Me.lblFrom_CL.Text = ":"
        '
        'lblFrom_CT
        '
        Me.lblFrom_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFrom_CT.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFrom_CT.Location = New System.Drawing.Point(91, 4)
        Me.lblFrom_CT.Margin = New System.Windows.Forms.Padding(3, 4, 0, 4)
        Me.lblFrom_CT.Name = "lblFrom_CT"
        Me.lblFrom_CT.Size = New System.Drawing.Size(455, 20)
        Me.lblFrom_CT.TabIndex = 2
        Me.lblFrom_CT.Text = "NNNNNNNNN1NNNNNNNNN2NNNNNNNNN3NNNNNNNNN4NNNNNNNNN5"
        '
        'lblTitle_CL
        '
        Me.lblTitle_CL.AutoSize = True
        Me.lblTitle_CL.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_CL.Location = New System.Drawing.Point(70, 32)
        Me.lblTitle_CL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblTitle_CL.Name = "lblTitle_CL"
        Me.lblTitle_CL.Size = New System.Drawing.Size(15, 20)
        Me.lblTitle_CL.TabIndex = 4
        Me.lblTitle_CL.Text = ":"
        '
        'lblDate_CL
        '
        Me.lblDate_CL.AutoSize = True
        Me.lblDate_CL.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate_CL.Location = New System.Drawing.Point(70, 60)
        Me.lblDate_CL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblDate_CL.Name = "lblDate_CL"
        Me.lblDate_CL.Size = New System.Drawing.Size(15, 20)
        Me.lblDate_CL.TabIndex = 7
        Me.lblDate_CL.Text = ":"
        '
        'lblCaution_03
        '
        Me.lblCaution_03.AutoSize = True
        Me.lblCaution_03.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaution_03.Location = New System.Drawing.Point(12, 139)
        Me.lblCaution_03.Name = "lblCaution_03"
        Me.lblCaution_03.Size = New System.Drawing.Size(354, 23)
        Me.lblCaution_03.TabIndex = 2
        Me.lblCaution_03.Text = "ワンタイムパスワードは発行から5分間有効です。 "
        '
        'txtOnetimePass
        '
        Me.txtOnetimePass.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOnetimePass.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOnetimePass.Location = New System.Drawing.Point(19, 180)
        Me.txtOnetimePass.MaxLength = 4
        Me.txtOnetimePass.Name = "txtOnetimePass"
        Me.txtOnetimePass.Size = New System.Drawing.Size(440, 30)
        Me.txtOnetimePass.TabIndex = 3
        Me.txtOnetimePass.Text = "1234"
        '
        'btnAuthenticate
        '
        Me.btnAuthenticate.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAuthenticate.Location = New System.Drawing.Point(465, 180)
        Me.btnAuthenticate.Name = "btnAuthenticate"
        Me.btnAuthenticate.Size = New System.Drawing.Size(100, 30)
        Me.btnAuthenticate.TabIndex = 4
        Me.btnAuthenticate.Text = "認　証"
        Me.btnAuthenticate.UseVisualStyleBackColor = True
        '
        'OneTimePassDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 221)
        Me.Controls.Add(Me.btnAuthenticate)
        Me.Controls.Add(Me.txtOnetimePass)
        Me.Controls.Add(Me.lblCaution_03)
        Me.Controls.Add(Me.tlpCaution_02)
        Me.Controls.Add(Me.lblCaution_01)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OneTimePassDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrossRide ワンタイムパスワード入力"
        Me.tlpCaution_02.ResumeLayout(False)
        Me.tlpCaution_02.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCaution_01 As Label
    Friend WithEvents tlpCaution_02 As TableLayoutPanel
    Friend WithEvents lblDate_HD As Label
    Friend WithEvents lblDate_CT As Label
    Friend WithEvents lblTitle_CT As Label
    Friend WithEvents lblTitle_HD As Label
    Friend WithEvents lblFrom_HD As Label
    Friend WithEvents lblFrom_CL As Label
    Friend WithEvents lblFrom_CT As Label
    Friend WithEvents lblTitle_CL As Label
    Friend WithEvents lblDate_CL As Label
    Friend WithEvents lblCaution_03 As Label
    Friend WithEvents txtOnetimePass As TextBox
    Friend WithEvents btnAuthenticate As Button
End Class
