Namespace Telsalia.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScheduleDialog))
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCaution = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tlpCard = New System.Windows.Forms.TableLayoutPanel()
        Me.rtbNote = New System.Windows.Forms.RichTextBox()
        Me.txbEnd = New System.Windows.Forms.TextBox()
        Me.txbStart = New System.Windows.Forms.TextBox()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.txbTitle = New System.Windows.Forms.TextBox()
        Me.tlpMain.SuspendLayout()
        Me.tlpCard.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.AutoSize = True
        Me.tlpMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpMain.ColumnCount = 3
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.Controls.Add(Me.lblCaution, 0, 0)
        Me.tlpMain.Controls.Add(Me.btnOK, 1, 2)
        Me.tlpMain.Controls.Add(Me.tlpCard, 0, 1)
        Me.tlpMain.Location = New System.Drawing.Point(20, 10)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 3
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.Size = New System.Drawing.Size(492, 335)
        Me.tlpMain.TabIndex = 0
        '
        'lblCaution
        '
        Me.lblCaution.AutoSize = True
        Me.tlpMain.SetColumnSpan(Me.lblCaution, 3)
        Me.lblCaution.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaution.Location = New System.Drawing.Point(4, 10)
        Me.lblCaution.Margin = New System.Windows.Forms.Padding(4, 10, 0, 10)
        Me.lblCaution.Name = "lblCaution"
        Me.lblCaution.Size = New System.Drawing.Size(152, 24)
        Me.lblCaution.TabIndex = 0
        Me.lblCaution.Text = "開始 99 分前です。"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(186, 303)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 10, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 28)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'tlpCard
        '
        Me.tlpCard.AutoSize = True
        Me.tlpCard.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpCard.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tlpCard.ColumnCount = 2
        Me.tlpMain.SetColumnSpan(Me.tlpCard, 3)
        Me.tlpCard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpCard.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCard.Controls.Add(Me.rtbNote, 1, 3)
        Me.tlpCard.Controls.Add(Me.txbEnd, 1, 2)
        Me.tlpCard.Controls.Add(Me.txbStart, 1, 1)
        Me.tlpCard.Controls.Add(Me.lblEnd, 0, 2)
        Me.tlpCard.Controls.Add(Me.lblStart, 0, 1)
        Me.tlpCard.Controls.Add(Me.lblTitle, 0, 0)
        Me.tlpCard.Controls.Add(Me.lblNote, 0, 3)
        Me.tlpCard.Controls.Add(Me.txbTitle, 1, 0)
        Me.tlpCard.Location = New System.Drawing.Point(0, 44)
        Me.tlpCard.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpCard.Name = "tlpCard"
        Me.tlpCard.RowCount = 4
        Me.tlpCard.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCard.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCard.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCard.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpCard.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpCard.Size = New System.Drawing.Size(492, 249)
        Me.tlpCard.TabIndex = 1
        '
        'rtbNote
        '
        Me.rtbNote.BackColor = System.Drawing.Color.White
        Me.rtbNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbNote.DetectUrls = False
        Me.rtbNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbNote.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.rtbNote.Location = New System.Drawing.Point(86, 101)
        Me.rtbNote.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.rtbNote.Name = "rtbNote"
        Me.rtbNote.ReadOnly = True
        Me.rtbNote.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbNote.Size = New System.Drawing.Size(404, 146)
        Me.rtbNote.TabIndex = 7
        Me.rtbNote.TabStop = False
        Me.rtbNote.Text = "1" & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(10) & "4" & Global.Microsoft.VisualBasic.ChrW(10) & "5" & Global.Microsoft.VisualBasic.ChrW(10) & "6" & Global.Microsoft.VisualBasic.ChrW(10) & "7" & Global.Microsoft.VisualBasic.ChrW(10) & "8" & Global.Microsoft.VisualBasic.ChrW(10) & "9" & Global.Microsoft.VisualBasic.ChrW(10) & "10" & Global.Microsoft.VisualBasic.ChrW(10) & "11" & Global.Microsoft.VisualBasic.ChrW(10) & "12" & Global.Microsoft.VisualBasic.ChrW(10) & "13"
        '
        'txbEnd
        '
        Me.txbEnd.BackColor = System.Drawing.Color.White
        Me.txbEnd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txbEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbEnd.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txbEnd.Location = New System.Drawing.Point(86, 72)
        Me.txbEnd.Margin = New System.Windows.Forms.Padding(4)
        Me.txbEnd.Name = "txbEnd"
        Me.txbEnd.ReadOnly = True
        Me.txbEnd.Size = New System.Drawing.Size(400, 23)
        Me.txbEnd.TabIndex = 5
        Me.txbEnd.TabStop = False
        Me.txbEnd.Text = "9999/99/99 99:99:99"
        Me.txbEnd.WordWrap = False
        '
        'txbStart
        '
        Me.txbStart.BackColor = System.Drawing.Color.White
        Me.txbStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txbStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbStart.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txbStart.Location = New System.Drawing.Point(86, 39)
        Me.txbStart.Margin = New System.Windows.Forms.Padding(4)
        Me.txbStart.Name = "txbStart"
        Me.txbStart.ReadOnly = True
        Me.txbStart.Size = New System.Drawing.Size(400, 23)
        Me.txbStart.TabIndex = 3
        Me.txbStart.TabStop = False
        Me.txbStart.Text = "9999/99/99 99:99:99"
        Me.txbStart.WordWrap = False
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEnd.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblEnd.Location = New System.Drawing.Point(2, 68)
        Me.lblEnd.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Padding = New System.Windows.Forms.Padding(4)
        Me.lblEnd.Size = New System.Drawing.Size(78, 31)
        Me.lblEnd.TabIndex = 4
        Me.lblEnd.Text = "終了"
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStart.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStart.Location = New System.Drawing.Point(2, 35)
        Me.lblStart.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Padding = New System.Windows.Forms.Padding(4)
        Me.lblStart.Size = New System.Drawing.Size(78, 31)
        Me.lblStart.TabIndex = 2
        Me.lblStart.Text = "開始"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(2, 2)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Size = New System.Drawing.Size(78, 31)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "タイトル"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNote.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNote.Location = New System.Drawing.Point(2, 101)
        Me.lblNote.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Padding = New System.Windows.Forms.Padding(4)
        Me.lblNote.Size = New System.Drawing.Size(78, 146)
        Me.lblNote.TabIndex = 6
        Me.lblNote.Text = "内容"
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbTitle
        '
        Me.txbTitle.BackColor = System.Drawing.Color.White
        Me.txbTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txbTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbTitle.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txbTitle.Location = New System.Drawing.Point(86, 6)
        Me.txbTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.txbTitle.Name = "txbTitle"
        Me.txbTitle.ReadOnly = True
        Me.txbTitle.Size = New System.Drawing.Size(400, 23)
        Me.txbTitle.TabIndex = 1
        Me.txbTitle.TabStop = False
        Me.txbTitle.Text = "スケジュールタイトル"
        Me.txbTitle.WordWrap = False
        '
        'ScheduleDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(532, 347)
        Me.Controls.Add(Me.tlpMain)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScheduleDialog"
        Me.Padding = New System.Windows.Forms.Padding(20, 15, 20, 15)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrossRide スケジュール詳細"
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.tlpCard.ResumeLayout(False)
        Me.tlpCard.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents lblCaution As Label
    Friend WithEvents tlpCard As TableLayoutPanel
    Friend WithEvents lblEnd As Label
    Friend WithEvents lblStart As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblNote As Label
    Friend WithEvents txbTitle As TextBox
    Friend WithEvents txbEnd As TextBox
    Friend WithEvents txbStart As TextBox
    Friend WithEvents rtbNote As RichTextBox
    Friend WithEvents btnOK As Button
End Class
End Namespace
