Namespace TELSALIA.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FILF0002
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FILF0002))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.dgvFileIf = New System.Windows.Forms.DataGridView()
        Me.dgcICON = New System.Windows.Forms.DataGridViewImageColumn()
        Me.dgcNAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgcSTAT = New Telsalia.LibraryCR.DataGridViewProgressBarColumn()
        Me.dgcPSID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgcPATH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgcGSDT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgcGSUI = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgcSORT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgcFGUP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeList = New System.Windows.Forms.Button()
        Me.btnAttach = New System.Windows.Forms.Button()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.ofdAttach = New System.Windows.Forms.OpenFileDialog()
        Me.bgwUpload = New System.ComponentModel.BackgroundWorker()
        Me.lblUpCap1 = New System.Windows.Forms.Label()
        Me.pnlFolder = New System.Windows.Forms.Panel()
        Me.picFolder = New System.Windows.Forms.PictureBox()
        Me.pnlUpdate = New System.Windows.Forms.Panel()
        Me.lblUpCap2 = New System.Windows.Forms.Label()
        Me.cbxIsSame = New System.Windows.Forms.CheckBox()
        Me.btnSkipOn = New System.Windows.Forms.Button()
        Me.pnlAction = New System.Windows.Forms.Panel()
        Me.pnlUpInfo = New System.Windows.Forms.Panel()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewProgressBarColumn1 = New Telsalia.LibraryCR.DataGridViewProgressBarColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlInsert = New System.Windows.Forms.Panel()
        Me.pnlInInfo = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.dgvFileIf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFolder.SuspendLayout()
        CType(Me.picFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUpdate.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.pnlInsert.SuspendLayout()
        Me.pnlInInfo.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.icon_cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(494, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "　キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInsert.Image = My.Resources.Resources.icon_upload_mini
        Me.btnInsert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInsert.Location = New System.Drawing.Point(388, 6)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(100, 24)
        Me.btnInsert.TabIndex = 0
        Me.btnInsert.Text = "    ファイル追加"
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'dgvFileIf
        '
        Me.dgvFileIf.AllowDrop = True
        Me.dgvFileIf.AllowUserToAddRows = False
        Me.dgvFileIf.AllowUserToDeleteRows = False
        Me.dgvFileIf.AllowUserToResizeRows = False
        Me.dgvFileIf.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFileIf.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvFileIf.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFileIf.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFileIf.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgcICON, Me.dgcNAME, Me.dgcSTAT, Me.dgcPSID, Me.dgcPATH, Me.dgcGSDT, Me.dgcGSUI, Me.dgcSORT, Me.dgcFGUP})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFileIf.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvFileIf.Location = New System.Drawing.Point(0, 0)
        Me.dgvFileIf.Name = "dgvFileIf"
        Me.dgvFileIf.ReadOnly = True
        Me.dgvFileIf.RowHeadersVisible = False
        Me.dgvFileIf.RowTemplate.Height = 24
        Me.dgvFileIf.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFileIf.Size = New System.Drawing.Size(582, 190)
        Me.dgvFileIf.StandardTab = True
        Me.dgvFileIf.TabIndex = 0
        '
        'dgcICON
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = CType(resources.GetObject("DataGridViewCellStyle2.NullValue"), Object)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        Me.dgcICON.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgcICON.HeaderText = ""
        Me.dgcICON.Name = "dgcICON"
        Me.dgcICON.ReadOnly = True
        Me.dgcICON.Width = 40
        '
        'dgcNAME
        '
        Me.dgcNAME.HeaderText = "ファイル名"
        Me.dgcNAME.Name = "dgcNAME"
        Me.dgcNAME.ReadOnly = True
        Me.dgcNAME.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgcNAME.Width = 400
        '
        'dgcSTAT
        '
        Me.dgcSTAT.HeaderText = "状態"
        Me.dgcSTAT.Maximum = 100
        Me.dgcSTAT.Minimum = 0
        Me.dgcSTAT.Name = "dgcSTAT"
        Me.dgcSTAT.ReadOnly = True
        Me.dgcSTAT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgcSTAT.Width = 122
        '
        'dgcPSID
        '
        Me.dgcPSID.HeaderText = "親SID"
        Me.dgcPSID.Name = "dgcPSID"
        Me.dgcPSID.ReadOnly = True
        Me.dgcPSID.Visible = False
        '
        'dgcPATH
        '
        Me.dgcPATH.HeaderText = "ローカルファイルパス"
        Me.dgcPATH.Name = "dgcPATH"
        Me.dgcPATH.ReadOnly = True
        Me.dgcPATH.Visible = False
        '
        'dgcGSDT
        '
        Me.dgcGSDT.HeaderText = "GSデータ（ディレクトリ一覧）"
        Me.dgcGSDT.Name = "dgcGSDT"
        Me.dgcGSDT.ReadOnly = True
        Me.dgcGSDT.Visible = False
        '
        'dgcGSUI
        '
        Me.dgcGSUI.HeaderText = "GSデータ更新対象Index"
        Me.dgcGSUI.Name = "dgcGSUI"
        Me.dgcGSUI.ReadOnly = True
        Me.dgcGSUI.Visible = False
        '
        'dgcSORT
        '
        Me.dgcSORT.HeaderText = "表示順"
        Me.dgcSORT.Name = "dgcSORT"
        Me.dgcSORT.ReadOnly = True
        Me.dgcSORT.Visible = False
        '
        'dgcFGUP
        '
        Me.dgcFGUP.HeaderText = "処理フラグ"
        Me.dgcFGUP.Name = "dgcFGUP"
        Me.dgcFGUP.ReadOnly = True
        Me.dgcFGUP.Visible = False
        '
        'btnDeList
        '
        Me.btnDeList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeList.Location = New System.Drawing.Point(503, 200)
        Me.btnDeList.Name = "btnDeList"
        Me.btnDeList.Size = New System.Drawing.Size(80, 24)
        Me.btnDeList.TabIndex = 2
        Me.btnDeList.Text = "削除"
        Me.btnDeList.UseVisualStyleBackColor = True
        '
        'btnAttach
        '
        Me.btnAttach.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAttach.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAttach.Location = New System.Drawing.Point(417, 200)
        Me.btnAttach.Name = "btnAttach"
        Me.btnAttach.Size = New System.Drawing.Size(80, 24)
        Me.btnAttach.TabIndex = 1
        Me.btnAttach.Text = "添付"
        Me.btnAttach.UseVisualStyleBackColor = True
        '
        'lblFolder
        '
        Me.lblFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFolder.BackColor = System.Drawing.Color.Transparent
        Me.lblFolder.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.lblFolder.ForeColor = System.Drawing.Color.Blue
        Me.lblFolder.Location = New System.Drawing.Point(42, 2)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(528, 26)
        Me.lblFolder.TabIndex = 11
        Me.lblFolder.Text = "XXX/XXX/XXX"
        Me.lblFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ofdAttach
        '
        Me.ofdAttach.FileName = "OpenFileDialog1"
        Me.ofdAttach.Multiselect = True
        '
        'bgwUpload
        '
        Me.bgwUpload.WorkerReportsProgress = True
        '
        'lblUpCap1
        '
        Me.lblUpCap1.AutoSize = True
        Me.lblUpCap1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lblUpCap1.Location = New System.Drawing.Point(4, 4)
        Me.lblUpCap1.Name = "lblUpCap1"
        Me.lblUpCap1.Size = New System.Drawing.Size(280, 14)
        Me.lblUpCap1.TabIndex = 0
        Me.lblUpCap1.Text = "このフォルダには同じ名前のファイルが既にあります。"
        '
        'pnlFolder
        '
        Me.pnlFolder.BackgroundImage = My.Resources.Resources.menu_back
        Me.pnlFolder.Controls.Add(Me.picFolder)
        Me.pnlFolder.Controls.Add(Me.lblFolder)
        Me.pnlFolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFolder.Location = New System.Drawing.Point(0, 0)
        Me.pnlFolder.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFolder.Name = "pnlFolder"
        Me.pnlFolder.Size = New System.Drawing.Size(582, 30)
        Me.pnlFolder.TabIndex = 16
        '
        'picFolder
        '
        Me.picFolder.BackgroundImage = My.Resources.Resources.icon_cabinet
        Me.picFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picFolder.Location = New System.Drawing.Point(3, 2)
        Me.picFolder.Name = "picFolder"
        Me.picFolder.Size = New System.Drawing.Size(33, 26)
        Me.picFolder.TabIndex = 12
        Me.picFolder.TabStop = False
        '
        'pnlUpdate
        '
        Me.pnlUpdate.AutoScroll = True
        Me.pnlUpdate.Controls.Add(Me.lblUpCap2)
        Me.pnlUpdate.Controls.Add(Me.lblUpCap1)
        Me.pnlUpdate.Location = New System.Drawing.Point(12, 332)
        Me.pnlUpdate.Name = "pnlUpdate"
        Me.pnlUpdate.Size = New System.Drawing.Size(300, 50)
        Me.pnlUpdate.TabIndex = 0
        Me.pnlUpdate.Visible = False
        '
        'lblUpCap2
        '
        Me.lblUpCap2.AutoSize = True
        Me.lblUpCap2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.lblUpCap2.Location = New System.Drawing.Point(4, 23)
        Me.lblUpCap2.Name = "lblUpCap2"
        Me.lblUpCap2.Size = New System.Drawing.Size(212, 14)
        Me.lblUpCap2.TabIndex = 1
        Me.lblUpCap2.Text = "更新するファイルをクリックしてください。"
        '
        'cbxIsSame
        '
        Me.cbxIsSame.AutoSize = True
        Me.cbxIsSame.Location = New System.Drawing.Point(18, 11)
        Me.cbxIsSame.Name = "cbxIsSame"
        Me.cbxIsSame.Size = New System.Drawing.Size(167, 16)
        Me.cbxIsSame.TabIndex = 0
        Me.cbxIsSame.Text = "同じ処理を次のファイルに摘要"
        Me.cbxIsSame.UseVisualStyleBackColor = True
        '
        'btnSkipOn
        '
        Me.btnSkipOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSkipOn.Location = New System.Drawing.Point(408, 6)
        Me.btnSkipOn.Name = "btnSkipOn"
        Me.btnSkipOn.Size = New System.Drawing.Size(80, 24)
        Me.btnSkipOn.TabIndex = 1
        Me.btnSkipOn.Text = "スキップ"
        Me.btnSkipOn.UseVisualStyleBackColor = True
        '
        'pnlAction
        '
        Me.pnlAction.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlAction.Controls.Add(Me.btnCancel)
        Me.pnlAction.Controls.Add(Me.btnSkipOn)
        Me.pnlAction.Controls.Add(Me.btnInsert)
        Me.pnlAction.Controls.Add(Me.cbxIsSame)
        Me.pnlAction.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlAction.Location = New System.Drawing.Point(0, 484)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(592, 36)
        Me.pnlAction.TabIndex = 1
        '
        'pnlUpInfo
        '
        Me.pnlUpInfo.AutoScroll = True
        Me.pnlUpInfo.Location = New System.Drawing.Point(12, 382)
        Me.pnlUpInfo.Name = "pnlUpInfo"
        Me.pnlUpInfo.Size = New System.Drawing.Size(368, 92)
        Me.pnlUpInfo.TabIndex = 1
        Me.pnlUpInfo.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ファイル名"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 160
        '
        'DataGridViewProgressBarColumn1
        '
        Me.DataGridViewProgressBarColumn1.HeaderText = "状態"
        Me.DataGridViewProgressBarColumn1.Maximum = 100
        Me.DataGridViewProgressBarColumn1.Minimum = 0
        Me.DataGridViewProgressBarColumn1.Name = "DataGridViewProgressBarColumn1"
        Me.DataGridViewProgressBarColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewProgressBarColumn1.Width = 76
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Info"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'pnlInsert
        '
        Me.pnlInsert.Controls.Add(Me.pnlInInfo)
        Me.pnlInsert.Controls.Add(Me.Label1)
        Me.pnlInsert.Controls.Add(Me.PictureBox1)
        Me.pnlInsert.Controls.Add(Me.pnlFolder)
        Me.pnlInsert.Location = New System.Drawing.Point(4, 4)
        Me.pnlInsert.Name = "pnlInsert"
        Me.pnlInsert.Size = New System.Drawing.Size(582, 310)
        Me.pnlInsert.TabIndex = 0
        '
        'pnlInInfo
        '
        Me.pnlInInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInInfo.Controls.Add(Me.btnDeList)
        Me.pnlInInfo.Controls.Add(Me.btnAttach)
        Me.pnlInInfo.Controls.Add(Me.dgvFileIf)
        Me.pnlInInfo.Location = New System.Drawing.Point(0, 86)
        Me.pnlInInfo.Name = "pnlInInfo"
        Me.pnlInInfo.Size = New System.Drawing.Size(582, 224)
        Me.pnlInInfo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(51, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 46)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "ファイル"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.icon_upload
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(0, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(45, 46)
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'FILF0002
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(592, 520)
        Me.Controls.Add(Me.pnlInsert)
        Me.Controls.Add(Me.pnlUpInfo)
        Me.Controls.Add(Me.pnlAction)
        Me.Controls.Add(Me.pnlUpdate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FILF0002"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイル追加"
        CType(Me.dgvFileIf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFolder.ResumeLayout(False)
        CType(Me.picFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlUpdate.ResumeLayout(False)
        Me.pnlUpdate.PerformLayout()
        Me.pnlAction.ResumeLayout(False)
        Me.pnlAction.PerformLayout()
        Me.pnlInsert.ResumeLayout(False)
        Me.pnlInInfo.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents ofdAttach As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bgwUpload As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblUpCap1 As System.Windows.Forms.Label
    Friend WithEvents pnlFolder As System.Windows.Forms.Panel
    Friend WithEvents pnlUpdate As System.Windows.Forms.Panel
    Friend WithEvents cbxIsSame As System.Windows.Forms.CheckBox
    Friend WithEvents btnSkipOn As System.Windows.Forms.Button
    Friend WithEvents picFolder As System.Windows.Forms.PictureBox
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents btnAttach As System.Windows.Forms.Button
    Friend WithEvents btnDeList As System.Windows.Forms.Button
    Friend WithEvents lblUpCap2 As System.Windows.Forms.Label
    Friend WithEvents dgvFileIf As System.Windows.Forms.DataGridView
    Friend WithEvents pnlUpInfo As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewProgressBarColumn1 As Telsalia.LibraryCR.DataGridViewProgressBarColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlInsert As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlInInfo As System.Windows.Forms.Panel
    Friend WithEvents dgcICON As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents dgcNAME As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcSTAT As Telsalia.LibraryCR.DataGridViewProgressBarColumn
    Friend WithEvents dgcPSID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcPATH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcGSDT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcGSUI As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcSORT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcFGUP As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
