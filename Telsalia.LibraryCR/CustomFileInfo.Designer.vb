Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CustomFileInfo
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCommand = New System.Windows.Forms.Label()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.btnFile = New System.Windows.Forms.Button()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.lblFileSize = New System.Windows.Forms.Label()
        Me.lblLastWriteTime = New System.Windows.Forms.Label()
        Me.tlpBase.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpBase
        '
        Me.tlpBase.AutoSize = True
        Me.tlpBase.ColumnCount = 3
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 362.0!))
        Me.tlpBase.Controls.Add(Me.lblCommand, 1, 0)
        Me.tlpBase.Controls.Add(Me.picIcon, 0, 0)
        Me.tlpBase.Controls.Add(Me.btnFile, 1, 1)
        Me.tlpBase.Controls.Add(Me.lblFileName, 2, 1)
        Me.tlpBase.Controls.Add(Me.lblFilePath, 2, 2)
        Me.tlpBase.Controls.Add(Me.lblFileSize, 2, 3)
        Me.tlpBase.Controls.Add(Me.lblLastWriteTime, 2, 4)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(8, 8)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.RowCount = 5
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.Size = New System.Drawing.Size(454, 115)
        Me.tlpBase.TabIndex = 0
        '
        'lblCommand
        '
        Me.lblCommand.AutoSize = True
        Me.tlpBase.SetColumnSpan(Me.lblCommand, 2)
        Me.lblCommand.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCommand.ForeColor = System.Drawing.Color.Blue
        Me.lblCommand.Location = New System.Drawing.Point(29, 4)
        Me.lblCommand.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblCommand.Name = "lblCommand"
        Me.lblCommand.Size = New System.Drawing.Size(320, 18)
        Me.lblCommand.TabIndex = 0
        Me.lblCommand.Text = "サーバー上のファイルをコピー元のファイルで置き換える"
        Me.lblCommand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picIcon
        '
        Me.picIcon.BackgroundImage = Global.Telsalia.LibraryCR.My.Resources.Resources.check
        Me.picIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picIcon.Location = New System.Drawing.Point(3, 3)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(20, 20)
        Me.picIcon.TabIndex = 0
        Me.picIcon.TabStop = False
        '
        'btnFile
        '
        Me.btnFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFile.Location = New System.Drawing.Point(29, 29)
        Me.btnFile.Name = "btnFile"
        Me.tlpBase.SetRowSpan(Me.btnFile, 4)
        Me.btnFile.Size = New System.Drawing.Size(60, 60)
        Me.btnFile.TabIndex = 1
        Me.btnFile.UseVisualStyleBackColor = True
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(95, 30)
        Me.lblFileName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(150, 18)
        Me.lblFileName.TabIndex = 2
        Me.lblFileName.Text = "あいうえおかきくけこ.txt"
        Me.lblFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFilePath
        '
        Me.lblFilePath.AutoSize = True
        Me.lblFilePath.Location = New System.Drawing.Point(102, 52)
        Me.lblFilePath.Margin = New System.Windows.Forms.Padding(10, 0, 3, 0)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(107, 18)
        Me.lblFilePath.TabIndex = 3
        Me.lblFilePath.Text = "C:\Users\sample_user"
        Me.lblFilePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFileSize
        '
        Me.lblFileSize.AutoSize = True
        Me.lblFileSize.Location = New System.Drawing.Point(102, 74)
        Me.lblFileSize.Margin = New System.Windows.Forms.Padding(10, 4, 3, 0)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(101, 18)
        Me.lblFileSize.TabIndex = 4
        Me.lblFileSize.Text = "サイズ: 9,999KB"
        Me.lblFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastWriteTime
        '
        Me.lblLastWriteTime.AutoSize = True
        Me.lblLastWriteTime.Location = New System.Drawing.Point(102, 92)
        Me.lblLastWriteTime.Margin = New System.Windows.Forms.Padding(10, 0, 3, 0)
        Me.lblLastWriteTime.Name = "lblLastWriteTime"
        Me.lblLastWriteTime.Size = New System.Drawing.Size(168, 18)
        Me.lblLastWriteTime.TabIndex = 5
        Me.lblLastWriteTime.Text = "更新日時: 9999/99/99 99:99"
        Me.lblLastWriteTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CustomFileInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.tlpBase)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "CustomFileInfo"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.Size = New System.Drawing.Size(470, 131)
        Me.tlpBase.ResumeLayout(False)
        Me.tlpBase.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tlpBase As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblCommand As System.Windows.Forms.Label
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents lblLastWriteTime As System.Windows.Forms.Label
End Class
