Namespace Telsalia.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseErrorDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseErrorDialog))
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlLine = New System.Windows.Forms.Panel()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.lblCaution_2 = New System.Windows.Forms.Label()
        Me.lblCaution_1 = New System.Windows.Forms.Label()
        Me.llbURL = New System.Windows.Forms.LinkLabel()
        Me.tlpMain.SuspendLayout
        Me.SuspendLayout
        '
        'tlpMain
        '
        Me.tlpMain.AutoSize = true
        Me.tlpMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.tlpMain.Controls.Add(Me.pnlLine, 0, 2)
        Me.tlpMain.Controls.Add(Me.lblURL, 0, 3)
        Me.tlpMain.Controls.Add(Me.lblCaution_2, 0, 1)
        Me.tlpMain.Controls.Add(Me.lblCaution_1, 0, 0)
        Me.tlpMain.Controls.Add(Me.llbURL, 1, 3)
        Me.tlpMain.Location = New System.Drawing.Point(3, 3)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 4
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.Size = New System.Drawing.Size(376, 99)
        Me.tlpMain.TabIndex = 0
        '
        'pnlLine
        '
        Me.pnlLine.BackColor = System.Drawing.Color.DimGray
        Me.tlpMain.SetColumnSpan(Me.pnlLine, 2)
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLine.Location = New System.Drawing.Point(1, 62)
        Me.pnlLine.Margin = New System.Windows.Forms.Padding(1, 10, 1, 10)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(374, 1)
        Me.pnlLine.TabIndex = 2
        '
        'lblURL
        '
        Me.lblURL.AutoSize = true
        Me.lblURL.Location = New System.Drawing.Point(3, 77)
        Me.lblURL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(37, 18)
        Me.lblURL.TabIndex = 3
        Me.lblURL.Text = "URL:"
        Me.lblURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCaution_2
        '
        Me.lblCaution_2.AutoSize = true
        Me.tlpMain.SetColumnSpan(Me.lblCaution_2, 2)
        Me.lblCaution_2.Location = New System.Drawing.Point(3, 30)
        Me.lblCaution_2.Margin = New System.Windows.Forms.Padding(3, 4, 10, 4)
        Me.lblCaution_2.Name = "lblCaution_2"
        Me.lblCaution_2.Size = New System.Drawing.Size(363, 18)
        Me.lblCaution_2.TabIndex = 1
        Me.lblCaution_2.Text = "GroupSessionサポートサイトよりライセンスをご購入ください。"
        Me.lblCaution_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCaution_1
        '
        Me.lblCaution_1.AutoSize = true
        Me.tlpMain.SetColumnSpan(Me.lblCaution_1, 2)
        Me.lblCaution_1.Location = New System.Drawing.Point(3, 4)
        Me.lblCaution_1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblCaution_1.Name = "lblCaution_1"
        Me.lblCaution_1.Size = New System.Drawing.Size(344, 18)
        Me.lblCaution_1.TabIndex = 0
        Me.lblCaution_1.Text = "ライセンスの有効期限が切れているか、登録されていません。"
        Me.lblCaution_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llbURL
        '
        Me.llbURL.AutoSize = true
        Me.llbURL.Location = New System.Drawing.Point(49, 77)
        Me.llbURL.Margin = New System.Windows.Forms.Padding(6, 4, 3, 4)
        Me.llbURL.Name = "llbURL"
        Me.llbURL.Size = New System.Drawing.Size(32, 18)
        Me.llbURL.TabIndex = 4
        Me.llbURL.TabStop = true
        Me.llbURL.Text = "URL"
        '
        'LicenseErrorDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 18!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(384, 111)
        Me.Controls.Add(Me.tlpMain)
        Me.Font = New System.Drawing.Font("メイリオ", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "LicenseErrorDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrossRide ライセンスエラー"
        Me.tlpMain.ResumeLayout(false)
        Me.tlpMain.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents tlpMain As Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlLine As Windows.Forms.Panel
    Friend WithEvents lblURL As Windows.Forms.Label
    Friend WithEvents lblCaution_2 As Windows.Forms.Label
    Friend WithEvents lblCaution_1 As Windows.Forms.Label
    Friend WithEvents llbURL As Windows.Forms.LinkLabel
End Class
End Namespace
