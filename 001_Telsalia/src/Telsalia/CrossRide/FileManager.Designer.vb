Namespace Telsalia.CrossRide
Partial Class FileManager
    Inherits System.Windows.Forms.Form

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
