Namespace CMNF0001
Partial Class CMNF0001
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkSCEND As System.Windows.Forms.CheckBox
    Friend WithEvents txtComme_SCEND As System.Windows.Forms.TextBox
    Friend WithEvents rbnZaise_SCEND As System.Windows.Forms.RadioButton
    Friend WithEvents lblComme_SCEND As System.Windows.Forms.Label
    Friend WithEvents rbnHuzai_SCEND As System.Windows.Forms.RadioButton
    Friend WithEvents rbnHoka_SCEND As System.Windows.Forms.RadioButton
    Friend WithEvents chkComme_SCSTR As System.Windows.Forms.CheckBox
    Friend WithEvents chkSCSTR As System.Windows.Forms.CheckBox
    Friend WithEvents txtComme_SCSTR As System.Windows.Forms.TextBox
    Friend WithEvents rbnZaise_SCSTR As System.Windows.Forms.RadioButton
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
End Class
End Namespace
