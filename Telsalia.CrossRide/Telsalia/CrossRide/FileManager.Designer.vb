Namespace Telsalia.CrossRide
Partial Class FileManager
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileManager))
        Me.tlpBase = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDeleteShortCut = New System.Windows.Forms.Button()
        Me.flpAddress = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAddShortCut = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnLock = New System.Windows.Forms.Button()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnAddFile = New System.Windows.Forms.Button()
        Me.btnAddDir = New System.Windows.Forms.Button()
        Me.picTitle = New System.Windows.Forms.PictureBox()
        Me.picAddress = New System.Windows.Forms.PictureBox()
        Me.btnUnLock = New System.Windows.Forms.Button()
        Me.spcMain = New System.Windows.Forms.SplitContainer()
        Me.tlpLeft = New System.Windows.Forms.TableLayoutPanel()
        Me.crb02_SLS = New Telsalia.LibraryCR.CustomRadioButton()
        Me.crb01_DTR = New Telsalia.LibraryCR.CustomRadioButton()
        Me.pnlLeftContent = New System.Windows.Forms.Panel()
        Me.tabLeftContent = New System.Windows.Forms.TabControl()
        Me.tbp01_CB = New System.Windows.Forms.TabPage()
        Me.tvwDirectory = New System.Windows.Forms.TreeView()
        Me.cmsDTR = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmDTR_AddDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDTR_DownloadDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDTR_AddFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDTR_01 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDTR_AddShortCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgDirFile = New System.Windows.Forms.ImageList(Me.components)
        Me.tbp02_SC = New System.Windows.Forms.TabPage()
        Me.lvwShortCut = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmsSLS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmSLS_MoveDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssSLS_01 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSLS_DeleteShortCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpDirectory = New System.Windows.Forms.TableLayoutPanel()
        Me.lvwDirectory = New System.Windows.Forms.ListView()
        Me.lvcName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcLastUpdate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcEditor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmsDLS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmDLS_AddDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDLS_DownloadDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDLS_AddFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDLS_OpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDLS_Download = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDLS_01 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDLS_RenameDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDLS_MoveDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDLS_AddShortCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDLS_02 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDLS_Lock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDLS_UnLock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssDLS_03 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmDLS_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txbKeyword = New Telsalia.LibraryCR.PlaceHolderTextBox()
        Me.fbdDownload = New System.Windows.Forms.FolderBrowserDialog()
        Me.tlpBase.SuspendLayout()
        Me.tlpHeader.SuspendLayout()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcMain.Panel1.SuspendLayout()
        Me.spcMain.Panel2.SuspendLayout()
        Me.spcMain.SuspendLayout()
        Me.tlpLeft.SuspendLayout()
        Me.pnlLeftContent.SuspendLayout()
        Me.tabLeftContent.SuspendLayout()
        Me.tbp01_CB.SuspendLayout()
        Me.cmsDTR.SuspendLayout()
        Me.tbp02_SC.SuspendLayout()
        Me.cmsSLS.SuspendLayout()
        Me.tlpDirectory.SuspendLayout()
        Me.cmsDLS.SuspendLayout()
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
        Me.tlpHeader.Controls.Add(Me.btnDeleteShortCut, 7, 0)
        Me.tlpHeader.Controls.Add(Me.flpAddress, 1, 1)
        Me.tlpHeader.Controls.Add(Me.btnDelete, 10, 0)
        Me.tlpHeader.Controls.Add(Me.btnAddShortCut, 6, 0)
        Me.tlpHeader.Controls.Add(Me.btnRefresh, 11, 0)
        Me.tlpHeader.Controls.Add(Me.btnLock, 8, 0)
        Me.tlpHeader.Controls.Add(Me.btnDownload, 5, 0)
        Me.tlpHeader.Controls.Add(Me.btnOpen, 4, 0)
        Me.tlpHeader.Controls.Add(Me.btnAddFile, 3, 0)
        Me.tlpHeader.Controls.Add(Me.btnAddDir, 2, 0)
        Me.tlpHeader.Controls.Add(Me.picTitle, 0, 0)
        Me.tlpHeader.Controls.Add(Me.picAddress, 0, 1)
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
        'btnDeleteShortCut
        '
        Me.btnDeleteShortCut.BackColor = System.Drawing.Color.White
        Me.btnDeleteShortCut.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDeleteShortCut.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDeleteShortCut.Image = My.Resources.Resources.icon_cross_48
        Me.btnDeleteShortCut.Location = New System.Drawing.Point(614, 4)
        Me.btnDeleteShortCut.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnDeleteShortCut.Name = "btnDeleteShortCut"
        Me.btnDeleteShortCut.Size = New System.Drawing.Size(82, 66)
        Me.btnDeleteShortCut.TabIndex = 5
        Me.btnDeleteShortCut.Text = "ｼｮｰﾄｶｯﾄ削除"
        Me.btnDeleteShortCut.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnDeleteShortCut.UseVisualStyleBackColor = False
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
        'btnAddShortCut
        '
        Me.btnAddShortCut.BackColor = System.Drawing.Color.White
        Me.btnAddShortCut.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddShortCut.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddShortCut.Image = My.Resources.Resources.icon_shortcut
        Me.btnAddShortCut.Location = New System.Drawing.Point(532, 4)
        Me.btnAddShortCut.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnAddShortCut.Name = "btnAddShortCut"
        Me.btnAddShortCut.Size = New System.Drawing.Size(82, 66)
        Me.btnAddShortCut.TabIndex = 4
        Me.btnAddShortCut.Text = "ｼｮｰﾄｶｯﾄ追加"
        Me.btnAddShortCut.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnAddShortCut.UseVisualStyleBackColor = False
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
        'btnLock
        '
        Me.btnLock.BackColor = System.Drawing.Color.White
        Me.btnLock.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLock.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLock.Image = My.Resources.Resources.icon_lock_close
        Me.btnLock.Location = New System.Drawing.Point(696, 4)
        Me.btnLock.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(82, 66)
        Me.btnLock.TabIndex = 6
        Me.btnLock.Text = "ロック"
        Me.btnLock.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnLock.UseVisualStyleBackColor = False
        '
        'btnDownload
        '
        Me.btnDownload.BackColor = System.Drawing.Color.White
        Me.btnDownload.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnDownload.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDownload.Image = My.Resources.Resources.icon_download
        Me.btnDownload.Location = New System.Drawing.Point(450, 4)
        Me.btnDownload.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(82, 66)
        Me.btnDownload.TabIndex = 3
        Me.btnDownload.Text = "ダウンロード"
        Me.btnDownload.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnDownload.UseVisualStyleBackColor = False
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.White
        Me.btnOpen.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnOpen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnOpen.Image = My.Resources.Resources.icon_file_open
        Me.btnOpen.Location = New System.Drawing.Point(368, 4)
        Me.btnOpen.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(82, 66)
        Me.btnOpen.TabIndex = 2
        Me.btnOpen.Text = "開く"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnOpen.UseVisualStyleBackColor = False
        '
        'btnAddFile
        '
        Me.btnAddFile.BackColor = System.Drawing.Color.White
        Me.btnAddFile.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnAddFile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddFile.Image = My.Resources.Resources.icon_document_plus
        Me.btnAddFile.Location = New System.Drawing.Point(286, 4)
        Me.btnAddFile.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnAddFile.Name = "btnAddFile"
        Me.btnAddFile.Size = New System.Drawing.Size(82, 66)
        Me.btnAddFile.TabIndex = 1
        Me.btnAddFile.Text = "ファイル追加"
        Me.btnAddFile.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btnAddFile.UseVisualStyleBackColor = False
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
        'picTitle
        '
        Me.picTitle.BackColor = System.Drawing.Color.White
        Me.tlpHeader.SetColumnSpan(Me.picTitle, 2)
        Me.picTitle.Image = My.Resources.Resources.icon_filemanager_logo
        Me.picTitle.Location = New System.Drawing.Point(4, 6)
        Me.picTitle.Margin = New System.Windows.Forms.Padding(4, 6, 2, 2)
        Me.picTitle.Name = "picTitle"
        Me.picTitle.Size = New System.Drawing.Size(198, 62)
        Me.picTitle.TabIndex = 13
        Me.picTitle.TabStop = False
        '
        'picAddress
        '
        Me.picAddress.BackColor = System.Drawing.Color.Transparent
        Me.picAddress.Image = My.Resources.Resources.icon_cabinet
        Me.picAddress.Location = New System.Drawing.Point(5, 75)
        Me.picAddress.Margin = New System.Windows.Forms.Padding(5, 3, 4, 5)
        Me.picAddress.Name = "picAddress"
        Me.picAddress.Size = New System.Drawing.Size(30, 26)
        Me.picAddress.TabIndex = 4
        Me.picAddress.TabStop = False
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
        Me.spcMain.Panel2.Controls.Add(Me.tlpDirectory)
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
        Me.tlpLeft.Controls.Add(Me.crb02_SLS, 1, 0)
        Me.tlpLeft.Controls.Add(Me.crb01_DTR, 0, 0)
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
        'crb02_SLS
        '
        Me.crb02_SLS.Appearance = System.Windows.Forms.Appearance.Button
        Me.crb02_SLS.AutoSize = True
        Me.crb02_SLS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crb02_SLS.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.crb02_SLS.Location = New System.Drawing.Point(170, 1)
        Me.crb02_SLS.Margin = New System.Windows.Forms.Padding(0, 1, 1, 1)
        Me.crb02_SLS.Name = "crb02_SLS"
        Me.crb02_SLS.Size = New System.Drawing.Size(169, 30)
        Me.crb02_SLS.TabIndex = 1
        Me.crb02_SLS.Text = "ショートカット"
        Me.crb02_SLS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.crb02_SLS.UseVisualStyleBackColor = True
        '
        'crb01_DTR
        '
        Me.crb01_DTR.Appearance = System.Windows.Forms.Appearance.Button
        Me.crb01_DTR.AutoSize = True
        Me.crb01_DTR.Checked = True
        Me.crb01_DTR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crb01_DTR.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.crb01_DTR.Location = New System.Drawing.Point(1, 1)
        Me.crb01_DTR.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.crb01_DTR.Name = "crb01_DTR"
        Me.crb01_DTR.Size = New System.Drawing.Size(169, 30)
        Me.crb01_DTR.TabIndex = 0
        Me.crb01_DTR.TabStop = True
        Me.crb01_DTR.Text = "キャビネット"
        Me.crb01_DTR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.crb01_DTR.UseVisualStyleBackColor = True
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
        Me.tabLeftContent.Controls.Add(Me.tbp01_CB)
        Me.tabLeftContent.Controls.Add(Me.tbp02_SC)
        Me.tabLeftContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabLeftContent.Location = New System.Drawing.Point(0, 4)
        Me.tabLeftContent.Name = "tabLeftContent"
        Me.tabLeftContent.SelectedIndex = 0
        Me.tabLeftContent.Size = New System.Drawing.Size(336, 590)
        Me.tabLeftContent.TabIndex = 0
        '
        'tbp01_CB
        '
        Me.tbp01_CB.Controls.Add(Me.tvwDirectory)
        Me.tbp01_CB.Location = New System.Drawing.Point(4, 23)
        Me.tbp01_CB.Name = "tbp01_CB"
        Me.tbp01_CB.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp01_CB.Size = New System.Drawing.Size(328, 563)
        Me.tbp01_CB.TabIndex = 0
        Me.tbp01_CB.Text = "キャビネット"
        Me.tbp01_CB.UseVisualStyleBackColor = True
        '
        'tvwDirectory
        '
        Me.tvwDirectory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvwDirectory.ContextMenuStrip = Me.cmsDTR
        Me.tvwDirectory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwDirectory.HideSelection = False
        Me.tvwDirectory.ImageIndex = 0
        Me.tvwDirectory.ImageList = Me.imgDirFile
        Me.tvwDirectory.Location = New System.Drawing.Point(3, 3)
        Me.tvwDirectory.Name = "tvwDirectory"
        Me.tvwDirectory.PathSeparator = "/"
        Me.tvwDirectory.SelectedImageIndex = 0
        Me.tvwDirectory.Size = New System.Drawing.Size(322, 557)
        Me.tvwDirectory.TabIndex = 0
        '
        'cmsDTR
        '
        Me.cmsDTR.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmDTR_AddDir, Me.tsmDTR_DownloadDir, Me.tsmDTR_AddFile, Me.tssDTR_01, Me.tsmDTR_AddShortCut})
        Me.cmsDTR.Name = "cmsDTR"
        Me.cmsDTR.Size = New System.Drawing.Size(185, 98)
        '
        'tsmDTR_AddDir
        '
        Me.tsmDTR_AddDir.Name = "tsmDTR_AddDir"
        Me.tsmDTR_AddDir.Size = New System.Drawing.Size(184, 22)
        Me.tsmDTR_AddDir.Text = "フォルダを作成する"
        '
        'tsmDTR_DownloadDir
        '
        Me.tsmDTR_DownloadDir.Name = "tsmDTR_DownloadDir"
        Me.tsmDTR_DownloadDir.Size = New System.Drawing.Size(184, 22)
        Me.tsmDTR_DownloadDir.Text = "フォルダをダウンロード"
        '
        'tsmDTR_AddFile
        '
        Me.tsmDTR_AddFile.Name = "tsmDTR_AddFile"
        Me.tsmDTR_AddFile.Size = New System.Drawing.Size(184, 22)
        Me.tsmDTR_AddFile.Text = "ファイルを追加する"
        '
        'tssDTR_01
        '
        Me.tssDTR_01.Name = "tssDTR_01"
        Me.tssDTR_01.Size = New System.Drawing.Size(181, 6)
        '
        'tsmDTR_AddShortCut
        '
        Me.tsmDTR_AddShortCut.Name = "tsmDTR_AddShortCut"
        Me.tsmDTR_AddShortCut.Size = New System.Drawing.Size(184, 22)
        Me.tsmDTR_AddShortCut.Text = "ショートカットに追加する"
        '
        'imgDirFile
        '
        Me.imgDirFile.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgDirFile.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgDirFile.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbp02_SC
        '
        Me.tbp02_SC.Controls.Add(Me.lvwShortCut)
        Me.tbp02_SC.Location = New System.Drawing.Point(4, 23)
        Me.tbp02_SC.Name = "tbp02_SC"
        Me.tbp02_SC.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp02_SC.Size = New System.Drawing.Size(328, 563)
        Me.tbp02_SC.TabIndex = 1
        Me.tbp02_SC.Text = "ショートカット"
        Me.tbp02_SC.UseVisualStyleBackColor = True
        '
        'lvwShortCut
        '
        Me.lvwShortCut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwShortCut.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwShortCut.ContextMenuStrip = Me.cmsSLS
        Me.lvwShortCut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwShortCut.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwShortCut.LabelWrap = False
        Me.lvwShortCut.Location = New System.Drawing.Point(3, 3)
        Me.lvwShortCut.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwShortCut.Name = "lvwShortCut"
        Me.lvwShortCut.Size = New System.Drawing.Size(322, 557)
        Me.lvwShortCut.SmallImageList = Me.imgDirFile
        Me.lvwShortCut.TabIndex = 1
        Me.lvwShortCut.UseCompatibleStateImageBehavior = False
        Me.lvwShortCut.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 340
        '
        'cmsSLS
        '
        Me.cmsSLS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSLS_MoveDir, Me.tssSLS_01, Me.tsmSLS_DeleteShortCut})
        Me.cmsSLS.Name = "cmsSLS"
        Me.cmsSLS.Size = New System.Drawing.Size(185, 54)
        '
        'tsmSLS_MoveDir
        '
        Me.tsmSLS_MoveDir.Name = "tsmSLS_MoveDir"
        Me.tsmSLS_MoveDir.Size = New System.Drawing.Size(184, 22)
        Me.tsmSLS_MoveDir.Text = "ファイルの場所を開く"
        '
        'tssSLS_01
        '
        Me.tssSLS_01.Name = "tssSLS_01"
        Me.tssSLS_01.Size = New System.Drawing.Size(181, 6)
        '
        'tsmSLS_DeleteShortCut
        '
        Me.tsmSLS_DeleteShortCut.Name = "tsmSLS_DeleteShortCut"
        Me.tsmSLS_DeleteShortCut.Size = New System.Drawing.Size(184, 22)
        Me.tsmSLS_DeleteShortCut.Text = "ショートカットを削除する"
        '
        'tlpDirectory
        '
        Me.tlpDirectory.ColumnCount = 2
        Me.tlpDirectory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDirectory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDirectory.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDirectory.Controls.Add(Me.lvwDirectory, 0, 1)
        Me.tlpDirectory.Controls.Add(Me.btnSearch, 1, 0)
        Me.tlpDirectory.Controls.Add(Me.txbKeyword, 0, 0)
        Me.tlpDirectory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDirectory.Location = New System.Drawing.Point(2, 2)
        Me.tlpDirectory.Name = "tlpDirectory"
        Me.tlpDirectory.RowCount = 2
        Me.tlpDirectory.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDirectory.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDirectory.Size = New System.Drawing.Size(680, 624)
        Me.tlpDirectory.TabIndex = 1
        '
        'lvwDirectory
        '
        Me.lvwDirectory.AllowDrop = True
        Me.lvwDirectory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwDirectory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvcName, Me.lvcSize, Me.lvcLastUpdate, Me.lvcEditor})
        Me.tlpDirectory.SetColumnSpan(Me.lvwDirectory, 2)
        Me.lvwDirectory.ContextMenuStrip = Me.cmsDLS
        Me.lvwDirectory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDirectory.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lvwDirectory.HideSelection = False
        Me.lvwDirectory.LabelWrap = False
        Me.lvwDirectory.Location = New System.Drawing.Point(1, 25)
        Me.lvwDirectory.Margin = New System.Windows.Forms.Padding(1)
        Me.lvwDirectory.Name = "lvwDirectory"
        Me.lvwDirectory.Size = New System.Drawing.Size(678, 598)
        Me.lvwDirectory.SmallImageList = Me.imgDirFile
        Me.lvwDirectory.TabIndex = 2
        Me.lvwDirectory.UseCompatibleStateImageBehavior = False
        Me.lvwDirectory.View = System.Windows.Forms.View.Details
        '
        'lvcName
        '
        Me.lvcName.Text = "名前"
        Me.lvcName.Width = 320
        '
        'lvcSize
        '
        Me.lvcSize.Text = "サイズ"
        Me.lvcSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvcSize.Width = 80
        '
        'lvcLastUpdate
        '
        Me.lvcLastUpdate.Text = "更新日時"
        Me.lvcLastUpdate.Width = 150
        '
        'lvcEditor
        '
        Me.lvcEditor.Text = "編集者"
        Me.lvcEditor.Width = 120
        '
        'cmsDLS
        '
        Me.cmsDLS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmDLS_AddDir, Me.tsmDLS_DownloadDir, Me.tsmDLS_AddFile, Me.tsmDLS_OpenFile, Me.tsmDLS_Download, Me.tssDLS_01, Me.tsmDLS_RenameDir, Me.tsmDLS_MoveDir, Me.tsmDLS_AddShortCut, Me.tssDLS_02, Me.tsmDLS_Lock, Me.tsmDLS_UnLock, Me.tssDLS_03, Me.tsmDLS_Delete})
        Me.cmsDLS.Name = "cmsDLS"
        Me.cmsDLS.Size = New System.Drawing.Size(185, 264)
        '
        'tsmDLS_AddDir
        '
        Me.tsmDLS_AddDir.Name = "tsmDLS_AddDir"
        Me.tsmDLS_AddDir.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_AddDir.Text = "フォルダを作成する"
        '
        'tsmDLS_DownloadDir
        '
        Me.tsmDLS_DownloadDir.Name = "tsmDLS_DownloadDir"
        Me.tsmDLS_DownloadDir.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_DownloadDir.Text = "フォルダをダウンロード"
        '
        'tsmDLS_AddFile
        '
        Me.tsmDLS_AddFile.Name = "tsmDLS_AddFile"
        Me.tsmDLS_AddFile.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_AddFile.Text = "ファイルを追加する"
        '
        'tsmDLS_OpenFile
        '
        Me.tsmDLS_OpenFile.Name = "tsmDLS_OpenFile"
        Me.tsmDLS_OpenFile.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_OpenFile.Text = "ファイルを開く"
        '
        'tsmDLS_Download
        '
        Me.tsmDLS_Download.Name = "tsmDLS_Download"
        Me.tsmDLS_Download.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_Download.Text = "ダウンロード"
        '
        'tssDLS_01
        '
        Me.tssDLS_01.Name = "tssDLS_01"
        Me.tssDLS_01.Size = New System.Drawing.Size(181, 6)
        '
        'tsmDLS_RenameDir
        '
        Me.tsmDLS_RenameDir.Name = "tsmDLS_RenameDir"
        Me.tsmDLS_RenameDir.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_RenameDir.Text = "フォルダ名を変更する"
        '
        'tsmDLS_MoveDir
        '
        Me.tsmDLS_MoveDir.Name = "tsmDLS_MoveDir"
        Me.tsmDLS_MoveDir.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_MoveDir.Text = "ファイルの場所を開く"
        '
        'tsmDLS_AddShortCut
        '
        Me.tsmDLS_AddShortCut.Name = "tsmDLS_AddShortCut"
        Me.tsmDLS_AddShortCut.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_AddShortCut.Text = "ショートカットに追加する"
        '
        'tssDLS_02
        '
        Me.tssDLS_02.Name = "tssDLS_02"
        Me.tssDLS_02.Size = New System.Drawing.Size(181, 6)
        '
        'tsmDLS_Lock
        '
        Me.tsmDLS_Lock.Name = "tsmDLS_Lock"
        Me.tsmDLS_Lock.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_Lock.Text = "ロック"
        '
        'tsmDLS_UnLock
        '
        Me.tsmDLS_UnLock.Name = "tsmDLS_UnLock"
        Me.tsmDLS_UnLock.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_UnLock.Text = "ロックを解除する"
        '
        'tssDLS_03
        '
        Me.tssDLS_03.Name = "tssDLS_03"
        Me.tssDLS_03.Size = New System.Drawing.Size(181, 6)
        '
        'tsmDLS_Delete
        '
        Me.tsmDLS_Delete.Name = "tsmDLS_Delete"
        Me.tsmDLS_Delete.Size = New System.Drawing.Size(184, 22)
        Me.tsmDLS_Delete.Text = "削除(&D)"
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
        'txbKeyword
        '
        Me.txbKeyword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbKeyword.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txbKeyword.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txbKeyword.Location = New System.Drawing.Point(0, 1)
        Me.txbKeyword.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.txbKeyword.Name = "txbKeyword"
        Me.txbKeyword.Size = New System.Drawing.Size(620, 22)
        Me.txbKeyword.TabIndex = 0
        Me.txbKeyword.Visible = False
        '
        'fbdDownload
        '
        Me.fbdDownload.Description = "ダウンロードファイルの保存先を指定してください。"
        '
        'FileManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1036, 749)
        Me.Controls.Add(Me.tlpBase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FileManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ファイルマネージャ"
        Me.tlpBase.ResumeLayout(False)
        Me.tlpHeader.ResumeLayout(False)
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.Panel1.ResumeLayout(False)
        Me.spcMain.Panel2.ResumeLayout(False)
        CType(Me.spcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.ResumeLayout(False)
        Me.tlpLeft.ResumeLayout(False)
        Me.tlpLeft.PerformLayout()
        Me.pnlLeftContent.ResumeLayout(False)
        Me.tabLeftContent.ResumeLayout(False)
        Me.tbp01_CB.ResumeLayout(False)
        Me.cmsDTR.ResumeLayout(False)
        Me.tbp02_SC.ResumeLayout(False)
        Me.cmsSLS.ResumeLayout(False)
        Me.tlpDirectory.ResumeLayout(False)
        Me.tlpDirectory.PerformLayout()
        Me.cmsDLS.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tlpBase As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picAddress As System.Windows.Forms.PictureBox
    Friend WithEvents flpAddress As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picTitle As System.Windows.Forms.PictureBox
    Friend WithEvents btnAddDir As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnUnLock As System.Windows.Forms.Button
    Friend WithEvents btnLock As System.Windows.Forms.Button
    Friend WithEvents btnDeleteShortCut As System.Windows.Forms.Button
    Friend WithEvents btnAddShortCut As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnAddFile As System.Windows.Forms.Button
    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    Friend WithEvents tlpLeft As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents crb02_SLS As Telsalia.LibraryCR.CustomRadioButton
    Friend WithEvents crb01_DTR As Telsalia.LibraryCR.CustomRadioButton
    Friend WithEvents pnlLeftContent As System.Windows.Forms.Panel
    Friend WithEvents tabLeftContent As System.Windows.Forms.TabControl
    Friend WithEvents tbp01_CB As System.Windows.Forms.TabPage
    Friend WithEvents tvwDirectory As System.Windows.Forms.TreeView
    Friend WithEvents imgDirFile As System.Windows.Forms.ImageList
    Friend WithEvents tbp02_SC As System.Windows.Forms.TabPage
    Friend WithEvents lvwShortCut As System.Windows.Forms.ListView
    Friend WithEvents tlpDirectory As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txbKeyword As Telsalia.LibraryCR.PlaceHolderTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents lvwDirectory As System.Windows.Forms.ListView
    Friend WithEvents lvcName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcLastUpdate As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcEditor As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsDTR As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmDTR_AddDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDTR_DownloadDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDTR_AddFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssDTR_01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmDTR_AddShortCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSLS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmSLS_MoveDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssSLS_01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSLS_DeleteShortCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDLS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmDLS_AddDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDLS_DownloadDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDLS_AddFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDLS_OpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDLS_Download As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssDLS_01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmDLS_RenameDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDLS_MoveDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDLS_AddShortCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssDLS_02 As System.Windows.Forms.ToolStripSeparator

End Class
End Namespace
