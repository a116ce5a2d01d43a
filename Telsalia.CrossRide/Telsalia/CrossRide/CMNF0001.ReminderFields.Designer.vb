Namespace TELSALIA.CrossRide
Partial Class CMNF0001
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblComme_SCSTR As System.Windows.Forms.Label
    Friend WithEvents rbnHuzai_SCSTR As System.Windows.Forms.RadioButton
    Friend WithEvents rbnHoka_SCSTR As System.Windows.Forms.RadioButton
    Friend WithEvents grpRMIND As System.Windows.Forms.GroupBox
    Friend WithEvents lblDTTUT3 As System.Windows.Forms.Label
    Friend WithEvents txtDTTUT3 As System.Windows.Forms.TextBox
    Friend WithEvents chkFGTUT3 As System.Windows.Forms.CheckBox
    Friend WithEvents lblTUUTI3 As System.Windows.Forms.Label
    Friend WithEvents lblDTTUT2 As System.Windows.Forms.Label
    Friend WithEvents txtDTTUT2 As System.Windows.Forms.TextBox
    Friend WithEvents chkFGTUT2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblTUUTI2 As System.Windows.Forms.Label
    Friend WithEvents lblDTTUT1 As System.Windows.Forms.Label
    Friend WithEvents txtDTTUT1 As System.Windows.Forms.TextBox
    Friend WithEvents chkFGTUT1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblTUUTI1 As System.Windows.Forms.Label
    Friend WithEvents rbnREMOFF As System.Windows.Forms.RadioButton
    Friend WithEvents rbnREMON As System.Windows.Forms.RadioButton
    Friend WithEvents grpSMAIL As System.Windows.Forms.GroupBox
    Friend WithEvents rbnSMAILON As System.Windows.Forms.RadioButton
    Friend WithEvents timSAVER As System.Windows.Forms.Timer
    Friend WithEvents NotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents rbnACCE1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnSTUP1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSSaverKido As System.Windows.Forms.Button
    Friend WithEvents timSCHED As System.Windows.Forms.Timer
    Friend WithEvents timGTDAT As System.Windows.Forms.Timer
    Friend WithEvents tbpCIRCL As System.Windows.Forms.TabPage
    Friend WithEvents tbpKEIJI As System.Windows.Forms.TabPage
    Friend WithEvents tbpRINGI As System.Windows.Forms.TabPage
    Friend WithEvents tbpIPKNR As System.Windows.Forms.TabPage
    Friend WithEvents btnPGLST As System.Windows.Forms.Button
    Friend WithEvents grpKAIRA As System.Windows.Forms.GroupBox
    Friend WithEvents rbnKAIRAOFF As System.Windows.Forms.RadioButton
    Friend WithEvents rbnKAIRAON As System.Windows.Forms.RadioButton
    Friend WithEvents grpKEIJI As System.Windows.Forms.GroupBox
    Friend WithEvents rbnKEIJIOFF As System.Windows.Forms.RadioButton
    Friend WithEvents rbnKEIJION As System.Windows.Forms.RadioButton
    Friend WithEvents grpRINGI As System.Windows.Forms.GroupBox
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

End Class
End Namespace
