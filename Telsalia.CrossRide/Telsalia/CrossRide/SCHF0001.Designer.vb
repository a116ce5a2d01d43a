Namespace TELSALIA.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SCHF0001
  Inherits System.Windows.Forms.Form

  'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Windows フォーム デザイナで必要です。
  Private components As System.ComponentModel.IContainer

  'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
  'Windows フォーム デザイナを使用して変更できます。  
  'コード エディタを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SCHF0001))
    Me.btnOK = New System.Windows.Forms.Button()
    Me.lblDTSTR_TIT = New System.Windows.Forms.Label()
    Me.lblDTEND_TIT = New System.Windows.Forms.Label()
    Me.lblNAIYO_TIT = New System.Windows.Forms.Label()
    Me.lblMESGE = New System.Windows.Forms.Label()
    Me.lblTITLE_TIT = New System.Windows.Forms.Label()
    Me.txtNAIYO = New System.Windows.Forms.TextBox()
    Me.txtTITLE = New System.Windows.Forms.TextBox()
    Me.txtDTSTR = New System.Windows.Forms.TextBox()
    Me.txtDTEND = New System.Windows.Forms.TextBox()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(195, 248)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(100, 23)
    Me.btnOK.TabIndex = 9
    Me.btnOK.Text = "OK"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'lblDTSTR_TIT
    '
    Me.lblDTSTR_TIT.BackColor = System.Drawing.Color.LightSteelBlue
    Me.lblDTSTR_TIT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblDTSTR_TIT.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lblDTSTR_TIT.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDTSTR_TIT.Location = New System.Drawing.Point(26, 64)
    Me.lblDTSTR_TIT.Name = "lblDTSTR_TIT"
    Me.lblDTSTR_TIT.Size = New System.Drawing.Size(70, 22)
    Me.lblDTSTR_TIT.TabIndex = 3
    Me.lblDTSTR_TIT.Text = "開始"
    Me.lblDTSTR_TIT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblDTEND_TIT
    '
    Me.lblDTEND_TIT.BackColor = System.Drawing.Color.LightSteelBlue
    Me.lblDTEND_TIT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblDTEND_TIT.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lblDTEND_TIT.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDTEND_TIT.Location = New System.Drawing.Point(26, 85)
    Me.lblDTEND_TIT.Name = "lblDTEND_TIT"
    Me.lblDTEND_TIT.Size = New System.Drawing.Size(70, 22)
    Me.lblDTEND_TIT.TabIndex = 5
    Me.lblDTEND_TIT.Text = "終了"
    Me.lblDTEND_TIT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblNAIYO_TIT
    '
    Me.lblNAIYO_TIT.BackColor = System.Drawing.Color.LightSteelBlue
    Me.lblNAIYO_TIT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblNAIYO_TIT.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lblNAIYO_TIT.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblNAIYO_TIT.Location = New System.Drawing.Point(26, 106)
    Me.lblNAIYO_TIT.Name = "lblNAIYO_TIT"
    Me.lblNAIYO_TIT.Size = New System.Drawing.Size(70, 135)
    Me.lblNAIYO_TIT.TabIndex = 7
    Me.lblNAIYO_TIT.Text = "内容"
    Me.lblNAIYO_TIT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblMESGE
    '
    Me.lblMESGE.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lblMESGE.Location = New System.Drawing.Point(26, 9)
    Me.lblMESGE.Name = "lblMESGE"
    Me.lblMESGE.Size = New System.Drawing.Size(439, 22)
    Me.lblMESGE.TabIndex = 0
    Me.lblMESGE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblTITLE_TIT
    '
    Me.lblTITLE_TIT.BackColor = System.Drawing.Color.LightSteelBlue
    Me.lblTITLE_TIT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblTITLE_TIT.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lblTITLE_TIT.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTITLE_TIT.Location = New System.Drawing.Point(26, 43)
    Me.lblTITLE_TIT.Name = "lblTITLE_TIT"
    Me.lblTITLE_TIT.Size = New System.Drawing.Size(70, 22)
    Me.lblTITLE_TIT.TabIndex = 1
    Me.lblTITLE_TIT.Text = "タイトル"
    Me.lblTITLE_TIT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtNAIYO
    '
    Me.txtNAIYO.BackColor = System.Drawing.Color.White
    Me.txtNAIYO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtNAIYO.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtNAIYO.Location = New System.Drawing.Point(95, 106)
    Me.txtNAIYO.Multiline = True
    Me.txtNAIYO.Name = "txtNAIYO"
    Me.txtNAIYO.ReadOnly = True
    Me.txtNAIYO.Size = New System.Drawing.Size(370, 135)
    Me.txtNAIYO.TabIndex = 8
    Me.txtNAIYO.TabStop = False
    '
    'txtTITLE
    '
    Me.txtTITLE.BackColor = System.Drawing.Color.White
    Me.txtTITLE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtTITLE.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtTITLE.Location = New System.Drawing.Point(95, 43)
    Me.txtTITLE.Name = "txtTITLE"
    Me.txtTITLE.ReadOnly = True
    Me.txtTITLE.Size = New System.Drawing.Size(370, 22)
    Me.txtTITLE.TabIndex = 2
    Me.txtTITLE.TabStop = False
    Me.txtTITLE.WordWrap = False
    '
    'txtDTSTR
    '
    Me.txtDTSTR.BackColor = System.Drawing.Color.White
    Me.txtDTSTR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtDTSTR.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtDTSTR.Location = New System.Drawing.Point(95, 64)
    Me.txtDTSTR.Name = "txtDTSTR"
    Me.txtDTSTR.ReadOnly = True
    Me.txtDTSTR.Size = New System.Drawing.Size(370, 22)
    Me.txtDTSTR.TabIndex = 4
    Me.txtDTSTR.TabStop = False
    Me.txtDTSTR.WordWrap = False
    '
    'txtDTEND
    '
    Me.txtDTEND.BackColor = System.Drawing.Color.White
    Me.txtDTEND.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtDTEND.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtDTEND.Location = New System.Drawing.Point(95, 85)
    Me.txtDTEND.Name = "txtDTEND"
    Me.txtDTEND.ReadOnly = True
    Me.txtDTEND.Size = New System.Drawing.Size(370, 22)
    Me.txtDTEND.TabIndex = 6
    Me.txtDTEND.TabStop = False
    Me.txtDTEND.WordWrap = False
    '
    'SCHF0001
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(490, 274)
    Me.Controls.Add(Me.txtDTEND)
    Me.Controls.Add(Me.txtDTSTR)
    Me.Controls.Add(Me.txtTITLE)
    Me.Controls.Add(Me.txtNAIYO)
    Me.Controls.Add(Me.lblTITLE_TIT)
    Me.Controls.Add(Me.lblMESGE)
    Me.Controls.Add(Me.lblNAIYO_TIT)
    Me.Controls.Add(Me.lblDTEND_TIT)
    Me.Controls.Add(Me.lblDTSTR_TIT)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "SCHF0001"
    Me.Opacity = 0R
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "リマインダー通知画面"
    Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents lblDTSTR_TIT As System.Windows.Forms.Label
  Friend WithEvents lblDTEND_TIT As System.Windows.Forms.Label
  Friend WithEvents lblNAIYO_TIT As System.Windows.Forms.Label
  Friend WithEvents lblMESGE As System.Windows.Forms.Label
  Friend WithEvents lblTITLE_TIT As System.Windows.Forms.Label
  Friend WithEvents txtNAIYO As System.Windows.Forms.TextBox
  Friend WithEvents txtTITLE As System.Windows.Forms.TextBox
  Friend WithEvents txtDTSTR As System.Windows.Forms.TextBox
  Friend WithEvents txtDTEND As System.Windows.Forms.TextBox
End Class
End Namespace
