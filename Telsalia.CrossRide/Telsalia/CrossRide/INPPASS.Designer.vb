Namespace TELSALIA.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class INPPASS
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(INPPASS))
        Me.lblCaution_01 = New System.Windows.Forms.Label()
        Me.lblFrom_HD = New System.Windows.Forms.Label()
        Me.lblCaution_03 = New System.Windows.Forms.Label()
        Me.txtOTP = New System.Windows.Forms.TextBox()
        Me.tlpCaution_02 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDate_CT = New System.Windows.Forms.Label()
        Me.lblTitle_CT = New System.Windows.Forms.Label()
        Me.lblFrom_CT = New System.Windows.Forms.Label()
        Me.lblFrom_CL = New System.Windows.Forms.Label()
        Me.lblTitle_HD = New System.Windows.Forms.Label()
        Me.lblDate_HD = New System.Windows.Forms.Label()
        Me.lblTitle_CL = New System.Windows.Forms.Label()
        Me.lblDate_CL = New System.Windows.Forms.Label()
        Me.btnAuthenticate = New System.Windows.Forms.Button()
        Me.tlpCaution_02.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCaution_01
        '
        Me.lblCaution_01.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaution_01.Location = New System.Drawing.Point(12, 9)
        Me.lblCaution_01.Name = "lblCaution_01"
        Me.lblCaution_01.Size = New System.Drawing.Size(470, 19)
        Me.lblCaution_01.TabIndex = 0
        Me.lblCaution_01.Text = "xxx**@xxx**宛てに通知メールを送りました。"
        '
        'lblFrom_HD
        '
        Me.lblFrom_HD.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFrom_HD.Location = New System.Drawing.Point(3, 4)
        Me.lblFrom_HD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblFrom_HD.Name = "lblFrom_HD"
        Me.lblFrom_HD.Size = New System.Drawing.Size(50, 13)
        Me.lblFrom_HD.TabIndex = 0
        Me.lblFrom_HD.Text = "送信者"
        Me.lblFrom_HD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCaution_03
        '
        Me.lblCaution_03.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaution_03.Location = New System.Drawing.Point(12, 115)
        Me.lblCaution_03.Name = "lblCaution_03"
        Me.lblCaution_03.Size = New System.Drawing.Size(470, 19)
        Me.lblCaution_03.TabIndex = 2
        Me.lblCaution_03.Text = "ワンタイムパスワードは発行から5分間有効です。 "
        '
        'txtOTP
        '
        Me.txtOTP.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOTP.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOTP.Location = New System.Drawing.Point(19, 153)
        Me.txtOTP.MaxLength = 4
        Me.txtOTP.Name = "txtOTP"
        Me.txtOTP.Size = New System.Drawing.Size(357, 26)
        Me.txtOTP.TabIndex = 3
        Me.txtOTP.Text = "1234"
        '
        'tlpCaution_02
        '
        Me.tlpCaution_02.ColumnCount = 3
        Me.tlpCaution_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCaution_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCaution_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCaution_02.Controls.Add(Me.lblDate_CT, 2, 2)
        Me.tlpCaution_02.Controls.Add(Me.lblTitle_CT, 2, 1)
        Me.tlpCaution_02.Controls.Add(Me.lblFrom_CT, 2, 0)
        Me.tlpCaution_02.Controls.Add(Me.lblFrom_CL, 1, 0)
        Me.tlpCaution_02.Controls.Add(Me.lblFrom_HD, 0, 0)
        Me.tlpCaution_02.Controls.Add(Me.lblTitle_HD, 0, 1)
        Me.tlpCaution_02.Controls.Add(Me.lblDate_HD, 0, 2)
        Me.tlpCaution_02.Controls.Add(Me.lblTitle_CL, 1, 1)
        Me.tlpCaution_02.Controls.Add(Me.lblDate_CL, 1, 2)
        Me.tlpCaution_02.Location = New System.Drawing.Point(19, 35)
        Me.tlpCaution_02.Name = "tlpCaution_02"
        Me.tlpCaution_02.RowCount = 3
        Me.tlpCaution_02.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCaution_02.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCaution_02.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCaution_02.Size = New System.Drawing.Size(459, 64)
        Me.tlpCaution_02.TabIndex = 1
        '
        'lblDate_CT
        '
        Me.lblDate_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDate_CT.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate_CT.Location = New System.Drawing.Point(79, 46)
        Me.lblDate_CT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblDate_CT.Name = "lblDate_CT"
        Me.lblDate_CT.Size = New System.Drawing.Size(377, 14)
        Me.lblDate_CT.TabIndex = 8
        Me.lblDate_CT.Text = "NNNNNNNNN1NNNNNNNNN2NNNNNNNNN3NNNNNNNNN4NNNNNNNNN5"
        Me.lblDate_CT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle_CT
        '
        Me.lblTitle_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle_CT.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_CT.Location = New System.Drawing.Point(79, 25)
        Me.lblTitle_CT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblTitle_CT.Name = "lblTitle_CT"
        Me.lblTitle_CT.Size = New System.Drawing.Size(377, 13)
        Me.lblTitle_CT.TabIndex = 5
        Me.lblTitle_CT.Text = "NNNNNNNNN1NNNNNNNNN2NNNNNNNNN3NNNNNNNNN4NNNNNNNNN5"
        Me.lblTitle_CT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrom_CT
        '
        Me.lblFrom_CT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFrom_CT.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFrom_CT.Location = New System.Drawing.Point(79, 4)
        Me.lblFrom_CT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblFrom_CT.Name = "lblFrom_CT"
        Me.lblFrom_CT.Size = New System.Drawing.Size(377, 13)
        Me.lblFrom_CT.TabIndex = 2
        Me.lblFrom_CT.Text = "NNNNNNNNN1NNNNNNNNN2NNNNNNNNN3NNNNNNNNN4NNNNNNNNN5"
        Me.lblFrom_CT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrom_CL
        '
        Me.lblFrom_CL.AutoSize = True
        Me.lblFrom_CL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFrom_CL.Location = New System.Drawing.Point(59, 4)
        Me.lblFrom_CL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblFrom_CL.Name = "lblFrom_CL"
        Me.lblFrom_CL.Size = New System.Drawing.Size(14, 13)
        Me.lblFrom_CL.TabIndex = 1
        Me.lblFrom_CL.Text = "："
        Me.lblFrom_CL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle_HD
        '
        Me.lblTitle_HD.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_HD.Location = New System.Drawing.Point(3, 25)
        Me.lblTitle_HD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblTitle_HD.Name = "lblTitle_HD"
        Me.lblTitle_HD.Size = New System.Drawing.Size(50, 13)
        Me.lblTitle_HD.TabIndex = 3
        Me.lblTitle_HD.Text = "タイトル"
        Me.lblTitle_HD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDate_HD
        '
        Me.lblDate_HD.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate_HD.Location = New System.Drawing.Point(3, 46)
        Me.lblDate_HD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblDate_HD.Name = "lblDate_HD"
        Me.lblDate_HD.Size = New System.Drawing.Size(50, 13)
        Me.lblDate_HD.TabIndex = 6
        Me.lblDate_HD.Text = "送信日時"
        Me.lblDate_HD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle_CL
        '
        Me.lblTitle_CL.AutoSize = True
        Me.lblTitle_CL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_CL.Location = New System.Drawing.Point(59, 25)
        Me.lblTitle_CL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblTitle_CL.Name = "lblTitle_CL"
        Me.lblTitle_CL.Size = New System.Drawing.Size(14, 13)
        Me.lblTitle_CL.TabIndex = 4
        Me.lblTitle_CL.Text = "："
        Me.lblTitle_CL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDate_CL
        '
        Me.lblDate_CL.AutoSize = True
        Me.lblDate_CL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDate_CL.Location = New System.Drawing.Point(59, 46)
        Me.lblDate_CL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblDate_CL.Name = "lblDate_CL"
        Me.lblDate_CL.Size = New System.Drawing.Size(14, 13)
        Me.lblDate_CL.TabIndex = 7
        Me.lblDate_CL.Text = "："
        Me.lblDate_CL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAuthenticate
        '
        Me.btnAuthenticate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAuthenticate.Location = New System.Drawing.Point(382, 153)
        Me.btnAuthenticate.Name = "btnAuthenticate"
        Me.btnAuthenticate.Size = New System.Drawing.Size(100, 26)
        Me.btnAuthenticate.TabIndex = 4
        Me.btnAuthenticate.Text = "認　証"
        Me.btnAuthenticate.UseVisualStyleBackColor = True
        '
        'INPPASS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(494, 191)
        Me.Controls.Add(Me.btnAuthenticate)
        Me.Controls.Add(Me.tlpCaution_02)
        Me.Controls.Add(Me.txtOTP)
        Me.Controls.Add(Me.lblCaution_03)
        Me.Controls.Add(Me.lblCaution_01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "INPPASS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrossRide ワンタイムパスワード入力"
        Me.tlpCaution_02.ResumeLayout(False)
        Me.tlpCaution_02.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCaution_01 As System.Windows.Forms.Label
    Friend WithEvents lblFrom_HD As System.Windows.Forms.Label
    Friend WithEvents lblCaution_03 As System.Windows.Forms.Label
    Friend WithEvents txtOTP As System.Windows.Forms.TextBox
    Friend WithEvents tlpCaution_02 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDate_CT As System.Windows.Forms.Label
    Friend WithEvents lblTitle_CT As System.Windows.Forms.Label
    Friend WithEvents lblFrom_CT As System.Windows.Forms.Label
    Friend WithEvents lblFrom_CL As System.Windows.Forms.Label
    Friend WithEvents lblTitle_HD As System.Windows.Forms.Label
    Friend WithEvents lblDate_HD As System.Windows.Forms.Label
    Friend WithEvents lblTitle_CL As System.Windows.Forms.Label
    Friend WithEvents lblDate_CL As System.Windows.Forms.Label
    Friend WithEvents btnAuthenticate As System.Windows.Forms.Button
End Class
End Namespace
