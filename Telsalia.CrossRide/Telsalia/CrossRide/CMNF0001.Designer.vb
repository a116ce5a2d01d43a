Namespace TELSALIA.CrossRide
Partial Class CMNF0001
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbcSETTEI As UTabControl
    Friend WithEvents tbpKIHON As System.Windows.Forms.TabPage
    Friend WithEvents tbpZAISE As System.Windows.Forms.TabPage
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tbnCancel As System.Windows.Forms.Button
    Friend WithEvents btnTekiyo As System.Windows.Forms.Button
    Friend WithEvents tbpSCHED As System.Windows.Forms.TabPage
    Friend WithEvents tbpSMAIL As System.Windows.Forms.TabPage
    Friend WithEvents btnProTest As System.Windows.Forms.Button
    Friend WithEvents grpSettei5 As System.Windows.Forms.GroupBox
    Friend WithEvents grpSettei4 As System.Windows.Forms.GroupBox
    Friend WithEvents grpSettei3 As System.Windows.Forms.GroupBox
    Friend WithEvents grpSettei2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpSettei1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbURL1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblPSWRD As System.Windows.Forms.Label
    Friend WithEvents lblIDUSR As System.Windows.Forms.Label
    Friend WithEvents lblURL As System.Windows.Forms.Label
    Friend WithEvents rbnPROX3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnPROX2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnPROX1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtPSWRD As System.Windows.Forms.TextBox
    Friend WithEvents txtIDUSR As System.Windows.Forms.TextBox
    Friend WithEvents txtURL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPRPOR As System.Windows.Forms.TextBox
    Friend WithEvents lblPRPOR As System.Windows.Forms.Label
    Friend WithEvents txtPRADD As System.Windows.Forms.TextBox
    Friend WithEvents lblPRADD As System.Windows.Forms.Label
    Friend WithEvents rbnSTUP2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblSTRUP As System.Windows.Forms.Label
    Friend WithEvents rbnACCE2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblACCES As System.Windows.Forms.Label
    Friend WithEvents cmbKBDAT As System.Windows.Forms.ComboBox
    Friend WithEvents grpLOGOUT As System.Windows.Forms.GroupBox
    Friend WithEvents grpSCEND As System.Windows.Forms.GroupBox
    Friend WithEvents grpSCSTR As System.Windows.Forms.GroupBox
    Friend WithEvents grpLOGIN As System.Windows.Forms.GroupBox
    Friend WithEvents txtComme_LOGIN As System.Windows.Forms.TextBox
    Friend WithEvents lblComme_LOGIN As System.Windows.Forms.Label
    Friend WithEvents rbnHoka_LOGIN As System.Windows.Forms.RadioButton
    Friend WithEvents rbnHuzai_LOGIN As System.Windows.Forms.RadioButton
    Friend WithEvents rbnZaise_LOGIN As System.Windows.Forms.RadioButton
    Friend WithEvents chkLOGIN As System.Windows.Forms.CheckBox
    Friend WithEvents lblZATIT As System.Windows.Forms.Label
    Friend WithEvents chkComme_LOGIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkComme_LOGOUT As System.Windows.Forms.CheckBox
    Friend WithEvents chkLOGOUT As System.Windows.Forms.CheckBox
    Friend WithEvents txtComme_LOGOUT As System.Windows.Forms.TextBox
    Friend WithEvents rbnZaise_LOGOUT As System.Windows.Forms.RadioButton
    Friend WithEvents lblComme_LOGOUT As System.Windows.Forms.Label
    Friend WithEvents rbnHuzai_LOGOUT As System.Windows.Forms.RadioButton
    Friend WithEvents rbnHoka_LOGOUT As System.Windows.Forms.RadioButton
    Friend WithEvents chkComme_SCEND As System.Windows.Forms.CheckBox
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

End Class
End Namespace
