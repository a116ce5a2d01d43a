Namespace TELSALIA.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LICINFO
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LICINFO))
        Me.lblMsg1 = New System.Windows.Forms.Label()
        Me.lblMsg2 = New System.Windows.Forms.Label()
        Me.llbURL = New System.Windows.Forms.LinkLabel()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblMsg1
        '
        Me.lblMsg1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg1.Location = New System.Drawing.Point(12, 9)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(292, 15)
        Me.lblMsg1.TabIndex = 3
        Me.lblMsg1.Text = "ライセンスの有効期限が切れているか、登録されていません。"
        '
        'lblMsg2
        '
        Me.lblMsg2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg2.Location = New System.Drawing.Point(12, 33)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(292, 15)
        Me.lblMsg2.TabIndex = 4
        Me.lblMsg2.Text = "GroupSessionサポートサイトよりライセンスをご購入ください。"
        '
        'llbURL
        '
        Me.llbURL.AutoSize = True
        Me.llbURL.Location = New System.Drawing.Point(52, 60)
        Me.llbURL.Name = "llbURL"
        Me.llbURL.Size = New System.Drawing.Size(129, 12)
        Me.llbURL.TabIndex = 8
        Me.llbURL.TabStop = True
        Me.llbURL.Text = "https://support.example/"
        '
        'lblURL
        '
        Me.lblURL.Location = New System.Drawing.Point(13, 60)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(47, 13)
        Me.lblURL.TabIndex = 7
        Me.lblURL.Text = "URL ： "
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(13, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(295, 1)
        Me.Label3.TabIndex = 9
        '
        'LICINFO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(324, 81)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.llbURL)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.lblMsg2)
        Me.Controls.Add(Me.lblMsg1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LICINFO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrossRide　ライセンスエラー"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents llbURL As System.Windows.Forms.LinkLabel
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
End Namespace
