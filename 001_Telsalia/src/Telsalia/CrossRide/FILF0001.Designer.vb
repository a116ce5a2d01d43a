Namespace TELSALIA.CrossRide
Partial Class FILF0001
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FILF0001))
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDelSC = New System.Windows.Forms.Button()
        Me.flpAddress = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAddSC = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnOnLock = New System.Windows.Forms.Button()
        Me.btnSaveFL = New System.Windows.Forms.Button()
        Me.btnOpenFL = New System.Windows.Forms.Button()
        Me.btnAddFil = New System.Windows.Forms.Button()
        Me.btnAddDir = New System.Windows.Forms.Button()
        Me.picTitleLogo = New System.Windows.Forms.PictureBox()
        Me.picAddres = New System.Windows.Forms.PictureBox()
        Me.btnUnLock = New System.Windows.Forms.Button()
        Me.spcMain = New System.Windows.Forms.SplitContainer()
        Me.tlpLeft = New System.Windows.Forms.TableLayoutPanel()
        Me.rbn02_SC = New System.Windows.Forms.RadioButton()
        Me.rbn01_CB = New System.Windows.Forms.RadioButton()
        Me.pnlLeftContent = New System.Windows.Forms.Panel()
        Me.tabLeftContent = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.trvDirTree = New System.Windows.Forms.TreeView()
        Me.cmsDirTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmiDTR_AddDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDTR_SaveDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDTR_AddFil = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDTR_Sepa01 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiDTR_AddSC = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgDirFile = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lsvSCList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmsSctList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmiSLS_OpenPT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssSLS_Sepa01 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiSLS_DelSC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpDirList = New System.Windows.Forms.TableLayoutPanel()
        Me.lsvDirList = New System.Windows.Forms.ListView()
        Me.lvcNAME = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcSIZE = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcDTUP = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcNMED = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmsDirList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tmiDLS_AddDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDLS_SaveDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDLS_AddFil = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDLS_OpenFL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDLS_SaveFL = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDLS_Sepa01 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiDLS_EdtDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDLS_OpenPT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDLS_AddSC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDLS_Sepa02 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiDLS_Lock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmiDLS_UnLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDLS_Sepa03 = New System.Windows.Forms.ToolStripSeparator()
        Me.tmiDLS_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.wtbSearchWord = New WatermarkTextBox()
        Me.bgwGetInfo = New System.ComponentModel.BackgroundWorker()
        Me.bgwSetInfo = New System.ComponentModel.BackgroundWorker()
        Me.bgwDownload = New System.ComponentModel.BackgroundWorker()
        Me.bgwUpload = New System.ComponentModel.BackgroundWorker()
        Me.fbdSaveFile = New System.Windows.Forms.FolderBrowserDialog()
        Me.tlpBase.SuspendLayout()
        Me.tlpHeader.SuspendLayout()
        CType(Me.picTitleLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAddres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcMain.Panel1.SuspendLayout()
        Me.spcMain.Panel2.SuspendLayout()
        Me.spcMain.SuspendLayout()
        Me.tlpLeft.SuspendLayout()
        Me.pnlLeftContent.SuspendLayout()
        Me.tabLeftContent.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.cmsDirTree.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.cmsSctList.SuspendLayout()
        Me.tlpDirList.SuspendLayout()
        Me.cmsDirList.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpBase
        '
        Me.tlpBase.ColumnCount = 1
        Me.tlpBase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.Controls.Add(Me.tlpHeader, 0, 0)
        Me.tlpBase.Controls.Add(Me.spcMain, 0, 1)
        Me.tlpBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBase.Location = New System.Drawing.Point(0, 0)
        Me.tlpBase.Name = "tlpBase"
        Me.tlpBase.RowCount = 2
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBase.Size = New System.Drawing.Size(1036, 749)
        Me.tlpBase.TabIndex = 0
        '
        'tlpHeader
        '
        Me.tlpHeader.BackgroundImage = My.Resources.Resources.menu_back
        Me.tlpHeader.ColumnCount = 12
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHeader.Controls.Add(Me.btnDelSC, 7, 0)
        Me.tlpHeader.Controls.Add(Me.flpAddress, 1, 1)
        Me.tlpHeader.Controls.Add(Me.btnDelete, 10, 0)
        Me.tlpHeader.Controls.Add(Me.btnAddSC, 6, 0)
        Me.tlpHeader.Controls.Add(Me.btnRefresh, 11, 0)
        Me.tlpHeader.Controls.Add(Me.btnOnLock, 8, 0)
        Me.tlpHeader.Controls.Add(Me.btnSaveFL, 5, 0)
        Me.tlpHeader.Controls.Add(Me.btnOpenFL, 4, 0)
        Me.tlpHeader.Controls.Add(Me.btnAddFil, 3, 0)
        Me.tlpHeader.Controls.Add(Me.btnAddDir, 2, 0)
        Me.tlpHeader.Controls.Add(Me.picTitleLogo, 0, 0)
        Me.tlpHeader.Controls.Add(Me.picAddres, 0, 1)
        Me.tlpHeader.Controls.Add(Me.btnUnLock, 9, 0)
        Me.tlpHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpHeader.Location = New System.Drawing.Point(4, 4)
        Me.tlpHeader.Margin = New System.Windows.Forms.Padding(4)
        Me.tlpHeader.Name = "tlpHeader"
        Me.tlpHeader.RowCount = 2
        Me.tlpHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.tlpHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.tlpHeader.Size = New System.Drawing.Size(1028, 107)
        Me.tlpHeader.TabIndex = 0
        '
        'btnDelSC
        '
        Me.btnDelSC.BackColor = System.Drawing.Color.White
        Me.btnDelSC.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDelSC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDelSC.Image = My.Resources.Resources.icon_cross_48
        Me.btnDelSC.Location = New System.Drawing.Point(614, 4)
        Me.btnDelSC.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnDelSC.Name = "btnDelSC"
        Me.btnDelSC.Size = New System.Drawing.Size(82, 66)
        Me.btnDelSC.TabIndex = 5
        Me.btnDelSC.Text = "ｼｮｰﾄｶｯﾄ削除"
        Me.btnDelSC.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnDelSC.UseVisualStyleBackColor = False
        '
        'flpAddress
        '
        Me.tlpHeader.SetColumnSpan(Me.flpAddress, 11)
        Me.flpAddress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpAddress.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flpAddress.Location = New System.Drawing.Point(40, 76)
        Me.flpAddress.Margin = New System.Windows.Forms.Padding(1, 4, 4, 5)
        Me.flpAddress.Name = "flpAddress"
        Me.flpAddress.Padding = New System.Windows.Forms.Padding(6)
        Me.flpAddress.Size = New System.Drawing.Size(984, 26)
        Me.flpAddress.TabIndex = 10
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.White
        Me.btnDelete.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDelete.Image = My.Resources.Resources.icon_cross_48
        Me.btnDelete.Location = New System.Drawing.Point(860, 4)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(82, 66)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "削除"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnAddSC
        '
        Me.btnAddSC.BackColor = System.Drawing.Color.White
        Me.btnAddSC.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddSC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddSC.Image = My.Resources.Resources.icon_shortcut
        Me.btnAddSC.Location = New System.Drawing.Point(532, 4)
        Me.btnAddSC.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnAddSC.Name = "btnAddSC"
        Me.btnAddSC.Size = New System.Drawing.Size(82, 66)
        Me.btnAddSC.TabIndex = 4
        Me.btnAddSC.Text = "ｼｮｰﾄｶｯﾄ追加"
        Me.btnAddSC.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnAddSC.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.White
        Me.btnRefresh.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRefresh.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRefresh.Image = My.Resources.Resources.icon_sync
        Me.btnRefresh.Location = New System.Drawing.Point(942, 4)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(0, 4, 4, 0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(82, 66)
        Me.btnRefresh.TabIndex = 9
        Me.btnRefresh.Text = "再読込"
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnOnLock
        '
        Me.btnOnLock.BackColor = System.Drawing.Color.White
        Me.btnOnLock.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOnLock.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOnLock.Image = My.Resources.Resources.icon_lock_close
        Me.btnOnLock.Location = New System.Drawing.Point(696, 4)
        Me.btnOnLock.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnOnLock.Name = "btnOnLock"
        Me.btnOnLock.Size = New System.Drawing.Size(82, 66)
        Me.btnOnLock.TabIndex = 6
        Me.btnOnLock.Text = "ロック"
        Me.btnOnLock.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnOnLock.UseVisualStyleBackColor = False
        '
        'btnSaveFL
        '
        Me.btnSaveFL.BackColor = System.Drawing.Color.White
        Me.btnSaveFL.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnSaveFL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaveFL.Image = My.Resources.Resources.icon_download
        Me.btnSaveFL.Location = New System.Drawing.Point(450, 4)
        Me.btnSaveFL.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnSaveFL.Name = "btnSaveFL"
        Me.btnSaveFL.Size = New System.Drawing.Size(82, 66)
        Me.btnSaveFL.TabIndex = 3
        Me.btnSaveFL.Text = "ダウンロード"
        Me.btnSaveFL.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnSaveFL.UseVisualStyleBackColor = False
        '
        'btnOpenFL
        '
        Me.btnOpenFL.BackColor = System.Drawing.Color.White
        Me.btnOpenFL.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpenFL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOpenFL.Image = My.Resources.Resources.icon_file_open
        Me.btnOpenFL.Location = New System.Drawing.Point(368, 4)
        Me.btnOpenFL.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnOpenFL.Name = "btnOpenFL"
        Me.btnOpenFL.Size = New System.Drawing.Size(82, 66)
        Me.btnOpenFL.TabIndex = 2
        Me.btnOpenFL.Text = "開く"
        Me.btnOpenFL.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnOpenFL.UseVisualStyleBackColor = False
        '
        'btnAddFil
        '
        Me.btnAddFil.BackColor = System.Drawing.Color.White
        Me.btnAddFil.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddFil.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddFil.Image = My.Resources.Resources.icon_document_plus
        Me.btnAddFil.Location = New System.Drawing.Point(286, 4)
        Me.btnAddFil.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnAddFil.Name = "btnAddFil"
        Me.btnAddFil.Size = New System.Drawing.Size(82, 66)
        Me.btnAddFil.TabIndex = 1
        Me.btnAddFil.Text = "ファイル追加"
        Me.btnAddFil.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnAddFil.UseVisualStyleBackColor = False
        '
        'btnAddDir
        '
        Me.btnAddDir.BackColor = System.Drawing.Color.White
        Me.btnAddDir.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddDir.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddDir.Image = My.Resources.Resources.icon_folder_plus
        Me.btnAddDir.Location = New System.Drawing.Point(204, 4)
        Me.btnAddDir.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnAddDir.Name = "btnAddDir"
        Me.btnAddDir.Size = New System.Drawing.Size(82, 66)
        Me.btnAddDir.TabIndex = 0
        Me.btnAddDir.Text = "フォルダ作成"
        Me.btnAddDir.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnAddDir.UseVisualStyleBackColor = False
        '
        'picTitleLogo
        '
        Me.picTitleLogo.BackColor = System.Drawing.Color.White
        Me.tlpHeader.SetColumnSpan(Me.picTitleLogo, 2)
        Me.picTitleLogo.Image = My.Resources.Resources.icon_filemanager_logo
        Me.picTitleLogo.Location = New System.Drawing.Point(4, 6)
        Me.picTitleLogo.Margin = New System.Windows.Forms.Padding(4, 6, 2, 2)
        Me.picTitleLogo.Name = "picTitleLogo"
        Me.picTitleLogo.Size = New System.Drawing.Size(198, 62)
        Me.picTitleLogo.TabIndex = 13
        Me.picTitleLogo.TabStop = False
        '
        'picAddres
        '
        Me.picAddres.BackColor = System.Drawing.Color.Transparent
        Me.picAddres.Image = My.Resources.Resources.icon_cabinet
        Me.picAddres.Location = New System.Drawing.Point(5, 75)
        Me.picAddres.Margin = New System.Windows.Forms.Padding(5, 3, 4, 5)
        Me.picAddres.Name = "picAddres"
        Me.picAddres.Size = New System.Drawing.Size(30, 26)
        Me.picAddres.TabIndex = 4
        Me.picAddres.TabStop = False
        '
        'btnUnLock
        '
        Me.btnUnLock.BackColor = System.Drawing.Color.White
        Me.btnUnLock.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUnLock.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUnLock.Image = My.Resources.Resources.icon_lock_open
        Me.btnUnLock.Location = New System.Drawing.Point(778, 4)
        Me.btnUnLock.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnUnLock.Name = "btnUnLock"
        Me.btnUnLock.Size = New System.Drawing.Size(82, 66)
        Me.btnUnLock.TabIndex = 7
        Me.btnUnLock.Text = "ロック解除"
        Me.btnUnLock.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnUnLock.UseVisualStyleBackColor = False
        '
        'spcMain
        '
        Me.spcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcMain.Location = New System.Drawing.Point(4, 117)
        Me.spcMain.Margin = New System.Windows.Forms.Padding(4, 2, 4, 4)
        Me.spcMain.Name = "spcMain"
        '
        'spcMain.Panel1
        '
        Me.spcMain.Panel1.BackColor = System.Drawing.Color.Gray
        Me.spcMain.Panel1.Controls.Add(Me.tlpLeft)
        Me.spcMain.Panel1MinSize = 210
        '
        'spcMain.Panel2
        '
        Me.spcMain.Panel2.BackColor = System.Drawing.Color.Gray
        Me.spcMain.Panel2.Controls.Add(Me.tlpDirList)
        Me.spcMain.Panel2.Padding = New System.Windows.Forms.Padding(2)
        Me.spcMain.Size = New System.Drawing.Size(1028, 628)
        Me.spcMain.SplitterDistance = 340
        Me.spcMain.TabIndex = 1
        Me.spcMain.TabStop = False
        '
        'tlpLeft
        '
        Me.tlpLeft.ColumnCount = 2
        Me.tlpLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpLeft.Controls.Add(Me.rbn02_SC, 1, 0)
        Me.tlpLeft.Controls.Add(Me.rbn01_CB, 0, 0)
        Me.tlpLeft.Controls.Add(Me.pnlLeftContent, 0, 1)
        Me.tlpLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLeft.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tlpLeft.Location = New System.Drawing.Point(0, 0)
        Me.tlpLeft.Name = "tlpLeft"
        Me.tlpLeft.RowCount = 2
        Me.tlpLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlpLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLeft.Size = New System.Drawing.Size(340, 628)
        Me.tlpLeft.TabIndex = 0
        '
        'rbn02_SC
        '
        Me.rbn02_SC.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbn02_SC.AutoSize = True
        Me.rbn02_SC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbn02_SC.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn02_SC.Location = New System.Drawing.Point(170, 1)
        Me.rbn02_SC.Margin = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.rbn02_SC.Name = "rbn02_SC"
        Me.rbn02_SC.Size = New System.Drawing.Size(169, 30)
        Me.rbn02_SC.TabIndex = 1
        Me.rbn02_SC.Text = "ショートカット"
        Me.rbn02_SC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbn02_SC.UseVisualStyleBackColor = True
        '
        'rbn01_CB
        '
        Me.rbn01_CB.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbn01_CB.AutoSize = True
        Me.rbn01_CB.Checked = True
        Me.rbn01_CB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rbn01_CB.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbn01_CB.Location = New System.Drawing.Point(1, 1)
        Me.rbn01_CB.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.rbn01_CB.Name = "rbn01_CB"
        Me.rbn01_CB.Size = New System.Drawing.Size(169, 30)
        Me.rbn01_CB.TabIndex = 0
        Me.rbn01_CB.TabStop = True
        Me.rbn01_CB.Text = "キャビネット"
        Me.rbn01_CB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbn01_CB.UseVisualStyleBackColor = True
        '
        'pnlLeftContent
        '
        Me.pnlLeftContent.BackColor = System.Drawing.SystemColors.Window
        Me.tlpLeft.SetColumnSpan(Me.pnlLeftContent, 2)
        Me.pnlLeftContent.Controls.Add(Me.tabLeftContent)
        Me.pnlLeftContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeftContent.Location = New System.Drawing.Point(2, 32)
        Me.pnlLeftContent.Margin = New System.Windows.Forms.Padding(2, 0, 2, 2)
        Me.pnlLeftContent.Name = "pnlLeftContent"
        Me.pnlLeftContent.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.pnlLeftContent.Size = New System.Drawing.Size(336, 594)
        Me.pnlLeftContent.TabIndex = 2
        '
        'tabLeftContent
        '
        Me.tabLeftContent.Controls.Add(Me.TabPage1)
        Me.tabLeftContent.Controls.Add(Me.TabPage2)
        Me.tabLeftContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabLeftContent.Location = New System.Drawing.Point(0, 4)
        Me.tabLeftContent.Name = "tabLeftContent"
        Me.tabLeftContent.SelectedIndex = 0
        Me.tabLeftContent.Size = New System.Drawing.Size(336, 590)
        Me.tabLeftContent.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.trvDirTree)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(328, 563)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "キャビネット"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'trvDirTree
        '
        Me.trvDirTree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.trvDirTree.ContextMenuStrip = Me.cmsDirTree
        Me.trvDirTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvDirTree.HideSelection = False
        Me.trvDirTree.ImageIndex = 0
        Me.trvDirTree.ImageList = Me.imgDirFile
        Me.trvDirTree.Location = New System.Drawing.Point(3, 3)
        Me.trvDirTree.Name = "trvDirTree"
        Me.trvDirTree.PathSeparator = "/"
        Me.trvDirTree.SelectedImageIndex = 0
        Me.trvDirTree.Size = New System.Drawing.Size(322, 557)
        Me.trvDirTree.TabIndex = 0
        '
        'cmsDirTree
        '
        Me.cmsDirTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiDTR_AddDir, Me.tmiDTR_SaveDir, Me.tmiDTR_AddFil, Me.tssDTR_Sepa01, Me.tmiDTR_AddSC})
        Me.cmsDirTree.Name = "cmsDirTree"
        Me.cmsDirTree.Size = New System.Drawing.Size(185, 98)
        '
        'tmiDTR_AddDir
        '
        Me.tmiDTR_AddDir.Name = "tmiDTR_AddDir"
        Me.tmiDTR_AddDir.Size = New System.Drawing.Size(184, 22)
        Me.tmiDTR_AddDir.Text = "フォルダを作成する"
        '
        'tmiDTR_SaveDir
        '
        Me.tmiDTR_SaveDir.Name = "tmiDTR_SaveDir"
        Me.tmiDTR_SaveDir.Size = New System.Drawing.Size(184, 22)
        Me.tmiDTR_SaveDir.Text = "フォルダをダウンロード"
        '
        'tmiDTR_AddFil
        '
        Me.tmiDTR_AddFil.Name = "tmiDTR_AddFil"
        Me.tmiDTR_AddFil.Size = New System.Drawing.Size(184, 22)
        Me.tmiDTR_AddFil.Text = "ファイルを追加する"
        '
        'tssDTR_Sepa01
        '
        Me.tssDTR_Sepa01.Name = "tssDTR_Sepa01"
        Me.tssDTR_Sepa01.Size = New System.Drawing.Size(181, 6)
        '
        'tmiDTR_AddSC
        '
        Me.tmiDTR_AddSC.Name = "tmiDTR_AddSC"
        Me.tmiDTR_AddSC.Size = New System.Drawing.Size(184, 22)
        Me.tmiDTR_AddSC.Text = "ショートカットに追加する"
        '
        'imgDirFile
        '
        Me.imgDirFile.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgDirFile.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgDirFile.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lsvSCList)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(328, 563)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ショートカット"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lsvSCList
        '
        Me.lsvSCList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvSCList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvSCList.ContextMenuStrip = Me.cmsSctList
        Me.lsvSCList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvSCList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsvSCList.LabelWrap = False
        Me.lsvSCList.Location = New System.Drawing.Point(3, 3)
        Me.lsvSCList.Margin = New System.Windows.Forms.Padding(0)
        Me.lsvSCList.Name = "lsvSCList"
        Me.lsvSCList.Size = New System.Drawing.Size(322, 557)
        Me.lsvSCList.SmallImageList = Me.imgDirFile
        Me.lsvSCList.TabIndex = 1
        Me.lsvSCList.UseCompatibleStateImageBehavior = False
        Me.lsvSCList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 340
        '
        'cmsSctList
        '
        Me.cmsSctList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiSLS_OpenPT, Me.tssSLS_Sepa01, Me.tmiSLS_DelSC})
        Me.cmsSctList.Name = "cmsSctList"
        Me.cmsSctList.Size = New System.Drawing.Size(185, 54)
        '
        'tmiSLS_OpenPT
        '
        Me.tmiSLS_OpenPT.Name = "tmiSLS_OpenPT"
        Me.tmiSLS_OpenPT.Size = New System.Drawing.Size(184, 22)
        Me.tmiSLS_OpenPT.Text = "ファイルの場所を開く"
        '
        'tssSLS_Sepa01
        '
        Me.tssSLS_Sepa01.Name = "tssSLS_Sepa01"
        Me.tssSLS_Sepa01.Size = New System.Drawing.Size(181, 6)
        '
        'tmiSLS_DelSC
        '
        Me.tmiSLS_DelSC.Name = "tmiSLS_DelSC"
        Me.tmiSLS_DelSC.Size = New System.Drawing.Size(184, 22)
        Me.tmiSLS_DelSC.Text = "ショートカットを削除する"
        '
        'tlpDirList
        '
        Me.tlpDirList.ColumnCount = 2
        Me.tlpDirList.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDirList.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDirList.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDirList.Controls.Add(Me.lsvDirList, 0, 1)
        Me.tlpDirList.Controls.Add(Me.btnSearch, 1, 0)
        Me.tlpDirList.Controls.Add(Me.wtbSearchWord, 0, 0)
        Me.tlpDirList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDirList.Location = New System.Drawing.Point(2, 2)
        Me.tlpDirList.Name = "tlpDirList"
        Me.tlpDirList.RowCount = 2
        Me.tlpDirList.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDirList.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDirList.Size = New System.Drawing.Size(680, 624)
        Me.tlpDirList.TabIndex = 1
        '
        'lsvDirList
        '
        Me.lsvDirList.AllowDrop = True
        Me.lsvDirList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvDirList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvcNAME, Me.lvcSIZE, Me.lvcDTUP, Me.lvcNMED})
        Me.tlpDirList.SetColumnSpan(Me.lsvDirList, 2)
        Me.lsvDirList.ContextMenuStrip = Me.cmsDirList
        Me.lsvDirList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvDirList.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lsvDirList.HideSelection = False
        Me.lsvDirList.LabelWrap = False
        Me.lsvDirList.Location = New System.Drawing.Point(1, 25)
        Me.lsvDirList.Margin = New System.Windows.Forms.Padding(1)
        Me.lsvDirList.Name = "lsvDirList"
        Me.lsvDirList.Size = New System.Drawing.Size(678, 598)
        Me.lsvDirList.SmallImageList = Me.imgDirFile
        Me.lsvDirList.TabIndex = 2
        Me.lsvDirList.UseCompatibleStateImageBehavior = False
        Me.lsvDirList.View = System.Windows.Forms.View.Details
        '
        'lvcNAME
        '
        Me.lvcNAME.Text = "名前"
        Me.lvcNAME.Width = 320
        '
        'lvcSIZE
        '
        Me.lvcSIZE.Text = "サイズ"
        Me.lvcSIZE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvcSIZE.Width = 80
        '
        'lvcDTUP
        '
        Me.lvcDTUP.Text = "更新日時"
        Me.lvcDTUP.Width = 150
        '
        'lvcNMED
        '
        Me.lvcNMED.Text = "編集者"
        Me.lvcNMED.Width = 120
        '
        'cmsDirList
        '
        Me.cmsDirList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmiDLS_AddDir, Me.tmiDLS_SaveDir, Me.tmiDLS_AddFil, Me.tmiDLS_OpenFL, Me.tmiDLS_SaveFL, Me.tssDLS_Sepa01, Me.tmiDLS_EdtDir, Me.tmiDLS_OpenPT, Me.tmiDLS_AddSC, Me.tssDLS_Sepa02, Me.tmiDLS_Lock, Me.tmiDLS_UnLock, Me.tssDLS_Sepa03, Me.tmiDLS_Delete})
        Me.cmsDirList.Name = "cmsDirList"
        Me.cmsDirList.Size = New System.Drawing.Size(185, 264)
        '
        'tmiDLS_AddDir
        '
        Me.tmiDLS_AddDir.Name = "tmiDLS_AddDir"
        Me.tmiDLS_AddDir.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_AddDir.Text = "フォルダを作成する"
        '
        'tmiDLS_SaveDir
        '
        Me.tmiDLS_SaveDir.Name = "tmiDLS_SaveDir"
        Me.tmiDLS_SaveDir.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_SaveDir.Text = "フォルダをダウンロード"
        '
        'tmiDLS_AddFil
        '
        Me.tmiDLS_AddFil.Name = "tmiDLS_AddFil"
        Me.tmiDLS_AddFil.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_AddFil.Text = "ファイルを追加する"
        '
        'tmiDLS_OpenFL
        '
        Me.tmiDLS_OpenFL.Name = "tmiDLS_OpenFL"
        Me.tmiDLS_OpenFL.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_OpenFL.Text = "ファイルを開く"
        '
        'tmiDLS_SaveFL
        '
        Me.tmiDLS_SaveFL.Name = "tmiDLS_SaveFL"
        Me.tmiDLS_SaveFL.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_SaveFL.Text = "ダウンロード"
        '
        'tssDLS_Sepa01
        '
        Me.tssDLS_Sepa01.Name = "tssDLS_Sepa01"
        Me.tssDLS_Sepa01.Size = New System.Drawing.Size(181, 6)
        '
        'tmiDLS_EdtDir
        '
        Me.tmiDLS_EdtDir.Name = "tmiDLS_EdtDir"
        Me.tmiDLS_EdtDir.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_EdtDir.Text = "フォルダ名を変更する"
        '
        'tmiDLS_OpenPT
        '
        Me.tmiDLS_OpenPT.Name = "tmiDLS_OpenPT"
        Me.tmiDLS_OpenPT.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_OpenPT.Text = "ファイルの場所を開く"
        '
        'tmiDLS_AddSC
        '
        Me.tmiDLS_AddSC.Name = "tmiDLS_AddSC"
        Me.tmiDLS_AddSC.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_AddSC.Text = "ショートカットに追加する"
        '
        'tssDLS_Sepa02
        '
        Me.tssDLS_Sepa02.Name = "tssDLS_Sepa02"
        Me.tssDLS_Sepa02.Size = New System.Drawing.Size(181, 6)
        '
        'tmiDLS_Lock
        '
        Me.tmiDLS_Lock.Name = "tmiDLS_Lock"
        Me.tmiDLS_Lock.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_Lock.Text = "ロック"
        '
        'tmiDLS_UnLock
        '
        Me.tmiDLS_UnLock.Name = "tmiDLS_UnLock"
        Me.tmiDLS_UnLock.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_UnLock.Text = "ロックを解除する"
        '
        'tssDLS_Sepa03
        '
        Me.tssDLS_Sepa03.Name = "tssDLS_Sepa03"
        Me.tssDLS_Sepa03.Size = New System.Drawing.Size(181, 6)
        '
        'tmiDLS_Delete
        '
        Me.tmiDLS_Delete.Name = "tmiDLS_Delete"
        Me.tmiDLS_Delete.Size = New System.Drawing.Size(184, 22)
        Me.tmiDLS_Delete.Text = "削除(&D)"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnSearch.Location = New System.Drawing.Point(620, 0)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(60, 23)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = False
        Me.btnSearch.Visible = False
        '
        'wtbSearchWord
        '
        Me.wtbSearchWord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wtbSearchWord.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.wtbSearchWord.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.wtbSearchWord.Location = New System.Drawing.Point(0, 1)
        Me.wtbSearchWord.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.wtbSearchWord.Name = "wtbSearchWord"
        Me.wtbSearchWord.Size = New System.Drawing.Size(620, 22)
        Me.wtbSearchWord.TabIndex = 0
        Me.wtbSearchWord.Visible = False
        '
        'fbdSaveFile
        '
        Me.fbdSaveFile.Description = "ダウンロードファイルの保存先を指定してください。"
        '
        'FILF0001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1036, 749)
        Me.Controls.Add(Me.tlpBase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FILF0001"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイルマネージャ"
        Me.tlpBase.ResumeLayout(False)
        Me.tlpHeader.ResumeLayout(False)
        CType(Me.picTitleLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddres, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.Panel1.ResumeLayout(False)
        Me.spcMain.Panel2.ResumeLayout(False)
        CType(Me.spcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.ResumeLayout(False)
        Me.tlpLeft.ResumeLayout(False)
        Me.tlpLeft.PerformLayout()
        Me.pnlLeftContent.ResumeLayout(False)
        Me.tabLeftContent.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.cmsDirTree.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.cmsSctList.ResumeLayout(False)
        Me.tlpDirList.ResumeLayout(False)
        Me.tlpDirList.PerformLayout()
        Me.cmsDirList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
