<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Downloader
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

    'メモ: 以下のプロシージャは、Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使用して変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Downloader))
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.pgbProgress = New System.Windows.Forms.ProgressBar()
        Me.flpBackground = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tlpBase.SuspendLayout()
        Me.flpBackground.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpBase
        '
        Me.tlpBase.ColumnCount = 1
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.Controls.Add(Me.pgbProgress, 0, 1)
        Me.tlpBase.Controls.Add(Me.flpBackground, 0, 0)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(0, 0)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.RowCount = 2
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.Size = New System.Drawing.Size(500, 329)
        Me.tlpBase.TabIndex = 0
        '
        'pgbProgress
        '
        Me.pgbProgress.Dock = System.Windows.Forms.DockStyle.Top
        Me.pgbProgress.Location = New System.Drawing.Point(3, 303)
        Me.pgbProgress.MarqueeAnimationSpeed = 25
        Me.pgbProgress.Name = "pgbProgress"
        Me.pgbProgress.Size = New System.Drawing.Size(494, 23)
        Me.pgbProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pgbProgress.TabIndex = 0
        '
        'flpBackground
        '
        Me.flpBackground.BackgroundImage = My.Resources.Resources.CrossRide_LOGO
        Me.flpBackground.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.flpBackground.Controls.Add(Me.lblStatus)
        Me.flpBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpBackground.FlowDirection = System.Windows.Forms.FlowDirection.BottomUp
        Me.flpBackground.Location = New System.Drawing.Point(0, 0)
        Me.flpBackground.Margin = New System.Windows.Forms.Padding(0)
        Me.flpBackground.Name = "flpBackground"
        Me.flpBackground.Size = New System.Drawing.Size(500, 300)
        Me.flpBackground.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(6, 271)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(6)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(195, 23)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "ダウンロードしています ..."
        '
        'Downloader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 329)
        Me.Controls.Add(Me.tlpBase)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Downloader"
        Me.Opacity = 0.0R
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Downloader"
        Me.TopMost = True
        Me.tlpBase.ResumeLayout(False)
        Me.flpBackground.ResumeLayout(False)
        Me.flpBackground.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpBase As TableLayoutPanel
    Friend WithEvents pgbProgress As ProgressBar
    Friend WithEvents flpBackground As FlowLayoutPanel
    Friend WithEvents lblStatus As Label
End Class
