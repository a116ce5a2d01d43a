<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class InputBoxEx
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InputBoxEx))
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.tlpMsgBtns = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txbResult = New System.Windows.Forms.TextBox()
        Me.tlpBase.SuspendLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpMsgBtns.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpBase
        '
        Me.tlpBase.ColumnCount = 2
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.Controls.Add(Me.picIcon, 0, 1)
        Me.tlpBase.Controls.Add(Me.lblCaption, 0, 0)
        Me.tlpBase.Controls.Add(Me.tlpMsgBtns, 0, 4)
        Me.tlpBase.Controls.Add(Me.txbResult, 1, 2)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(0, 0)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.RowCount = 5
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.Size = New System.Drawing.Size(377, 121)
        Me.tlpBase.TabIndex = 0
        '
        'picIcon
        '
        Me.picIcon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picIcon.Location = New System.Drawing.Point(12, 41)
        Me.picIcon.Margin = New System.Windows.Forms.Padding(12, 0, 2, 0)
        Me.picIcon.Name = "picIcon"
        Me.tlpBase.SetRowSpan(Me.picIcon, 3)
        Me.picIcon.Size = New System.Drawing.Size(36, 36)
        Me.picIcon.TabIndex = 5
        Me.picIcon.TabStop = False
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.tlpBase.SetColumnSpan(Me.lblCaption, 2)
        Me.lblCaption.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(12, 10)
        Me.lblCaption.Margin = New System.Windows.Forms.Padding(12, 10, 3, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(152, 18)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = "○○を入力してください。"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlpMsgBtns
        '
        Me.tlpMsgBtns.AutoSize = True
        Me.tlpMsgBtns.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpMsgBtns.ColumnCount = 4
        Me.tlpBase.SetColumnSpan(Me.tlpMsgBtns, 2)
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMsgBtns.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMsgBtns.Controls.Add(Me.btnCancel, 2, 0)
        Me.tlpMsgBtns.Controls.Add(Me.btnOK, 1, 0)
        Me.tlpMsgBtns.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlpMsgBtns.Location = New System.Drawing.Point(3, 84)
        Me.tlpMsgBtns.Name = "tlpMsgBtns"
        Me.tlpMsgBtns.RowCount = 1
        Me.tlpMsgBtns.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMsgBtns.Size = New System.Drawing.Size(371, 34)
        Me.tlpMsgBtns.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(188, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(92, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 28)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txbResult
        '
        Me.txbResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbResult.Location = New System.Drawing.Point(53, 47)
        Me.txbResult.Margin = New System.Windows.Forms.Padding(3, 3, 12, 3)
        Me.txbResult.Name = "txbResult"
        Me.txbResult.Size = New System.Drawing.Size(312, 25)
        Me.txbResult.TabIndex = 1
        '
        'InputBoxEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 121)
        Me.Controls.Add(Me.tlpBase)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(393, 160)
        Me.Name = "InputBoxEx"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "InputBoxEx"
        Me.tlpBase.ResumeLayout(False)
        Me.tlpBase.PerformLayout()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpMsgBtns.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpBase As TableLayoutPanel
    Friend WithEvents lblCaption As Label
    Friend WithEvents picIcon As PictureBox
    Friend WithEvents tlpMsgBtns As TableLayoutPanel
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents txbResult As TextBox
End Class
