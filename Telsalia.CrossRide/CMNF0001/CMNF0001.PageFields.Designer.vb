Namespace CMNF0001
Partial Class CMNF0001
    Inherits System.Windows.Forms.Form

    Friend WithEvents rbnRINGIOFF As System.Windows.Forms.RadioButton
    Friend WithEvents rbnRINGION As System.Windows.Forms.RadioButton
    Friend WithEvents txtPGLST As System.Windows.Forms.TextBox
    Friend WithEvents pbxShain As System.Windows.Forms.PictureBox
    Friend WithEvents pbxKIHON As System.Windows.Forms.PictureBox
    Friend WithEvents pbxZAISE As System.Windows.Forms.PictureBox
    Friend WithEvents pbxSCHED As System.Windows.Forms.PictureBox
    Friend WithEvents pbxSMAIL As System.Windows.Forms.PictureBox
    Friend WithEvents pbxCIRCL As System.Windows.Forms.PictureBox
    Friend WithEvents pbxKEIJI As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRINGI As System.Windows.Forms.PictureBox
    Friend WithEvents pbxTitle As System.Windows.Forms.PictureBox
    Friend WithEvents pbxIPKNR As System.Windows.Forms.PictureBox
    Friend WithEvents cmbBrowser As System.Windows.Forms.ComboBox
    Friend WithEvents btnGetGS As System.Windows.Forms.Button
    Friend WithEvents lblBrowser As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem_Taiseki As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem_Settei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_End As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_GSAccess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rbnSMAILOFF As System.Windows.Forms.RadioButton
    Friend WithEvents btnVersion As System.Windows.Forms.Button
    Friend WithEvents MenuItem_Brow_Main As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Sched As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Smail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Kaira As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Keiji As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_Brow_Ringi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOSProxy_Add As System.Windows.Forms.Label
    Friend WithEvents lblOSProxy_Port As System.Windows.Forms.Label
    Friend WithEvents lblGSNAM As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MenuItem_Brow_Wmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbpWMAIL As System.Windows.Forms.TabPage
    Friend WithEvents pbxWMAIL As System.Windows.Forms.PictureBox
    Friend WithEvents lbxWMAIL_NON As System.Windows.Forms.ListBox
    Friend WithEvents grpWMAIL_NON As System.Windows.Forms.GroupBox
    Friend WithEvents btnWMAIL_ADD As System.Windows.Forms.Button
    Friend WithEvents btnWMAIL_DEL As System.Windows.Forms.Button
    Friend WithEvents grpWMAIL_YES As System.Windows.Forms.GroupBox
    Friend WithEvents lbxWMAIL_YES As System.Windows.Forms.ListBox
    Friend WithEvents btnGetAcc As System.Windows.Forms.Button
    Friend WithEvents grpWMAIL As System.Windows.Forms.GroupBox
    Friend WithEvents rbnWMAILOFF As System.Windows.Forms.RadioButton
    Friend WithEvents rbnWMAILON As System.Windows.Forms.RadioButton

End Class
End Namespace
