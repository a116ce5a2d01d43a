Namespace TELSALIA.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VERINFO
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VERINFO))
        Me.pbxGSIcon = New System.Windows.Forms.PictureBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.llbURL = New System.Windows.Forms.LinkLabel()
        CType(Me.pbxGSIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxGSIcon
        '
        Me.pbxGSIcon.BackgroundImage = My.Resources.Resources.icon_crossride
        Me.pbxGSIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pbxGSIcon.Location = New System.Drawing.Point(12, 12)
        Me.pbxGSIcon.Name = "pbxGSIcon"
        Me.pbxGSIcon.Size = New System.Drawing.Size(30, 30)
        Me.pbxGSIcon.TabIndex = 0
        Me.pbxGSIcon.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(143, 12)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(147, 19)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Ver."
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(62, 35)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(237, 15)
        Me.lblCopyright.TabIndex = 2
        Me.lblCopyright.Text = "Copyright (C) tornerio株式会社"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(60, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 1)
        Me.Label3.TabIndex = 3
        '
        'lblURL
        '
        Me.lblURL.Location = New System.Drawing.Point(62, 63)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(47, 13)
        Me.lblURL.TabIndex = 4
        Me.lblURL.Text = "URL ： "
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName.Location = New System.Drawing.Point(61, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(76, 19)
        Me.lblName.TabIndex = 5
        Me.lblName.Text = "CrossRide"
        '
        'llbURL
        '
        Me.llbURL.AutoSize = True
        Me.llbURL.Location = New System.Drawing.Point(101, 63)
        Me.llbURL.Name = "llbURL"
        Me.llbURL.Size = New System.Drawing.Size(129, 12)
        Me.llbURL.TabIndex = 6
        Me.llbURL.TabStop = True
        Me.llbURL.Text = "https://crossride.example/"
        '
        'VERINFO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(307, 83)
        Me.Controls.Add(Me.llbURL)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblURL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.pbxGSIcon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VERINFO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CrossRide　バージョン情報"
        CType(Me.pbxGSIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbxGSIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents llbURL As System.Windows.Forms.LinkLabel

End Class
End Namespace
