Namespace TELSALIA.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UFileInfo
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.flpInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblFileSize = New System.Windows.Forms.Label()
        Me.lblUpDayTime = New System.Windows.Forms.Label()
        Me.btnAppli = New System.Windows.Forms.Button()
        Me.picNo = New System.Windows.Forms.PictureBox()
        Me.flpInfo.SuspendLayout()
        CType(Me.picNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFileName
        '
        Me.lblFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(96, 30)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(76, 12)
        Me.lblFileName.TabIndex = 2
        Me.lblFileName.Text = "あいうえお.txt"
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.Blue
        Me.lblCaption.Location = New System.Drawing.Point(28, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(52, 12)
        Me.lblCaption.TabIndex = 6
        Me.lblCaption.Text = "追加する"
        '
        'flpInfo
        '
        Me.flpInfo.Controls.Add(Me.lblAddress)
        Me.flpInfo.Controls.Add(Me.lblFileSize)
        Me.flpInfo.Controls.Add(Me.lblUpDayTime)
        Me.flpInfo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpInfo.Location = New System.Drawing.Point(96, 46)
        Me.flpInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.flpInfo.Name = "flpInfo"
        Me.flpInfo.Size = New System.Drawing.Size(256, 72)
        Me.flpInfo.TabIndex = 7
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(0, 0)
        Me.lblAddress.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(172, 36)
        Me.lblAddress.TabIndex = 8
        Me.lblAddress.Text = "C:\Documents and Settings\user01\Application Data\FenbeNia2 Cross Ride"
        '
        'lblFileSize
        '
        Me.lblFileSize.AutoSize = True
        Me.lblFileSize.Location = New System.Drawing.Point(0, 40)
        Me.lblFileSize.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(73, 12)
        Me.lblFileSize.TabIndex = 9
        Me.lblFileSize.Text = "サイズ：999KB"
        '
        'lblUpDayTime
        '
        Me.lblUpDayTime.AutoSize = True
        Me.lblUpDayTime.Location = New System.Drawing.Point(0, 56)
        Me.lblUpDayTime.Margin = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.lblUpDayTime.Name = "lblUpDayTime"
        Me.lblUpDayTime.Size = New System.Drawing.Size(149, 12)
        Me.lblUpDayTime.TabIndex = 10
        Me.lblUpDayTime.Text = "更新日時：9999/99/99 99:99"
        '
        'btnAppli
        '
        Me.btnAppli.Location = New System.Drawing.Point(26, 28)
        Me.btnAppli.Name = "btnAppli"
        Me.btnAppli.Size = New System.Drawing.Size(60, 60)
        Me.btnAppli.TabIndex = 2
        Me.btnAppli.UseVisualStyleBackColor = True
        '
        'picNo
        '
        Me.picNo.BackgroundImage = My.Resources.Resources.check
        Me.picNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picNo.Location = New System.Drawing.Point(8, 8)
        Me.picNo.Name = "picNo"
        Me.picNo.Size = New System.Drawing.Size(16, 16)
        Me.picNo.TabIndex = 5
        Me.picNo.TabStop = False
        '
        'UFileInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.flpInfo)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.picNo)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.btnAppli)
        Me.Name = "UFileInfo"
        Me.Size = New System.Drawing.Size(356, 128)
        Me.flpInfo.ResumeLayout(False)
        Me.flpInfo.PerformLayout()
        CType(Me.picNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAppli As System.Windows.Forms.Button
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents picNo As System.Windows.Forms.PictureBox
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents flpInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents lblUpDayTime As System.Windows.Forms.Label

End Class
End Namespace
