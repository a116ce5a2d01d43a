Namespace Telsalia.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UploadDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UploadDialog))
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDirectoryPath = New System.Windows.Forms.Label()
        Me.picTitle = New System.Windows.Forms.PictureBox()
        Me.dgvUpload = New System.Windows.Forms.DataGridView()
        Me.tlpFunc_U = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.tlpFunc_D = New System.Windows.Forms.TableLayoutPanel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewProgressBarColumn1 = New Telsalia.LibraryCR.DataGridViewProgressBarColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ofdAdd = New System.Windows.Forms.OpenFileDialog()
        Me.colICON = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colNAME = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSTAT = New Telsalia.LibraryCR.DataGridViewProgressBarColumn()
        Me.colSRCE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tlpBase.SuspendLayout()
        Me.tlpHeader.SuspendLayout()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpFunc_U.SuspendLayout()
        Me.tlpFunc_D.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpBase
        '
        Me.tlpBase.AutoSize = True
        Me.tlpBase.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpBase.ColumnCount = 1
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBase.Controls.Add(Me.tlpHeader, 0, 0)
        Me.tlpBase.Controls.Add(Me.dgvUpload, 0, 1)
        Me.tlpBase.Controls.Add(Me.tlpFunc_U, 0, 2)
        Me.tlpBase.Controls.Add(Me.tlpFunc_D, 0, 3)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(0, 0)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.RowCount = 4
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpBase.Size = New System.Drawing.Size(584, 561)
        Me.tlpBase.TabIndex = 0
        '
        'tlpHeader
        '
        Me.tlpHeader.AutoSize = True
        Me.tlpHeader.BackgroundImage = Global.My.Resources.Resources.menu_back
        Me.tlpHeader.ColumnCount = 2
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHeader.Controls.Add(Me.lblDirectoryPath, 1, 0)
        Me.tlpHeader.Controls.Add(Me.picTitle, 0, 0)
        Me.tlpHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpHeader.Location = New System.Drawing.Point(3, 3)
        Me.tlpHeader.Name = "tlpHeader"
        Me.tlpHeader.RowCount = 1
        Me.tlpHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHeader.Size = New System.Drawing.Size(578, 38)
        Me.tlpHeader.TabIndex = 0
        '
        'lblDirectoryPath
        '
        Me.lblDirectoryPath.AutoSize = True
        Me.lblDirectoryPath.BackColor = System.Drawing.Color.Transparent
        Me.lblDirectoryPath.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDirectoryPath.ForeColor = System.Drawing.Color.Navy
        Me.lblDirectoryPath.Location = New System.Drawing.Point(44, 7)
        Me.lblDirectoryPath.Margin = New System.Windows.Forms.Padding(6, 7, 3, 8)
        Me.lblDirectoryPath.MaximumSize = New System.Drawing.Size(520, 0)
        Me.lblDirectoryPath.Name = "lblDirectoryPath"
        Me.lblDirectoryPath.Size = New System.Drawing.Size(470, 23)
        Me.lblDirectoryPath.TabIndex = 0
        Me.lblDirectoryPath.Text = "NNNNNNNNN1/NNNNNNNNN2/NNNNNNNNN3/NNNNNNNNN4/"
        Me.lblDirectoryPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picTitle
        '
        Me.picTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picTitle.BackColor = System.Drawing.Color.Transparent
        Me.picTitle.BackgroundImage = Global.My.Resources.Resources.icon_cabinet
        Me.picTitle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picTitle.Location = New System.Drawing.Point(3, 3)
        Me.picTitle.Name = "picTitle"
        Me.picTitle.Size = New System.Drawing.Size(32, 32)
        Me.picTitle.TabIndex = 0
        Me.picTitle.TabStop = False
        '
        'dgvUpload
        '
        Me.dgvUpload.AllowDrop = True
        Me.dgvUpload.AllowUserToAddRows = False
        Me.dgvUpload.AllowUserToDeleteRows = False
        Me.dgvUpload.AllowUserToResizeRows = False
        Me.dgvUpload.BackgroundColor = System.Drawing.Color.White
        Me.dgvUpload.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUpload.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colICON, Me.colNAME, Me.colSTAT, Me.colSRCE})
        Me.dgvUpload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvUpload.Location = New System.Drawing.Point(3, 47)
        Me.dgvUpload.Name = "dgvUpload"
        Me.dgvUpload.ReadOnly = True
        Me.dgvUpload.RowHeadersVisible = False
        Me.dgvUpload.RowTemplate.Height = 24
        Me.dgvUpload.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUpload.Size = New System.Drawing.Size(578, 240)
        Me.dgvUpload.StandardTab = True
        Me.dgvUpload.TabIndex = 1
        '
        'tlpFunc_U
        '
        Me.tlpFunc_U.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpFunc_U.AutoSize = True
        Me.tlpFunc_U.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpFunc_U.ColumnCount = 2
        Me.tlpFunc_U.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunc_U.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunc_U.Controls.Add(Me.btnRemove, 0, 0)
        Me.tlpFunc_U.Controls.Add(Me.btnAdd, 0, 0)
        Me.tlpFunc_U.Location = New System.Drawing.Point(392, 296)
        Me.tlpFunc_U.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.tlpFunc_U.Name = "tlpFunc_U"
        Me.tlpFunc_U.RowCount = 1
        Me.tlpFunc_U.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpFunc_U.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.tlpFunc_U.Size = New System.Drawing.Size(192, 34)
        Me.tlpFunc_U.TabIndex = 2
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(99, 3)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(90, 28)
        Me.btnRemove.TabIndex = 1
        Me.btnRemove.Text = "削除"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(3, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(90, 28)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "添付"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'tlpFunc_D
        '
        Me.tlpFunc_D.AutoSize = True
        Me.tlpFunc_D.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpFunc_D.ColumnCount = 3
        Me.tlpFunc_D.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFunc_D.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunc_D.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunc_D.Controls.Add(Me.btnCancel, 1, 0)
        Me.tlpFunc_D.Controls.Add(Me.btnUpload, 1, 0)
        Me.tlpFunc_D.Dock = System.Windows.Forms.DockStyle.Top
        Me.tlpFunc_D.Location = New System.Drawing.Point(3, 350)
        Me.tlpFunc_D.Margin = New System.Windows.Forms.Padding(3, 20, 0, 0)
        Me.tlpFunc_D.Name = "tlpFunc_D"
        Me.tlpFunc_D.RowCount = 1
        Me.tlpFunc_D.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFunc_D.Size = New System.Drawing.Size(581, 34)
        Me.tlpFunc_D.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Image = Global.My.Resources.Resources.icon_cancel
        Me.btnCancel.Location = New System.Drawing.Point(464, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnCancel.Size = New System.Drawing.Size(114, 28)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = " キャンセル"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnUpload
        '
        Me.btnUpload.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUpload.Image = Global.My.Resources.Resources.icon_upload_mini
        Me.btnUpload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpload.Location = New System.Drawing.Point(344, 3)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.btnUpload.Size = New System.Drawing.Size(114, 28)
        Me.btnUpload.TabIndex = 0
        Me.btnUpload.Text = "ファイル追加"
        Me.btnUpload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ファイル名"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 400
        '
        'DataGridViewProgressBarColumn1
        '
        Me.DataGridViewProgressBarColumn1.HeaderText = "状態"
        Me.DataGridViewProgressBarColumn1.Maximum = 100
        Me.DataGridViewProgressBarColumn1.Minimum = 0
        Me.DataGridViewProgressBarColumn1.Name = "DataGridViewProgressBarColumn1"
        Me.DataGridViewProgressBarColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewProgressBarColumn1.Width = 120
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "親SID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "ローカルファイルパス"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "GSデータ(ディレクトリ一覧)"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "GSデータ更新対象Index"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "表示順"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "処理FG"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'ofdAdd
        '
        Me.ofdAdd.Multiselect = True
        '
        'colICON
        '
        Me.colICON.HeaderText = ""
        Me.colICON.Name = "colICON"
        Me.colICON.ReadOnly = True
        Me.colICON.Width = 40
        '
        'colNAME
        '
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.colNAME.DefaultCellStyle = DataGridViewCellStyle1
        Me.colNAME.HeaderText = "ファイル名"
        Me.colNAME.Name = "colNAME"
        Me.colNAME.ReadOnly = True
        Me.colNAME.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNAME.Width = 400
        '
        'colSTAT
        '
        Me.colSTAT.HeaderText = "状態"
        Me.colSTAT.Maximum = 100
        Me.colSTAT.Minimum = 0
        Me.colSTAT.Name = "colSTAT"
        Me.colSTAT.ReadOnly = True
        Me.colSTAT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSTAT.Width = 120
        '
        'colSRCE
        '
        Me.colSRCE.HeaderText = "アップロード情報"
        Me.colSRCE.Name = "colSRCE"
        Me.colSRCE.ReadOnly = True
        Me.colSRCE.Visible = False
        '
        'UploadDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.tlpBase)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UploadDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ファイル追加"
        Me.tlpBase.ResumeLayout(False)
        Me.tlpBase.PerformLayout()
        Me.tlpHeader.ResumeLayout(False)
        Me.tlpHeader.PerformLayout()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUpload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpFunc_U.ResumeLayout(False)
        Me.tlpFunc_D.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlpBase As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picTitle As System.Windows.Forms.PictureBox
    Friend WithEvents lblDirectoryPath As System.Windows.Forms.Label
    Friend WithEvents dgvUpload As System.Windows.Forms.DataGridView
    Friend WithEvents tlpFunc_U As TableLayoutPanel
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnRemove As Button
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewProgressBarColumn1 As Telsalia.LibraryCR.DataGridViewProgressBarColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents ofdAdd As OpenFileDialog
    Friend WithEvents tlpFunc_D As TableLayoutPanel
    Friend WithEvents btnUpload As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents colICON As DataGridViewImageColumn
    Friend WithEvents colNAME As DataGridViewTextBoxColumn
    Friend WithEvents colSTAT As Telsalia.LibraryCR.DataGridViewProgressBarColumn
    Friend WithEvents colSRCE As DataGridViewTextBoxColumn
End Class
End Namespace
