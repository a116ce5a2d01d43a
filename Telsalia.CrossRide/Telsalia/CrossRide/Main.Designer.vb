Namespace Telsalia.CrossRide
Partial Class Main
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.tabContent = New System.Windows.Forms.TabControl()
        Me.tbp01_CMN = New System.Windows.Forms.TabPage()
        Me.pnl01_CMN = New System.Windows.Forms.Panel()
        Me.gbx01_CMN_03 = New System.Windows.Forms.GroupBox()
        Me.tlp01_CMN_03 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblKBDAT = New System.Windows.Forms.Label()
        Me.cmbKBDAT = New System.Windows.Forms.ComboBox()
        Me.cmbBROWS = New System.Windows.Forms.ComboBox()
        Me.lblBROWS = New System.Windows.Forms.Label()
        Me.gbx01_CMN_02 = New System.Windows.Forms.GroupBox()
        Me.tlp01_CMN_02 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpACCES = New System.Windows.Forms.TableLayoutPanel()
        Me.rbnACCE1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnACCE2 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.tlpSTRUP = New System.Windows.Forms.TableLayoutPanel()
        Me.rbnSTUP1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnSTUP2 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.lblSTRUP = New System.Windows.Forms.Label()
        Me.lblACCES = New System.Windows.Forms.Label()
        Me.gbx01_CMN_01 = New System.Windows.Forms.GroupBox()
        Me.btnConnTest = New System.Windows.Forms.Button()
        Me.tlp01_CMN_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.txbPRPOR = New System.Windows.Forms.TextBox()
        Me.lblPRPOR = New System.Windows.Forms.Label()
        Me.lblPROXY = New System.Windows.Forms.Label()
        Me.txbPRADD = New System.Windows.Forms.TextBox()
        Me.lblPRADD = New System.Windows.Forms.Label()
        Me.lblPRPOR_OS_V = New System.Windows.Forms.Label()
        Me.rbnPROX3 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnPROX2 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.txbPSWRD = New System.Windows.Forms.TextBox()
        Me.lblPRADD_OS_V = New System.Windows.Forms.Label()
        Me.rbnPROX1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.lblPRPOR_OS_H = New System.Windows.Forms.Label()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.lblIDUSR = New System.Windows.Forms.Label()
        Me.lblPSWRD = New System.Windows.Forms.Label()
        Me.cmbURL1 = New System.Windows.Forms.ComboBox()
        Me.txbURL2 = New Telsalia.LibraryCR.PlaceHolderTextBox()
        Me.lblPRADD_OS_H = New System.Windows.Forms.Label()
        Me.txbIDUSR = New System.Windows.Forms.TextBox()
        Me.tbp02_ZAI = New System.Windows.Forms.TabPage()
        Me.pnl02_ZAI = New System.Windows.Forms.Panel()
        Me.cbxLOGOUT = New Telsalia.LibraryCR.CustomCheckBox()
        Me.gbx02_ZAI_04 = New System.Windows.Forms.GroupBox()
        Me.tlp02_ZAI_04 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpKBZAI_LOU = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnKBZAI_LOU_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKBZAI_LOU_2 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKBZAI_LOU_3 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.txbNMCOM_LOU = New System.Windows.Forms.TextBox()
        Me.cbxFGCOM_LOU = New Telsalia.LibraryCR.CustomCheckBox()
        Me.lblNMCOM_LOU = New System.Windows.Forms.Label()
        Me.cbxSCEND = New Telsalia.LibraryCR.CustomCheckBox()
        Me.gbx02_ZAI_03 = New System.Windows.Forms.GroupBox()
        Me.tlp02_ZAI_03 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpKBZAI_SEN = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnKBZAI_SEN_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKBZAI_SEN_2 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKBZAI_SEN_3 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.txbNMCOM_SEN = New System.Windows.Forms.TextBox()
        Me.cbxFGCOM_SEN = New Telsalia.LibraryCR.CustomCheckBox()
        Me.lblNMCOM_SEN = New System.Windows.Forms.Label()
        Me.cbxSCSTR = New Telsalia.LibraryCR.CustomCheckBox()
        Me.gbx02_ZAI_02 = New System.Windows.Forms.GroupBox()
        Me.tlp02_ZAI_02 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpKBZAI_SST = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnKBZAI_SST_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKBZAI_SST_2 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKBZAI_SST_3 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.txbNMCOM_SST = New System.Windows.Forms.TextBox()
        Me.cbxFGCOM_SST = New Telsalia.LibraryCR.CustomCheckBox()
        Me.lblNMCOM_SST = New System.Windows.Forms.Label()
        Me.lbl02_ZAI_Caption = New System.Windows.Forms.Label()
        Me.cbxLOGIN = New Telsalia.LibraryCR.CustomCheckBox()
        Me.gbx02_ZAI_01 = New System.Windows.Forms.GroupBox()
        Me.tlp02_ZAI_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpKBZAI_LIN = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnKBZAI_LIN_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKBZAI_LIN_2 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKBZAI_LIN_3 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.txbNMCOM_LIN = New System.Windows.Forms.TextBox()
        Me.cbxFGCOM_LIN = New Telsalia.LibraryCR.CustomCheckBox()
        Me.lblNMCOM_LIN = New System.Windows.Forms.Label()
        Me.tbp03_SCH = New System.Windows.Forms.TabPage()
        Me.pnl03_SCH = New System.Windows.Forms.Panel()
        Me.gbx03_SCH_01 = New System.Windows.Forms.GroupBox()
        Me.tlp03_SCH_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpXXTUT3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbxFGTUT3 = New Telsalia.LibraryCR.CustomCheckBox()
        Me.lblDTTUT3_L = New System.Windows.Forms.Label()
        Me.txbDTTUT3 = New System.Windows.Forms.TextBox()
        Me.lblDTTUT3_R = New System.Windows.Forms.Label()
        Me.flpXXTUT2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbxFGTUT2 = New Telsalia.LibraryCR.CustomCheckBox()
        Me.lblDTTUT2_L = New System.Windows.Forms.Label()
        Me.txbDTTUT2 = New System.Windows.Forms.TextBox()
        Me.lblDTTUT2_R = New System.Windows.Forms.Label()
        Me.flpXXTUT1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbxFGTUT1 = New Telsalia.LibraryCR.CustomCheckBox()
        Me.lblDTTUT1_L = New System.Windows.Forms.Label()
        Me.txbDTTUT1 = New System.Windows.Forms.TextBox()
        Me.lblDTTUT1_R = New System.Windows.Forms.Label()
        Me.flpRMIND = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnRMIND_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnRMIND_0 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.tbp04_SML = New System.Windows.Forms.TabPage()
        Me.pnl04_SML = New System.Windows.Forms.Panel()
        Me.gbx04_SML_01 = New System.Windows.Forms.GroupBox()
        Me.tlp04_SML_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpSMAIL = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnSMAIL_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnSMAIL_0 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.tbp05_CRC = New System.Windows.Forms.TabPage()
        Me.pnl05_CRC = New System.Windows.Forms.Panel()
        Me.gbx05_CRC_01 = New System.Windows.Forms.GroupBox()
        Me.tlp05_CRC_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpKAIRA = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnKAIRA_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKAIRA_0 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.tbp06_BBS = New System.Windows.Forms.TabPage()
        Me.pnl06_BBS = New System.Windows.Forms.Panel()
        Me.gbx06_BBS_01 = New System.Windows.Forms.GroupBox()
        Me.tlp06_BBS_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpKEIJI = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnKEIJI_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnKEIJI_0 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.tbp07_RNG = New System.Windows.Forms.TabPage()
        Me.pnl07_RNG = New System.Windows.Forms.Panel()
        Me.gbx07_RNG_01 = New System.Windows.Forms.GroupBox()
        Me.tlp07_RNG_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.flpRINGI = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnRINGI_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnRINGI_0 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.tbp08_WML = New System.Windows.Forms.TabPage()
        Me.pnl08_WML = New System.Windows.Forms.Panel()
        Me.gbx08_WML_01 = New System.Windows.Forms.GroupBox()
        Me.tlp08_WML_01 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpWMAIL_Func = New System.Windows.Forms.TableLayoutPanel()
        Me.btnNotice = New System.Windows.Forms.Button()
        Me.btnUnNotice = New System.Windows.Forms.Button()
        Me.btnRefreshList = New System.Windows.Forms.Button()
        Me.gbxUnNotice = New System.Windows.Forms.GroupBox()
        Me.lbxUnNotice = New System.Windows.Forms.ListBox()
        Me.gbxNotice = New System.Windows.Forms.GroupBox()
        Me.lbxNotice = New System.Windows.Forms.ListBox()
        Me.flpWMAIL = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnWMAIL_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnWMAIL_0 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.tbp09_FIL = New System.Windows.Forms.TabPage()
        Me.pnl09_FIL = New System.Windows.Forms.Panel()
        Me.btnFileManager = New System.Windows.Forms.Button()
        Me.gbx09_FIL_01 = New System.Windows.Forms.GroupBox()
        Me.rbnFGDSD_FIL_0 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnFGDSD_FIL_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.gbxFGDSD_FIL_0 = New System.Windows.Forms.GroupBox()
        Me.flpFGUPD_FIL = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbnFGUPD_FIL_1 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.rbnFGUPD_FIL_0 = New Telsalia.LibraryCR.CustomRadioButton()
        Me.pbxTitle = New System.Windows.Forms.PictureBox()
        Me.btn01_CMN = New Telsalia.LibraryCR.CustomButton()
        Me.tlpMenu = New System.Windows.Forms.TableLayoutPanel()
        Me.btn09_FIL = New Telsalia.LibraryCR.CustomButton()
        Me.btn08_WML = New Telsalia.LibraryCR.CustomButton()
        Me.btn07_RNG = New Telsalia.LibraryCR.CustomButton()
        Me.btn06_BBS = New Telsalia.LibraryCR.CustomButton()
        Me.btn05_CRC = New Telsalia.LibraryCR.CustomButton()
        Me.btn04_SML = New Telsalia.LibraryCR.CustomButton()
        Me.btn03_SCH = New Telsalia.LibraryCR.CustomButton()
        Me.btn02_ZAI = New Telsalia.LibraryCR.CustomButton()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.pbxUser = New System.Windows.Forms.PictureBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.btnVersion = New System.Windows.Forms.Button()
        Me.btnLog = New System.Windows.Forms.Button()
        Me.btnShutdown = New System.Windows.Forms.Button()
        Me.tlpFunction = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnScreenSaver = New System.Windows.Forms.Button()
        Me.nicNotify = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAccessGs = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAccessGs_CMN = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAccessGs_SCH = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAccessGs_SML = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAccessGs_CRC = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAccessGs_BBS = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAccessGs_RNG = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAccessGs_WML = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmScreenSaver = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssSeparator_01 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmActivateMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpenFileManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmShutdown = New System.Windows.Forms.ToolStripMenuItem()
        Me.timRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.timSchedule = New System.Windows.Forms.Timer(Me.components)
        Me.timScreenSaver = New System.Windows.Forms.Timer(Me.components)
        Me.tabContent.SuspendLayout()
        Me.tbp01_CMN.SuspendLayout()
        Me.pnl01_CMN.SuspendLayout()
        Me.gbx01_CMN_03.SuspendLayout()
        Me.tlp01_CMN_03.SuspendLayout()
        Me.gbx01_CMN_02.SuspendLayout()
        Me.tlp01_CMN_02.SuspendLayout()
        Me.tlpACCES.SuspendLayout()
        Me.tlpSTRUP.SuspendLayout()
        Me.gbx01_CMN_01.SuspendLayout()
        Me.tlp01_CMN_01.SuspendLayout()
        Me.tbp02_ZAI.SuspendLayout()
        Me.pnl02_ZAI.SuspendLayout()
        Me.gbx02_ZAI_04.SuspendLayout()
        Me.tlp02_ZAI_04.SuspendLayout()
        Me.flpKBZAI_LOU.SuspendLayout()
        Me.gbx02_ZAI_03.SuspendLayout()
        Me.tlp02_ZAI_03.SuspendLayout()
        Me.flpKBZAI_SEN.SuspendLayout()
        Me.gbx02_ZAI_02.SuspendLayout()
        Me.tlp02_ZAI_02.SuspendLayout()
        Me.flpKBZAI_SST.SuspendLayout()
        Me.gbx02_ZAI_01.SuspendLayout()
        Me.tlp02_ZAI_01.SuspendLayout()
        Me.flpKBZAI_LIN.SuspendLayout()
        Me.tbp03_SCH.SuspendLayout()
        Me.pnl03_SCH.SuspendLayout()
        Me.gbx03_SCH_01.SuspendLayout()
        Me.tlp03_SCH_01.SuspendLayout()
        Me.flpXXTUT3.SuspendLayout()
        Me.flpXXTUT2.SuspendLayout()
        Me.flpXXTUT1.SuspendLayout()
        Me.flpRMIND.SuspendLayout()
        Me.tbp04_SML.SuspendLayout()
        Me.pnl04_SML.SuspendLayout()
        Me.gbx04_SML_01.SuspendLayout()
        Me.tlp04_SML_01.SuspendLayout()
        Me.flpSMAIL.SuspendLayout()
        Me.tbp05_CRC.SuspendLayout()
        Me.pnl05_CRC.SuspendLayout()
        Me.gbx05_CRC_01.SuspendLayout()
        Me.tlp05_CRC_01.SuspendLayout()
        Me.flpKAIRA.SuspendLayout()
        Me.tbp06_BBS.SuspendLayout()
        Me.pnl06_BBS.SuspendLayout()
        Me.gbx06_BBS_01.SuspendLayout()
        Me.tlp06_BBS_01.SuspendLayout()
        Me.flpKEIJI.SuspendLayout()
        Me.tbp07_RNG.SuspendLayout()
        Me.pnl07_RNG.SuspendLayout()
        Me.gbx07_RNG_01.SuspendLayout()
        Me.tlp07_RNG_01.SuspendLayout()
        Me.flpRINGI.SuspendLayout()
        Me.tbp08_WML.SuspendLayout()
        Me.pnl08_WML.SuspendLayout()
        Me.gbx08_WML_01.SuspendLayout()
        Me.tlp08_WML_01.SuspendLayout()
        Me.tlpWMAIL_Func.SuspendLayout()
        Me.gbxUnNotice.SuspendLayout()
        Me.gbxNotice.SuspendLayout()
        Me.flpWMAIL.SuspendLayout()
        Me.tbp09_FIL.SuspendLayout()
        Me.pnl09_FIL.SuspendLayout()
        Me.gbx09_FIL_01.SuspendLayout()
        Me.gbxFGDSD_FIL_0.SuspendLayout()
        Me.flpFGUPD_FIL.SuspendLayout()
        CType(Me.pbxTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpMenu.SuspendLayout()
        CType(Me.pbxUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpFunction.SuspendLayout()
        Me.cmsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContent
        '
        Me.tabContent.Controls.Add(Me.tbp01_CMN)
        Me.tabContent.Controls.Add(Me.tbp02_ZAI)
        Me.tabContent.Controls.Add(Me.tbp03_SCH)
        Me.tabContent.Controls.Add(Me.tbp04_SML)
        Me.tabContent.Controls.Add(Me.tbp05_CRC)
        Me.tabContent.Controls.Add(Me.tbp06_BBS)
        Me.tabContent.Controls.Add(Me.tbp07_RNG)
        Me.tabContent.Controls.Add(Me.tbp08_WML)
        Me.tabContent.Controls.Add(Me.tbp09_FIL)
        Me.tabContent.Location = New System.Drawing.Point(161, 66)
        Me.tabContent.Name = "tabContent"
        Me.tabContent.SelectedIndex = 0
        Me.tabContent.Size = New System.Drawing.Size(536, 419)
        Me.tabContent.TabIndex = 2
        '
        'tbp01_CMN
        '
        Me.tbp01_CMN.Controls.Add(Me.pnl01_CMN)
        Me.tbp01_CMN.Location = New System.Drawing.Point(4, 27)
        Me.tbp01_CMN.Name = "tbp01_CMN"
        Me.tbp01_CMN.Size = New System.Drawing.Size(528, 388)
        Me.tbp01_CMN.TabIndex = 0
        Me.tbp01_CMN.Text = "基本設定"
        Me.tbp01_CMN.UseVisualStyleBackColor = True
        '
        'pnl01_CMN
        '
        Me.pnl01_CMN.Controls.Add(Me.gbx01_CMN_03)
        Me.pnl01_CMN.Controls.Add(Me.gbx01_CMN_02)
        Me.pnl01_CMN.Controls.Add(Me.gbx01_CMN_01)
        Me.pnl01_CMN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl01_CMN.Location = New System.Drawing.Point(0, 0)
        Me.pnl01_CMN.Name = "pnl01_CMN"
        Me.pnl01_CMN.Size = New System.Drawing.Size(528, 388)
        Me.pnl01_CMN.TabIndex = 0
        '
        'gbx01_CMN_03
        '
        Me.gbx01_CMN_03.Controls.Add(Me.tlp01_CMN_03)
        Me.gbx01_CMN_03.Location = New System.Drawing.Point(270, 252)
        Me.gbx01_CMN_03.Name = "gbx01_CMN_03"
        Me.gbx01_CMN_03.Size = New System.Drawing.Size(251, 88)
        Me.gbx01_CMN_03.TabIndex = 2
        Me.gbx01_CMN_03.TabStop = False
        Me.gbx01_CMN_03.Text = "その他の設定"
        '
        'tlp01_CMN_03
        '
        Me.tlp01_CMN_03.AutoSize = True
        Me.tlp01_CMN_03.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp01_CMN_03.ColumnCount = 2
        Me.tlp01_CMN_03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_03.Controls.Add(Me.lblKBDAT, 0, 1)
        Me.tlp01_CMN_03.Controls.Add(Me.cmbKBDAT, 1, 1)
        Me.tlp01_CMN_03.Controls.Add(Me.cmbBROWS, 1, 0)
        Me.tlp01_CMN_03.Controls.Add(Me.lblBROWS, 0, 0)
        Me.tlp01_CMN_03.Location = New System.Drawing.Point(3, 21)
        Me.tlp01_CMN_03.Name = "tlp01_CMN_03"
        Me.tlp01_CMN_03.RowCount = 2
        Me.tlp01_CMN_03.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_03.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_03.Size = New System.Drawing.Size(240, 56)
        Me.tlp01_CMN_03.TabIndex = 0
        '
        'lblKBDAT
        '
        Me.lblKBDAT.AutoSize = True
        Me.lblKBDAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblKBDAT.Location = New System.Drawing.Point(3, 28)
        Me.lblKBDAT.Name = "lblKBDAT"
        Me.lblKBDAT.Size = New System.Drawing.Size(92, 28)
        Me.lblKBDAT.TabIndex = 2
        Me.lblKBDAT.Text = "データ取得間隔"
        Me.lblKBDAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbKBDAT
        '
        Me.cmbKBDAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKBDAT.FormattingEnabled = True
        Me.cmbKBDAT.Items.AddRange(New Object() {"https://"})
        Me.cmbKBDAT.Location = New System.Drawing.Point(99, 29)
        Me.cmbKBDAT.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbKBDAT.Name = "cmbKBDAT"
        Me.cmbKBDAT.Size = New System.Drawing.Size(140, 26)
        Me.cmbKBDAT.TabIndex = 3
        '
        'cmbBROWS
        '
        Me.cmbBROWS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBROWS.FormattingEnabled = True
        Me.cmbBROWS.Items.AddRange(New Object() {"https://"})
        Me.cmbBROWS.Location = New System.Drawing.Point(99, 1)
        Me.cmbBROWS.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbBROWS.Name = "cmbBROWS"
        Me.cmbBROWS.Size = New System.Drawing.Size(140, 26)
        Me.cmbBROWS.TabIndex = 1
        '
        'lblBROWS
        '
        Me.lblBROWS.AutoSize = True
        Me.lblBROWS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBROWS.Location = New System.Drawing.Point(3, 0)
        Me.lblBROWS.Name = "lblBROWS"
        Me.lblBROWS.Size = New System.Drawing.Size(92, 28)
        Me.lblBROWS.TabIndex = 0
        Me.lblBROWS.Text = "ブラウザ指定"
        Me.lblBROWS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbx01_CMN_02
        '
        Me.gbx01_CMN_02.Controls.Add(Me.tlp01_CMN_02)
        Me.gbx01_CMN_02.Location = New System.Drawing.Point(10, 252)
        Me.gbx01_CMN_02.Name = "gbx01_CMN_02"
        Me.gbx01_CMN_02.Size = New System.Drawing.Size(254, 133)
        Me.gbx01_CMN_02.TabIndex = 1
        Me.gbx01_CMN_02.TabStop = False
        Me.gbx01_CMN_02.Text = "スタートアップ設定"
        '
        'tlp01_CMN_02
        '
        Me.tlp01_CMN_02.AutoSize = True
        Me.tlp01_CMN_02.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp01_CMN_02.ColumnCount = 1
        Me.tlp01_CMN_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp01_CMN_02.Controls.Add(Me.tlpACCES, 0, 4)
        Me.tlp01_CMN_02.Controls.Add(Me.tlpSTRUP, 0, 1)
        Me.tlp01_CMN_02.Controls.Add(Me.lblSTRUP, 0, 0)
        Me.tlp01_CMN_02.Controls.Add(Me.lblACCES, 0, 3)
        Me.tlp01_CMN_02.Location = New System.Drawing.Point(3, 21)
        Me.tlp01_CMN_02.Name = "tlp01_CMN_02"
        Me.tlp01_CMN_02.RowCount = 5
        Me.tlp01_CMN_02.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tlp01_CMN_02.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_02.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlp01_CMN_02.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tlp01_CMN_02.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_02.Size = New System.Drawing.Size(244, 106)
        Me.tlp01_CMN_02.TabIndex = 0
        '
        'tlpACCES
        '
        Me.tlpACCES.AutoSize = True
        Me.tlpACCES.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpACCES.ColumnCount = 2
        Me.tlpACCES.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpACCES.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpACCES.Controls.Add(Me.rbnACCE1, 0, 0)
        Me.tlpACCES.Controls.Add(Me.rbnACCE2, 1, 0)
        Me.tlpACCES.Location = New System.Drawing.Point(0, 78)
        Me.tlpACCES.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpACCES.Name = "tlpACCES"
        Me.tlpACCES.RowCount = 1
        Me.tlpACCES.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpACCES.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tlpACCES.Size = New System.Drawing.Size(244, 28)
        Me.tlpACCES.TabIndex = 3
        '
        'rbnACCE1
        '
        Me.rbnACCE1.AutoSize = True
        Me.rbnACCE1.Location = New System.Drawing.Point(20, 3)
        Me.rbnACCE1.Margin = New System.Windows.Forms.Padding(20, 3, 3, 3)
        Me.rbnACCE1.Name = "rbnACCE1"
        Me.rbnACCE1.Size = New System.Drawing.Size(98, 22)
        Me.rbnACCE1.TabIndex = 0
        Me.rbnACCE1.TabStop = True
        Me.rbnACCE1.Tag = ""
        Me.rbnACCE1.Text = "アクセスする"
        Me.rbnACCE1.UseVisualStyleBackColor = True
        '
        'rbnACCE2
        '
        Me.rbnACCE2.AutoSize = True
        Me.rbnACCE2.Location = New System.Drawing.Point(131, 3)
        Me.rbnACCE2.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.rbnACCE2.Name = "rbnACCE2"
        Me.rbnACCE2.Size = New System.Drawing.Size(110, 22)
        Me.rbnACCE2.TabIndex = 1
        Me.rbnACCE2.TabStop = True
        Me.rbnACCE2.Tag = ""
        Me.rbnACCE2.Text = "アクセスしない"
        Me.rbnACCE2.UseVisualStyleBackColor = True
        '
        'tlpSTRUP
        '
        Me.tlpSTRUP.AutoSize = True
        Me.tlpSTRUP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpSTRUP.ColumnCount = 2
        Me.tlpSTRUP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpSTRUP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpSTRUP.Controls.Add(Me.rbnSTUP1, 0, 0)
        Me.tlpSTRUP.Controls.Add(Me.rbnSTUP2, 1, 0)
        Me.tlpSTRUP.Location = New System.Drawing.Point(0, 22)
        Me.tlpSTRUP.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpSTRUP.Name = "tlpSTRUP"
        Me.tlpSTRUP.RowCount = 1
        Me.tlpSTRUP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpSTRUP.Size = New System.Drawing.Size(242, 28)
        Me.tlpSTRUP.TabIndex = 1
        '
        'rbnSTUP1
        '
        Me.rbnSTUP1.AutoSize = True
        Me.rbnSTUP1.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.rbnSTUP1.Location = New System.Drawing.Point(20, 3)
        Me.rbnSTUP1.Margin = New System.Windows.Forms.Padding(20, 3, 27, 3)
        Me.rbnSTUP1.Name = "rbnSTUP1"
        Me.rbnSTUP1.Size = New System.Drawing.Size(74, 22)
        Me.rbnSTUP1.TabIndex = 0
        Me.rbnSTUP1.TabStop = True
        Me.rbnSTUP1.Tag = ""
        Me.rbnSTUP1.Text = "登録する"
        Me.rbnSTUP1.UseVisualStyleBackColor = True
        '
        'rbnSTUP2
        '
        Me.rbnSTUP2.AutoSize = True
        Me.rbnSTUP2.Location = New System.Drawing.Point(131, 3)
        Me.rbnSTUP2.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.rbnSTUP2.Name = "rbnSTUP2"
        Me.rbnSTUP2.Size = New System.Drawing.Size(86, 22)
        Me.rbnSTUP2.TabIndex = 1
        Me.rbnSTUP2.TabStop = True
        Me.rbnSTUP2.Tag = ""
        Me.rbnSTUP2.Text = "登録しない"
        Me.rbnSTUP2.UseVisualStyleBackColor = True
        '
        'lblSTRUP
        '
        Me.lblSTRUP.AutoSize = True
        Me.lblSTRUP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSTRUP.Location = New System.Drawing.Point(3, 0)
        Me.lblSTRUP.Name = "lblSTRUP"
        Me.lblSTRUP.Size = New System.Drawing.Size(238, 22)
        Me.lblSTRUP.TabIndex = 0
        Me.lblSTRUP.Text = "本アプリをスタートアップに"
        Me.lblSTRUP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblACCES
        '
        Me.lblACCES.AutoSize = True
        Me.lblACCES.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblACCES.Location = New System.Drawing.Point(3, 56)
        Me.lblACCES.Name = "lblACCES"
        Me.lblACCES.Size = New System.Drawing.Size(238, 22)
        Me.lblACCES.TabIndex = 2
        Me.lblACCES.Text = "Windowsへのログイン時に"
        Me.lblACCES.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbx01_CMN_01
        '
        Me.gbx01_CMN_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx01_CMN_01.Controls.Add(Me.btnConnTest)
        Me.gbx01_CMN_01.Controls.Add(Me.tlp01_CMN_01)
        Me.gbx01_CMN_01.Location = New System.Drawing.Point(10, 5)
        Me.gbx01_CMN_01.Name = "gbx01_CMN_01"
        Me.gbx01_CMN_01.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.gbx01_CMN_01.Size = New System.Drawing.Size(508, 237)
        Me.gbx01_CMN_01.TabIndex = 0
        Me.gbx01_CMN_01.TabStop = False
        Me.gbx01_CMN_01.Text = "接続設定"
        '
        'btnConnTest
        '
        Me.btnConnTest.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnConnTest.Image = My.Resources.Resources.icon_test
        Me.btnConnTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConnTest.Location = New System.Drawing.Point(167, 203)
        Me.btnConnTest.Margin = New System.Windows.Forms.Padding(1)
        Me.btnConnTest.Name = "btnConnTest"
        Me.btnConnTest.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.btnConnTest.Size = New System.Drawing.Size(171, 28)
        Me.btnConnTest.TabIndex = 1
        Me.btnConnTest.TabStop = False
        Me.btnConnTest.Text = "通信テスト"
        Me.btnConnTest.UseVisualStyleBackColor = True
        '
        'tlp01_CMN_01
        '
        Me.tlp01_CMN_01.AutoSize = True
        Me.tlp01_CMN_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp01_CMN_01.ColumnCount = 7
        Me.tlp01_CMN_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp01_CMN_01.Controls.Add(Me.txbPRPOR, 6, 6)
        Me.tlp01_CMN_01.Controls.Add(Me.lblPRPOR, 5, 6)
        Me.tlp01_CMN_01.Controls.Add(Me.lblPROXY, 0, 4)
        Me.tlp01_CMN_01.Controls.Add(Me.txbPRADD, 4, 6)
        Me.tlp01_CMN_01.Controls.Add(Me.lblPRADD, 3, 6)
        Me.tlp01_CMN_01.Controls.Add(Me.lblPRPOR_OS_V, 6, 4)
        Me.tlp01_CMN_01.Controls.Add(Me.rbnPROX3, 1, 6)
        Me.tlp01_CMN_01.Controls.Add(Me.rbnPROX2, 1, 5)
        Me.tlp01_CMN_01.Controls.Add(Me.txbPSWRD, 1, 2)
        Me.tlp01_CMN_01.Controls.Add(Me.lblPRADD_OS_V, 4, 4)
        Me.tlp01_CMN_01.Controls.Add(Me.rbnPROX1, 1, 4)
        Me.tlp01_CMN_01.Controls.Add(Me.lblPRPOR_OS_H, 5, 4)
        Me.tlp01_CMN_01.Controls.Add(Me.lblURL, 0, 0)
        Me.tlp01_CMN_01.Controls.Add(Me.lblIDUSR, 0, 1)
        Me.tlp01_CMN_01.Controls.Add(Me.lblPSWRD, 0, 2)
        Me.tlp01_CMN_01.Controls.Add(Me.cmbURL1, 1, 0)
        Me.tlp01_CMN_01.Controls.Add(Me.txbURL2, 2, 0)
        Me.tlp01_CMN_01.Controls.Add(Me.lblPRADD_OS_H, 3, 4)
        Me.tlp01_CMN_01.Controls.Add(Me.txbIDUSR, 1, 1)
        Me.tlp01_CMN_01.Location = New System.Drawing.Point(3, 21)
        Me.tlp01_CMN_01.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.tlp01_CMN_01.Name = "tlp01_CMN_01"
        Me.tlp01_CMN_01.RowCount = 7
        Me.tlp01_CMN_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlp01_CMN_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp01_CMN_01.Size = New System.Drawing.Size(498, 172)
        Me.tlp01_CMN_01.TabIndex = 0
        '
        'txbPRPOR
        '
        Me.txbPRPOR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txbPRPOR.Location = New System.Drawing.Point(450, 145)
        Me.txbPRPOR.Margin = New System.Windows.Forms.Padding(1)
        Me.txbPRPOR.MaxLength = 5
        Me.txbPRPOR.Name = "txbPRPOR"
        Me.txbPRPOR.Size = New System.Drawing.Size(46, 25)
        Me.txbPRPOR.TabIndex = 18
        Me.txbPRPOR.Text = "99999"
        '
        'lblPRPOR
        '
        Me.lblPRPOR.AutoSize = True
        Me.lblPRPOR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPRPOR.Location = New System.Drawing.Point(402, 144)
        Me.lblPRPOR.Name = "lblPRPOR"
        Me.lblPRPOR.Size = New System.Drawing.Size(44, 28)
        Me.lblPRPOR.TabIndex = 17
        Me.lblPRPOR.Text = "ポート"
        Me.lblPRPOR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPROXY
        '
        Me.lblPROXY.AutoSize = True
        Me.lblPROXY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPROXY.Location = New System.Drawing.Point(3, 88)
        Me.lblPROXY.Name = "lblPROXY"
        Me.lblPROXY.Size = New System.Drawing.Size(68, 28)
        Me.lblPROXY.TabIndex = 7
        Me.lblPROXY.Text = "プロキシ"
        Me.lblPROXY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbPRADD
        '
        Me.txbPRADD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txbPRADD.Location = New System.Drawing.Point(288, 145)
        Me.txbPRADD.Margin = New System.Windows.Forms.Padding(1)
        Me.txbPRADD.MaxLength = 50
        Me.txbPRADD.Name = "txbPRADD"
        Me.txbPRADD.Size = New System.Drawing.Size(110, 25)
        Me.txbPRADD.TabIndex = 16
        Me.txbPRADD.Text = "999.999.999.999"
        '
        'lblPRADD
        '
        Me.lblPRADD.AutoSize = True
        Me.lblPRADD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPRADD.Location = New System.Drawing.Point(228, 144)
        Me.lblPRADD.Name = "lblPRADD"
        Me.lblPRADD.Size = New System.Drawing.Size(56, 28)
        Me.lblPRADD.TabIndex = 15
        Me.lblPRADD.Text = "アドレス"
        Me.lblPRADD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPRPOR_OS_V
        '
        Me.lblPRPOR_OS_V.AutoSize = True
        Me.lblPRPOR_OS_V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPRPOR_OS_V.Location = New System.Drawing.Point(452, 88)
        Me.lblPRPOR_OS_V.Name = "lblPRPOR_OS_V"
        Me.lblPRPOR_OS_V.Size = New System.Drawing.Size(43, 28)
        Me.lblPRPOR_OS_V.TabIndex = 12
        Me.lblPRPOR_OS_V.Text = "99999"
        Me.lblPRPOR_OS_V.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbnPROX3
        '
        Me.rbnPROX3.AutoSize = True
        Me.tlp01_CMN_01.SetColumnSpan(Me.rbnPROX3, 2)
        Me.rbnPROX3.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.rbnPROX3.Location = New System.Drawing.Point(80, 147)
        Me.rbnPROX3.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnPROX3.Name = "rbnPROX3"
        Me.rbnPROX3.Size = New System.Drawing.Size(110, 22)
        Me.rbnPROX3.TabIndex = 14
        Me.rbnPROX3.TabStop = True
        Me.rbnPROX3.Text = "独自に指定する"
        Me.rbnPROX3.UseVisualStyleBackColor = True
        '
        'rbnPROX2
        '
        Me.rbnPROX2.AutoSize = True
        Me.tlp01_CMN_01.SetColumnSpan(Me.rbnPROX2, 2)
        Me.rbnPROX2.Location = New System.Drawing.Point(80, 119)
        Me.rbnPROX2.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnPROX2.Name = "rbnPROX2"
        Me.rbnPROX2.Size = New System.Drawing.Size(86, 22)
        Me.rbnPROX2.TabIndex = 13
        Me.rbnPROX2.TabStop = True
        Me.rbnPROX2.Text = "使用しない"
        Me.rbnPROX2.UseVisualStyleBackColor = True
        '
        'txbPSWRD
        '
        Me.tlp01_CMN_01.SetColumnSpan(Me.txbPSWRD, 6)
        Me.txbPSWRD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbPSWRD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txbPSWRD.Location = New System.Drawing.Point(75, 56)
        Me.txbPSWRD.Margin = New System.Windows.Forms.Padding(1)
        Me.txbPSWRD.MaxLength = 256
        Me.txbPSWRD.Name = "txbPSWRD"
        Me.txbPSWRD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txbPSWRD.Size = New System.Drawing.Size(422, 25)
        Me.txbPSWRD.TabIndex = 6
        Me.txbPSWRD.Text = "abc"
        '
        'lblPRADD_OS_V
        '
        Me.lblPRADD_OS_V.AutoSize = True
        Me.lblPRADD_OS_V.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPRADD_OS_V.Location = New System.Drawing.Point(290, 88)
        Me.lblPRADD_OS_V.Name = "lblPRADD_OS_V"
        Me.lblPRADD_OS_V.Size = New System.Drawing.Size(106, 28)
        Me.lblPRADD_OS_V.TabIndex = 10
        Me.lblPRADD_OS_V.Text = "999.999.999.999"
        Me.lblPRADD_OS_V.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbnPROX1
        '
        Me.rbnPROX1.AutoSize = True
        Me.tlp01_CMN_01.SetColumnSpan(Me.rbnPROX1, 2)
        Me.rbnPROX1.Location = New System.Drawing.Point(80, 91)
        Me.rbnPROX1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnPROX1.Name = "rbnPROX1"
        Me.rbnPROX1.Size = New System.Drawing.Size(139, 22)
        Me.rbnPROX1.TabIndex = 8
        Me.rbnPROX1.TabStop = True
        Me.rbnPROX1.Text = "OSの設定を使用する"
        Me.rbnPROX1.UseVisualStyleBackColor = True
        '
        'lblPRPOR_OS_H
        '
        Me.lblPRPOR_OS_H.AutoSize = True
        Me.lblPRPOR_OS_H.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPRPOR_OS_H.Location = New System.Drawing.Point(402, 88)
        Me.lblPRPOR_OS_H.Name = "lblPRPOR_OS_H"
        Me.lblPRPOR_OS_H.Size = New System.Drawing.Size(44, 28)
        Me.lblPRPOR_OS_H.TabIndex = 11
        Me.lblPRPOR_OS_H.Text = "ポート"
        Me.lblPRPOR_OS_H.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblURL.Location = New System.Drawing.Point(3, 0)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(68, 28)
        Me.lblURL.TabIndex = 0
        Me.lblURL.Text = "URL"
        Me.lblURL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIDUSR
        '
        Me.lblIDUSR.AutoSize = True
        Me.lblIDUSR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblIDUSR.Location = New System.Drawing.Point(3, 28)
        Me.lblIDUSR.Name = "lblIDUSR"
        Me.lblIDUSR.Size = New System.Drawing.Size(68, 27)
        Me.lblIDUSR.TabIndex = 3
        Me.lblIDUSR.Text = "ユーザID"
        Me.lblIDUSR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPSWRD
        '
        Me.lblPSWRD.AutoSize = True
        Me.lblPSWRD.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblPSWRD.Location = New System.Drawing.Point(3, 55)
        Me.lblPSWRD.Name = "lblPSWRD"
        Me.lblPSWRD.Size = New System.Drawing.Size(68, 27)
        Me.lblPSWRD.TabIndex = 5
        Me.lblPSWRD.Text = "パスワード"
        Me.lblPSWRD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbURL1
        '
        Me.cmbURL1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbURL1.FormattingEnabled = True
        Me.cmbURL1.Items.AddRange(New Object() {"https://"})
        Me.cmbURL1.Location = New System.Drawing.Point(75, 1)
        Me.cmbURL1.Margin = New System.Windows.Forms.Padding(1)
        Me.cmbURL1.Name = "cmbURL1"
        Me.cmbURL1.Size = New System.Drawing.Size(74, 26)
        Me.cmbURL1.TabIndex = 1
        '
        'txbURL2
        '
        Me.tlp01_CMN_01.SetColumnSpan(Me.txbURL2, 5)
        Me.txbURL2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txbURL2.Location = New System.Drawing.Point(151, 1)
        Me.txbURL2.Margin = New System.Windows.Forms.Padding(1)
        Me.txbURL2.MaxLength = 50
        Me.txbURL2.Name = "txbURL2"
        Me.txbURL2.PlaceHolderText = "XXX.XXX.XXX.XXX/gsession/"
        Me.txbURL2.Size = New System.Drawing.Size(346, 25)
        Me.txbURL2.TabIndex = 2
        '
        'lblPRADD_OS_H
        '
        Me.lblPRADD_OS_H.AutoSize = True
        Me.lblPRADD_OS_H.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPRADD_OS_H.Location = New System.Drawing.Point(228, 88)
        Me.lblPRADD_OS_H.Name = "lblPRADD_OS_H"
        Me.lblPRADD_OS_H.Size = New System.Drawing.Size(56, 28)
        Me.lblPRADD_OS_H.TabIndex = 9
        Me.lblPRADD_OS_H.Text = "アドレス"
        Me.lblPRADD_OS_H.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txbIDUSR
        '
        Me.tlp01_CMN_01.SetColumnSpan(Me.txbIDUSR, 6)
        Me.txbIDUSR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txbIDUSR.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txbIDUSR.Location = New System.Drawing.Point(75, 29)
        Me.txbIDUSR.Margin = New System.Windows.Forms.Padding(1)
        Me.txbIDUSR.MaxLength = 256
        Me.txbIDUSR.Name = "txbIDUSR"
        Me.txbIDUSR.Size = New System.Drawing.Size(422, 25)
        Me.txbIDUSR.TabIndex = 4
        '
        'tbp02_ZAI
        '
        Me.tbp02_ZAI.Controls.Add(Me.pnl02_ZAI)
        Me.tbp02_ZAI.Location = New System.Drawing.Point(4, 27)
        Me.tbp02_ZAI.Name = "tbp02_ZAI"
        Me.tbp02_ZAI.Size = New System.Drawing.Size(528, 388)
        Me.tbp02_ZAI.TabIndex = 1
        Me.tbp02_ZAI.Text = "在席管理"
        Me.tbp02_ZAI.UseVisualStyleBackColor = True
        '
        'pnl02_ZAI
        '
        Me.pnl02_ZAI.Controls.Add(Me.cbxLOGOUT)
        Me.pnl02_ZAI.Controls.Add(Me.gbx02_ZAI_04)
        Me.pnl02_ZAI.Controls.Add(Me.cbxSCEND)
        Me.pnl02_ZAI.Controls.Add(Me.gbx02_ZAI_03)
        Me.pnl02_ZAI.Controls.Add(Me.cbxSCSTR)
        Me.pnl02_ZAI.Controls.Add(Me.gbx02_ZAI_02)
        Me.pnl02_ZAI.Controls.Add(Me.lbl02_ZAI_Caption)
        Me.pnl02_ZAI.Controls.Add(Me.cbxLOGIN)
        Me.pnl02_ZAI.Controls.Add(Me.gbx02_ZAI_01)
        Me.pnl02_ZAI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl02_ZAI.Location = New System.Drawing.Point(0, 0)
        Me.pnl02_ZAI.Name = "pnl02_ZAI"
        Me.pnl02_ZAI.Size = New System.Drawing.Size(528, 388)
        Me.pnl02_ZAI.TabIndex = 0
        '
        'cbxLOGOUT
        '
        Me.cbxLOGOUT.AutoSize = True
        Me.cbxLOGOUT.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.cbxLOGOUT.Location = New System.Drawing.Point(19, 314)
        Me.cbxLOGOUT.Name = "cbxLOGOUT"
        Me.cbxLOGOUT.Size = New System.Drawing.Size(163, 22)
        Me.cbxLOGOUT.TabIndex = 7
        Me.cbxLOGOUT.Text = "Windowsからログアウト"
        Me.cbxLOGOUT.UseVisualStyleBackColor = True
        '
        'gbx02_ZAI_04
        '
        Me.gbx02_ZAI_04.AutoSize = True
        Me.gbx02_ZAI_04.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx02_ZAI_04.Controls.Add(Me.tlp02_ZAI_04)
        Me.gbx02_ZAI_04.Location = New System.Drawing.Point(10, 314)
        Me.gbx02_ZAI_04.Name = "gbx02_ZAI_04"
        Me.gbx02_ZAI_04.Padding = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.gbx02_ZAI_04.Size = New System.Drawing.Size(404, 86)
        Me.gbx02_ZAI_04.TabIndex = 8
        Me.gbx02_ZAI_04.TabStop = False
        '
        'tlp02_ZAI_04
        '
        Me.tlp02_ZAI_04.AutoSize = True
        Me.tlp02_ZAI_04.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp02_ZAI_04.ColumnCount = 3
        Me.tlp02_ZAI_04.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_04.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_04.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_04.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_04.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_04.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_04.Controls.Add(Me.flpKBZAI_LOU, 0, 0)
        Me.tlp02_ZAI_04.Controls.Add(Me.txbNMCOM_LOU, 1, 1)
        Me.tlp02_ZAI_04.Controls.Add(Me.cbxFGCOM_LOU, 2, 1)
        Me.tlp02_ZAI_04.Controls.Add(Me.lblNMCOM_LOU, 0, 1)
        Me.tlp02_ZAI_04.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp02_ZAI_04.Location = New System.Drawing.Point(3, 24)
        Me.tlp02_ZAI_04.Name = "tlp02_ZAI_04"
        Me.tlp02_ZAI_04.RowCount = 2
        Me.tlp02_ZAI_04.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp02_ZAI_04.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp02_ZAI_04.Size = New System.Drawing.Size(398, 56)
        Me.tlp02_ZAI_04.TabIndex = 0
        '
        'flpKBZAI_LOU
        '
        Me.flpKBZAI_LOU.AutoSize = True
        Me.flpKBZAI_LOU.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp02_ZAI_04.SetColumnSpan(Me.flpKBZAI_LOU, 3)
        Me.flpKBZAI_LOU.Controls.Add(Me.rbnKBZAI_LOU_1)
        Me.flpKBZAI_LOU.Controls.Add(Me.rbnKBZAI_LOU_2)
        Me.flpKBZAI_LOU.Controls.Add(Me.rbnKBZAI_LOU_3)
        Me.flpKBZAI_LOU.Location = New System.Drawing.Point(20, 0)
        Me.flpKBZAI_LOU.Margin = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.flpKBZAI_LOU.Name = "flpKBZAI_LOU"
        Me.flpKBZAI_LOU.Size = New System.Drawing.Size(198, 28)
        Me.flpKBZAI_LOU.TabIndex = 0
        '
        'rbnKBZAI_LOU_1
        '
        Me.rbnKBZAI_LOU_1.AutoSize = True
        Me.rbnKBZAI_LOU_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnKBZAI_LOU_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_LOU_1.Name = "rbnKBZAI_LOU_1"
        Me.rbnKBZAI_LOU_1.Size = New System.Drawing.Size(50, 22)
        Me.rbnKBZAI_LOU_1.TabIndex = 0
        Me.rbnKBZAI_LOU_1.TabStop = True
        Me.rbnKBZAI_LOU_1.Text = "在席"
        Me.rbnKBZAI_LOU_1.UseVisualStyleBackColor = True
        '
        'rbnKBZAI_LOU_2
        '
        Me.rbnKBZAI_LOU_2.AutoSize = True
        Me.rbnKBZAI_LOU_2.Location = New System.Drawing.Point(68, 3)
        Me.rbnKBZAI_LOU_2.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_LOU_2.Name = "rbnKBZAI_LOU_2"
        Me.rbnKBZAI_LOU_2.Size = New System.Drawing.Size(50, 22)
        Me.rbnKBZAI_LOU_2.TabIndex = 1
        Me.rbnKBZAI_LOU_2.TabStop = True
        Me.rbnKBZAI_LOU_2.Text = "不在"
        Me.rbnKBZAI_LOU_2.UseVisualStyleBackColor = True
        '
        'rbnKBZAI_LOU_3
        '
        Me.rbnKBZAI_LOU_3.AutoSize = True
        Me.rbnKBZAI_LOU_3.Location = New System.Drawing.Point(130, 3)
        Me.rbnKBZAI_LOU_3.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_LOU_3.Name = "rbnKBZAI_LOU_3"
        Me.rbnKBZAI_LOU_3.Size = New System.Drawing.Size(62, 22)
        Me.rbnKBZAI_LOU_3.TabIndex = 2
        Me.rbnKBZAI_LOU_3.TabStop = True
        Me.rbnKBZAI_LOU_3.Text = "その他"
        Me.rbnKBZAI_LOU_3.UseVisualStyleBackColor = True
        '
        'txbNMCOM_LOU
        '
        Me.txbNMCOM_LOU.Location = New System.Drawing.Point(107, 29)
        Me.txbNMCOM_LOU.Margin = New System.Windows.Forms.Padding(1)
        Me.txbNMCOM_LOU.MaxLength = 10
        Me.txbNMCOM_LOU.Name = "txbNMCOM_LOU"
        Me.txbNMCOM_LOU.Size = New System.Drawing.Size(134, 25)
        Me.txbNMCOM_LOU.TabIndex = 2
        Me.txbNMCOM_LOU.Text = "あいうえおかきくけこ"
        '
        'cbxFGCOM_LOU
        '
        Me.cbxFGCOM_LOU.AutoSize = True
        Me.cbxFGCOM_LOU.Direction = Telsalia.LibraryCR.RelayDirection.RightToLeft
        Me.cbxFGCOM_LOU.Location = New System.Drawing.Point(248, 31)
        Me.cbxFGCOM_LOU.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.cbxFGCOM_LOU.Name = "cbxFGCOM_LOU"
        Me.cbxFGCOM_LOU.Size = New System.Drawing.Size(147, 22)
        Me.cbxFGCOM_LOU.TabIndex = 3
        Me.cbxFGCOM_LOU.Text = "コメントは更新しない"
        Me.cbxFGCOM_LOU.UseVisualStyleBackColor = True
        '
        'lblNMCOM_LOU
        '
        Me.lblNMCOM_LOU.AutoSize = True
        Me.lblNMCOM_LOU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNMCOM_LOU.Location = New System.Drawing.Point(23, 28)
        Me.lblNMCOM_LOU.Margin = New System.Windows.Forms.Padding(23, 0, 3, 0)
        Me.lblNMCOM_LOU.Name = "lblNMCOM_LOU"
        Me.lblNMCOM_LOU.Size = New System.Drawing.Size(80, 28)
        Me.lblNMCOM_LOU.TabIndex = 1
        Me.lblNMCOM_LOU.Text = "在席コメント"
        Me.lblNMCOM_LOU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbxSCEND
        '
        Me.cbxSCEND.AutoSize = True
        Me.cbxSCEND.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.cbxSCEND.Location = New System.Drawing.Point(19, 222)
        Me.cbxSCEND.Name = "cbxSCEND"
        Me.cbxSCEND.Size = New System.Drawing.Size(159, 22)
        Me.cbxSCEND.TabIndex = 5
        Me.cbxSCEND.Text = "スクリーンセーバー終了"
        Me.cbxSCEND.UseVisualStyleBackColor = True
        '
        'gbx02_ZAI_03
        '
        Me.gbx02_ZAI_03.AutoSize = True
        Me.gbx02_ZAI_03.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx02_ZAI_03.Controls.Add(Me.tlp02_ZAI_03)
        Me.gbx02_ZAI_03.Location = New System.Drawing.Point(10, 222)
        Me.gbx02_ZAI_03.Name = "gbx02_ZAI_03"
        Me.gbx02_ZAI_03.Padding = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.gbx02_ZAI_03.Size = New System.Drawing.Size(404, 86)
        Me.gbx02_ZAI_03.TabIndex = 6
        Me.gbx02_ZAI_03.TabStop = False
        '
        'tlp02_ZAI_03
        '
        Me.tlp02_ZAI_03.AutoSize = True
        Me.tlp02_ZAI_03.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp02_ZAI_03.ColumnCount = 3
        Me.tlp02_ZAI_03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_03.Controls.Add(Me.flpKBZAI_SEN, 0, 0)
        Me.tlp02_ZAI_03.Controls.Add(Me.txbNMCOM_SEN, 1, 1)
        Me.tlp02_ZAI_03.Controls.Add(Me.cbxFGCOM_SEN, 2, 1)
        Me.tlp02_ZAI_03.Controls.Add(Me.lblNMCOM_SEN, 0, 1)
        Me.tlp02_ZAI_03.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp02_ZAI_03.Location = New System.Drawing.Point(3, 24)
        Me.tlp02_ZAI_03.Name = "tlp02_ZAI_03"
        Me.tlp02_ZAI_03.RowCount = 2
        Me.tlp02_ZAI_03.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp02_ZAI_03.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp02_ZAI_03.Size = New System.Drawing.Size(398, 56)
        Me.tlp02_ZAI_03.TabIndex = 0
        '
        'flpKBZAI_SEN
        '
        Me.flpKBZAI_SEN.AutoSize = True
        Me.flpKBZAI_SEN.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp02_ZAI_03.SetColumnSpan(Me.flpKBZAI_SEN, 3)
        Me.flpKBZAI_SEN.Controls.Add(Me.rbnKBZAI_SEN_1)
        Me.flpKBZAI_SEN.Controls.Add(Me.rbnKBZAI_SEN_2)
        Me.flpKBZAI_SEN.Controls.Add(Me.rbnKBZAI_SEN_3)
        Me.flpKBZAI_SEN.Location = New System.Drawing.Point(20, 0)
        Me.flpKBZAI_SEN.Margin = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.flpKBZAI_SEN.Name = "flpKBZAI_SEN"
        Me.flpKBZAI_SEN.Size = New System.Drawing.Size(198, 28)
        Me.flpKBZAI_SEN.TabIndex = 0
        '
        'rbnKBZAI_SEN_1
        '
        Me.rbnKBZAI_SEN_1.AutoSize = True
        Me.rbnKBZAI_SEN_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnKBZAI_SEN_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_SEN_1.Name = "rbnKBZAI_SEN_1"
        Me.rbnKBZAI_SEN_1.Size = New System.Drawing.Size(50, 22)
        Me.rbnKBZAI_SEN_1.TabIndex = 0
        Me.rbnKBZAI_SEN_1.TabStop = True
        Me.rbnKBZAI_SEN_1.Text = "在席"
        Me.rbnKBZAI_SEN_1.UseVisualStyleBackColor = True
        '
        'rbnKBZAI_SEN_2
        '
        Me.rbnKBZAI_SEN_2.AutoSize = True
        Me.rbnKBZAI_SEN_2.Location = New System.Drawing.Point(68, 3)
        Me.rbnKBZAI_SEN_2.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_SEN_2.Name = "rbnKBZAI_SEN_2"
        Me.rbnKBZAI_SEN_2.Size = New System.Drawing.Size(50, 22)
        Me.rbnKBZAI_SEN_2.TabIndex = 1
        Me.rbnKBZAI_SEN_2.TabStop = True
        Me.rbnKBZAI_SEN_2.Text = "不在"
        Me.rbnKBZAI_SEN_2.UseVisualStyleBackColor = True
        '
        'rbnKBZAI_SEN_3
        '
        Me.rbnKBZAI_SEN_3.AutoSize = True
        Me.rbnKBZAI_SEN_3.Location = New System.Drawing.Point(130, 3)
        Me.rbnKBZAI_SEN_3.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_SEN_3.Name = "rbnKBZAI_SEN_3"
        Me.rbnKBZAI_SEN_3.Size = New System.Drawing.Size(62, 22)
        Me.rbnKBZAI_SEN_3.TabIndex = 2
        Me.rbnKBZAI_SEN_3.TabStop = True
        Me.rbnKBZAI_SEN_3.Text = "その他"
        Me.rbnKBZAI_SEN_3.UseVisualStyleBackColor = True
        '
        'txbNMCOM_SEN
        '
        Me.txbNMCOM_SEN.Location = New System.Drawing.Point(107, 29)
        Me.txbNMCOM_SEN.Margin = New System.Windows.Forms.Padding(1)
        Me.txbNMCOM_SEN.MaxLength = 10
        Me.txbNMCOM_SEN.Name = "txbNMCOM_SEN"
        Me.txbNMCOM_SEN.Size = New System.Drawing.Size(134, 25)
        Me.txbNMCOM_SEN.TabIndex = 2
        Me.txbNMCOM_SEN.Text = "あいうえおかきくけこ"
        '
        'cbxFGCOM_SEN
        '
        Me.cbxFGCOM_SEN.AutoSize = True
        Me.cbxFGCOM_SEN.Direction = Telsalia.LibraryCR.RelayDirection.RightToLeft
        Me.cbxFGCOM_SEN.Location = New System.Drawing.Point(248, 31)
        Me.cbxFGCOM_SEN.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.cbxFGCOM_SEN.Name = "cbxFGCOM_SEN"
        Me.cbxFGCOM_SEN.Size = New System.Drawing.Size(147, 22)
        Me.cbxFGCOM_SEN.TabIndex = 3
        Me.cbxFGCOM_SEN.Text = "コメントは更新しない"
        Me.cbxFGCOM_SEN.UseVisualStyleBackColor = True
        '
        'lblNMCOM_SEN
        '
        Me.lblNMCOM_SEN.AutoSize = True
        Me.lblNMCOM_SEN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNMCOM_SEN.Location = New System.Drawing.Point(23, 28)
        Me.lblNMCOM_SEN.Margin = New System.Windows.Forms.Padding(23, 0, 3, 0)
        Me.lblNMCOM_SEN.Name = "lblNMCOM_SEN"
        Me.lblNMCOM_SEN.Size = New System.Drawing.Size(80, 28)
        Me.lblNMCOM_SEN.TabIndex = 1
        Me.lblNMCOM_SEN.Text = "在席コメント"
        Me.lblNMCOM_SEN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbxSCSTR
        '
        Me.cbxSCSTR.AutoSize = True
        Me.cbxSCSTR.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.cbxSCSTR.Location = New System.Drawing.Point(19, 130)
        Me.cbxSCSTR.Name = "cbxSCSTR"
        Me.cbxSCSTR.Size = New System.Drawing.Size(159, 22)
        Me.cbxSCSTR.TabIndex = 3
        Me.cbxSCSTR.Text = "スクリーンセーバー起動"
        Me.cbxSCSTR.UseVisualStyleBackColor = True
        '
        'gbx02_ZAI_02
        '
        Me.gbx02_ZAI_02.AutoSize = True
        Me.gbx02_ZAI_02.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx02_ZAI_02.Controls.Add(Me.tlp02_ZAI_02)
        Me.gbx02_ZAI_02.Location = New System.Drawing.Point(10, 130)
        Me.gbx02_ZAI_02.Name = "gbx02_ZAI_02"
        Me.gbx02_ZAI_02.Padding = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.gbx02_ZAI_02.Size = New System.Drawing.Size(404, 86)
        Me.gbx02_ZAI_02.TabIndex = 4
        Me.gbx02_ZAI_02.TabStop = False
        '
        'tlp02_ZAI_02
        '
        Me.tlp02_ZAI_02.AutoSize = True
        Me.tlp02_ZAI_02.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp02_ZAI_02.ColumnCount = 3
        Me.tlp02_ZAI_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_02.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_02.Controls.Add(Me.flpKBZAI_SST, 0, 0)
        Me.tlp02_ZAI_02.Controls.Add(Me.txbNMCOM_SST, 1, 1)
        Me.tlp02_ZAI_02.Controls.Add(Me.cbxFGCOM_SST, 2, 1)
        Me.tlp02_ZAI_02.Controls.Add(Me.lblNMCOM_SST, 0, 1)
        Me.tlp02_ZAI_02.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp02_ZAI_02.Location = New System.Drawing.Point(3, 24)
        Me.tlp02_ZAI_02.Name = "tlp02_ZAI_02"
        Me.tlp02_ZAI_02.RowCount = 2
        Me.tlp02_ZAI_02.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp02_ZAI_02.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp02_ZAI_02.Size = New System.Drawing.Size(398, 56)
        Me.tlp02_ZAI_02.TabIndex = 0
        '
        'flpKBZAI_SST
        '
        Me.flpKBZAI_SST.AutoSize = True
        Me.flpKBZAI_SST.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp02_ZAI_02.SetColumnSpan(Me.flpKBZAI_SST, 3)
        Me.flpKBZAI_SST.Controls.Add(Me.rbnKBZAI_SST_1)
        Me.flpKBZAI_SST.Controls.Add(Me.rbnKBZAI_SST_2)
        Me.flpKBZAI_SST.Controls.Add(Me.rbnKBZAI_SST_3)
        Me.flpKBZAI_SST.Location = New System.Drawing.Point(20, 0)
        Me.flpKBZAI_SST.Margin = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.flpKBZAI_SST.Name = "flpKBZAI_SST"
        Me.flpKBZAI_SST.Size = New System.Drawing.Size(198, 28)
        Me.flpKBZAI_SST.TabIndex = 0
        '
        'rbnKBZAI_SST_1
        '
        Me.rbnKBZAI_SST_1.AutoSize = True
        Me.rbnKBZAI_SST_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnKBZAI_SST_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_SST_1.Name = "rbnKBZAI_SST_1"
        Me.rbnKBZAI_SST_1.Size = New System.Drawing.Size(50, 22)
        Me.rbnKBZAI_SST_1.TabIndex = 0
        Me.rbnKBZAI_SST_1.TabStop = True
        Me.rbnKBZAI_SST_1.Text = "在席"
        Me.rbnKBZAI_SST_1.UseVisualStyleBackColor = True
        '
        'rbnKBZAI_SST_2
        '
        Me.rbnKBZAI_SST_2.AutoSize = True
        Me.rbnKBZAI_SST_2.Location = New System.Drawing.Point(68, 3)
        Me.rbnKBZAI_SST_2.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_SST_2.Name = "rbnKBZAI_SST_2"
        Me.rbnKBZAI_SST_2.Size = New System.Drawing.Size(50, 22)
        Me.rbnKBZAI_SST_2.TabIndex = 1
        Me.rbnKBZAI_SST_2.TabStop = True
        Me.rbnKBZAI_SST_2.Text = "不在"
        Me.rbnKBZAI_SST_2.UseVisualStyleBackColor = True
        '
        'rbnKBZAI_SST_3
        '
        Me.rbnKBZAI_SST_3.AutoSize = True
        Me.rbnKBZAI_SST_3.Location = New System.Drawing.Point(130, 3)
        Me.rbnKBZAI_SST_3.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_SST_3.Name = "rbnKBZAI_SST_3"
        Me.rbnKBZAI_SST_3.Size = New System.Drawing.Size(62, 22)
        Me.rbnKBZAI_SST_3.TabIndex = 2
        Me.rbnKBZAI_SST_3.TabStop = True
        Me.rbnKBZAI_SST_3.Text = "その他"
        Me.rbnKBZAI_SST_3.UseVisualStyleBackColor = True
        '
        'txbNMCOM_SST
        '
        Me.txbNMCOM_SST.Location = New System.Drawing.Point(107, 29)
        Me.txbNMCOM_SST.Margin = New System.Windows.Forms.Padding(1)
        Me.txbNMCOM_SST.MaxLength = 10
        Me.txbNMCOM_SST.Name = "txbNMCOM_SST"
        Me.txbNMCOM_SST.Size = New System.Drawing.Size(134, 25)
        Me.txbNMCOM_SST.TabIndex = 2
        Me.txbNMCOM_SST.Text = "あいうえおかきくけこ"
        '
        'cbxFGCOM_SST
        '
        Me.cbxFGCOM_SST.AutoSize = True
        Me.cbxFGCOM_SST.Direction = Telsalia.LibraryCR.RelayDirection.RightToLeft
        Me.cbxFGCOM_SST.Location = New System.Drawing.Point(248, 31)
        Me.cbxFGCOM_SST.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.cbxFGCOM_SST.Name = "cbxFGCOM_SST"
        Me.cbxFGCOM_SST.Size = New System.Drawing.Size(147, 22)
        Me.cbxFGCOM_SST.TabIndex = 3
        Me.cbxFGCOM_SST.Text = "コメントは更新しない"
        Me.cbxFGCOM_SST.UseVisualStyleBackColor = True
        '
        'lblNMCOM_SST
        '
        Me.lblNMCOM_SST.AutoSize = True
        Me.lblNMCOM_SST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNMCOM_SST.Location = New System.Drawing.Point(23, 28)
        Me.lblNMCOM_SST.Margin = New System.Windows.Forms.Padding(23, 0, 3, 0)
        Me.lblNMCOM_SST.Name = "lblNMCOM_SST"
        Me.lblNMCOM_SST.Size = New System.Drawing.Size(80, 28)
        Me.lblNMCOM_SST.TabIndex = 1
        Me.lblNMCOM_SST.Text = "在席コメント"
        Me.lblNMCOM_SST.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl02_ZAI_Caption
        '
        Me.lbl02_ZAI_Caption.AutoSize = True
        Me.lbl02_ZAI_Caption.Location = New System.Drawing.Point(10, 10)
        Me.lbl02_ZAI_Caption.Name = "lbl02_ZAI_Caption"
        Me.lbl02_ZAI_Caption.Size = New System.Drawing.Size(188, 18)
        Me.lbl02_ZAI_Caption.TabIndex = 0
        Me.lbl02_ZAI_Caption.Text = "下記のイベントで在席状況を変更"
        Me.lbl02_ZAI_Caption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbxLOGIN
        '
        Me.cbxLOGIN.AutoSize = True
        Me.cbxLOGIN.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.cbxLOGIN.Location = New System.Drawing.Point(19, 38)
        Me.cbxLOGIN.Name = "cbxLOGIN"
        Me.cbxLOGIN.Size = New System.Drawing.Size(139, 22)
        Me.cbxLOGIN.TabIndex = 1
        Me.cbxLOGIN.Text = "Windowsへログイン"
        Me.cbxLOGIN.UseVisualStyleBackColor = True
        '
        'gbx02_ZAI_01
        '
        Me.gbx02_ZAI_01.AutoSize = True
        Me.gbx02_ZAI_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx02_ZAI_01.Controls.Add(Me.tlp02_ZAI_01)
        Me.gbx02_ZAI_01.Location = New System.Drawing.Point(10, 38)
        Me.gbx02_ZAI_01.Name = "gbx02_ZAI_01"
        Me.gbx02_ZAI_01.Padding = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.gbx02_ZAI_01.Size = New System.Drawing.Size(404, 86)
        Me.gbx02_ZAI_01.TabIndex = 2
        Me.gbx02_ZAI_01.TabStop = False
        '
        'tlp02_ZAI_01
        '
        Me.tlp02_ZAI_01.AutoSize = True
        Me.tlp02_ZAI_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp02_ZAI_01.ColumnCount = 3
        Me.tlp02_ZAI_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp02_ZAI_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp02_ZAI_01.Controls.Add(Me.flpKBZAI_LIN, 0, 0)
        Me.tlp02_ZAI_01.Controls.Add(Me.txbNMCOM_LIN, 1, 1)
        Me.tlp02_ZAI_01.Controls.Add(Me.cbxFGCOM_LIN, 2, 1)
        Me.tlp02_ZAI_01.Controls.Add(Me.lblNMCOM_LIN, 0, 1)
        Me.tlp02_ZAI_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp02_ZAI_01.Location = New System.Drawing.Point(3, 24)
        Me.tlp02_ZAI_01.Name = "tlp02_ZAI_01"
        Me.tlp02_ZAI_01.RowCount = 2
        Me.tlp02_ZAI_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp02_ZAI_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp02_ZAI_01.Size = New System.Drawing.Size(398, 56)
        Me.tlp02_ZAI_01.TabIndex = 0
        '
        'flpKBZAI_LIN
        '
        Me.flpKBZAI_LIN.AutoSize = True
        Me.flpKBZAI_LIN.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp02_ZAI_01.SetColumnSpan(Me.flpKBZAI_LIN, 3)
        Me.flpKBZAI_LIN.Controls.Add(Me.rbnKBZAI_LIN_1)
        Me.flpKBZAI_LIN.Controls.Add(Me.rbnKBZAI_LIN_2)
        Me.flpKBZAI_LIN.Controls.Add(Me.rbnKBZAI_LIN_3)
        Me.flpKBZAI_LIN.Location = New System.Drawing.Point(20, 0)
        Me.flpKBZAI_LIN.Margin = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.flpKBZAI_LIN.Name = "flpKBZAI_LIN"
        Me.flpKBZAI_LIN.Size = New System.Drawing.Size(198, 28)
        Me.flpKBZAI_LIN.TabIndex = 0
        '
        'rbnKBZAI_LIN_1
        '
        Me.rbnKBZAI_LIN_1.AutoSize = True
        Me.rbnKBZAI_LIN_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnKBZAI_LIN_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_LIN_1.Name = "rbnKBZAI_LIN_1"
        Me.rbnKBZAI_LIN_1.Size = New System.Drawing.Size(50, 22)
        Me.rbnKBZAI_LIN_1.TabIndex = 0
        Me.rbnKBZAI_LIN_1.TabStop = True
        Me.rbnKBZAI_LIN_1.Text = "在席"
        Me.rbnKBZAI_LIN_1.UseVisualStyleBackColor = True
        '
        'rbnKBZAI_LIN_2
        '
        Me.rbnKBZAI_LIN_2.AutoSize = True
        Me.rbnKBZAI_LIN_2.Location = New System.Drawing.Point(68, 3)
        Me.rbnKBZAI_LIN_2.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_LIN_2.Name = "rbnKBZAI_LIN_2"
        Me.rbnKBZAI_LIN_2.Size = New System.Drawing.Size(50, 22)
        Me.rbnKBZAI_LIN_2.TabIndex = 1
        Me.rbnKBZAI_LIN_2.TabStop = True
        Me.rbnKBZAI_LIN_2.Text = "不在"
        Me.rbnKBZAI_LIN_2.UseVisualStyleBackColor = True
        '
        'rbnKBZAI_LIN_3
        '
        Me.rbnKBZAI_LIN_3.AutoSize = True
        Me.rbnKBZAI_LIN_3.Location = New System.Drawing.Point(130, 3)
        Me.rbnKBZAI_LIN_3.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKBZAI_LIN_3.Name = "rbnKBZAI_LIN_3"
        Me.rbnKBZAI_LIN_3.Size = New System.Drawing.Size(62, 22)
        Me.rbnKBZAI_LIN_3.TabIndex = 2
        Me.rbnKBZAI_LIN_3.TabStop = True
        Me.rbnKBZAI_LIN_3.Text = "その他"
        Me.rbnKBZAI_LIN_3.UseVisualStyleBackColor = True
        '
        'txbNMCOM_LIN
        '
        Me.txbNMCOM_LIN.Location = New System.Drawing.Point(107, 29)
        Me.txbNMCOM_LIN.Margin = New System.Windows.Forms.Padding(1)
        Me.txbNMCOM_LIN.MaxLength = 10
        Me.txbNMCOM_LIN.Name = "txbNMCOM_LIN"
        Me.txbNMCOM_LIN.Size = New System.Drawing.Size(134, 25)
        Me.txbNMCOM_LIN.TabIndex = 2
        Me.txbNMCOM_LIN.Text = "あいうえおかきくけこ"
        '
        'cbxFGCOM_LIN
        '
        Me.cbxFGCOM_LIN.AutoSize = True
        Me.cbxFGCOM_LIN.Direction = Telsalia.LibraryCR.RelayDirection.RightToLeft
        Me.cbxFGCOM_LIN.Location = New System.Drawing.Point(248, 31)
        Me.cbxFGCOM_LIN.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.cbxFGCOM_LIN.Name = "cbxFGCOM_LIN"
        Me.cbxFGCOM_LIN.Size = New System.Drawing.Size(147, 22)
        Me.cbxFGCOM_LIN.TabIndex = 3
        Me.cbxFGCOM_LIN.Text = "コメントは更新しない"
        Me.cbxFGCOM_LIN.UseVisualStyleBackColor = True
        '
        'lblNMCOM_LIN
        '
        Me.lblNMCOM_LIN.AutoSize = True
        Me.lblNMCOM_LIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNMCOM_LIN.Location = New System.Drawing.Point(23, 28)
        Me.lblNMCOM_LIN.Margin = New System.Windows.Forms.Padding(23, 0, 3, 0)
        Me.lblNMCOM_LIN.Name = "lblNMCOM_LIN"
        Me.lblNMCOM_LIN.Size = New System.Drawing.Size(80, 28)
        Me.lblNMCOM_LIN.TabIndex = 1
        Me.lblNMCOM_LIN.Text = "在席コメント"
        Me.lblNMCOM_LIN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbp03_SCH
        '
        Me.tbp03_SCH.Controls.Add(Me.pnl03_SCH)
        Me.tbp03_SCH.Location = New System.Drawing.Point(4, 27)
        Me.tbp03_SCH.Name = "tbp03_SCH"
        Me.tbp03_SCH.Size = New System.Drawing.Size(528, 388)
        Me.tbp03_SCH.TabIndex = 2
        Me.tbp03_SCH.Text = "スケジュール"
        Me.tbp03_SCH.UseVisualStyleBackColor = True
        '
        'pnl03_SCH
        '
        Me.pnl03_SCH.Controls.Add(Me.gbx03_SCH_01)
        Me.pnl03_SCH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl03_SCH.Location = New System.Drawing.Point(0, 0)
        Me.pnl03_SCH.Name = "pnl03_SCH"
        Me.pnl03_SCH.Size = New System.Drawing.Size(528, 388)
        Me.pnl03_SCH.TabIndex = 0
        '
        'gbx03_SCH_01
        '
        Me.gbx03_SCH_01.AutoSize = True
        Me.gbx03_SCH_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx03_SCH_01.Controls.Add(Me.tlp03_SCH_01)
        Me.gbx03_SCH_01.Location = New System.Drawing.Point(10, 5)
        Me.gbx03_SCH_01.Name = "gbx03_SCH_01"
        Me.gbx03_SCH_01.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.gbx03_SCH_01.Size = New System.Drawing.Size(277, 157)
        Me.gbx03_SCH_01.TabIndex = 0
        Me.gbx03_SCH_01.TabStop = False
        Me.gbx03_SCH_01.Text = "リマインダー"
        '
        'tlp03_SCH_01
        '
        Me.tlp03_SCH_01.AutoSize = True
        Me.tlp03_SCH_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp03_SCH_01.ColumnCount = 1
        Me.tlp03_SCH_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp03_SCH_01.Controls.Add(Me.flpXXTUT3, 0, 6)
        Me.tlp03_SCH_01.Controls.Add(Me.flpXXTUT2, 0, 4)
        Me.tlp03_SCH_01.Controls.Add(Me.flpXXTUT1, 0, 2)
        Me.tlp03_SCH_01.Controls.Add(Me.flpRMIND, 0, 0)
        Me.tlp03_SCH_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp03_SCH_01.Location = New System.Drawing.Point(3, 21)
        Me.tlp03_SCH_01.Name = "tlp03_SCH_01"
        Me.tlp03_SCH_01.RowCount = 7
        Me.tlp03_SCH_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp03_SCH_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlp03_SCH_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp03_SCH_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlp03_SCH_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp03_SCH_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlp03_SCH_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp03_SCH_01.Size = New System.Drawing.Size(271, 130)
        Me.tlp03_SCH_01.TabIndex = 0
        '
        'flpXXTUT3
        '
        Me.flpXXTUT3.AutoSize = True
        Me.flpXXTUT3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpXXTUT3.Controls.Add(Me.cbxFGTUT3)
        Me.flpXXTUT3.Controls.Add(Me.lblDTTUT3_L)
        Me.flpXXTUT3.Controls.Add(Me.txbDTTUT3)
        Me.flpXXTUT3.Controls.Add(Me.lblDTTUT3_R)
        Me.flpXXTUT3.Location = New System.Drawing.Point(40, 102)
        Me.flpXXTUT3.Margin = New System.Windows.Forms.Padding(40, 0, 40, 0)
        Me.flpXXTUT3.Name = "flpXXTUT3"
        Me.flpXXTUT3.Size = New System.Drawing.Size(191, 28)
        Me.flpXXTUT3.TabIndex = 3
        '
        'cbxFGTUT3
        '
        Me.cbxFGTUT3.AutoSize = True
        Me.cbxFGTUT3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxFGTUT3.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.cbxFGTUT3.Location = New System.Drawing.Point(0, 3)
        Me.cbxFGTUT3.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.cbxFGTUT3.Name = "cbxFGTUT3"
        Me.cbxFGTUT3.Size = New System.Drawing.Size(58, 22)
        Me.cbxFGTUT3.TabIndex = 0
        Me.cbxFGTUT3.Text = "通知3"
        Me.cbxFGTUT3.UseVisualStyleBackColor = True
        '
        'lblDTTUT3_L
        '
        Me.lblDTTUT3_L.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDTTUT3_L.AutoSize = True
        Me.lblDTTUT3_L.Location = New System.Drawing.Point(69, 0)
        Me.lblDTTUT3_L.Margin = New System.Windows.Forms.Padding(8, 0, 4, 0)
        Me.lblDTTUT3_L.Name = "lblDTTUT3_L"
        Me.lblDTTUT3_L.Size = New System.Drawing.Size(44, 28)
        Me.lblDTTUT3_L.TabIndex = 1
        Me.lblDTTUT3_L.Text = "開始の"
        Me.lblDTTUT3_L.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDTTUT3
        '
        Me.txbDTTUT3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txbDTTUT3.Location = New System.Drawing.Point(118, 1)
        Me.txbDTTUT3.Margin = New System.Windows.Forms.Padding(1)
        Me.txbDTTUT3.MaxLength = 2
        Me.txbDTTUT3.Name = "txbDTTUT3"
        Me.txbDTTUT3.Size = New System.Drawing.Size(32, 25)
        Me.txbDTTUT3.TabIndex = 2
        Me.txbDTTUT3.Text = "99"
        Me.txbDTTUT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDTTUT3_R
        '
        Me.lblDTTUT3_R.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDTTUT3_R.AutoSize = True
        Me.lblDTTUT3_R.Location = New System.Drawing.Point(159, 0)
        Me.lblDTTUT3_R.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.lblDTTUT3_R.Name = "lblDTTUT3_R"
        Me.lblDTTUT3_R.Size = New System.Drawing.Size(32, 28)
        Me.lblDTTUT3_R.TabIndex = 3
        Me.lblDTTUT3_R.Text = "分前"
        Me.lblDTTUT3_R.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flpXXTUT2
        '
        Me.flpXXTUT2.AutoSize = True
        Me.flpXXTUT2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpXXTUT2.Controls.Add(Me.cbxFGTUT2)
        Me.flpXXTUT2.Controls.Add(Me.lblDTTUT2_L)
        Me.flpXXTUT2.Controls.Add(Me.txbDTTUT2)
        Me.flpXXTUT2.Controls.Add(Me.lblDTTUT2_R)
        Me.flpXXTUT2.Location = New System.Drawing.Point(40, 68)
        Me.flpXXTUT2.Margin = New System.Windows.Forms.Padding(40, 0, 40, 0)
        Me.flpXXTUT2.Name = "flpXXTUT2"
        Me.flpXXTUT2.Size = New System.Drawing.Size(191, 28)
        Me.flpXXTUT2.TabIndex = 2
        '
        'cbxFGTUT2
        '
        Me.cbxFGTUT2.AutoSize = True
        Me.cbxFGTUT2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxFGTUT2.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.cbxFGTUT2.Location = New System.Drawing.Point(0, 3)
        Me.cbxFGTUT2.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.cbxFGTUT2.Name = "cbxFGTUT2"
        Me.cbxFGTUT2.Size = New System.Drawing.Size(58, 22)
        Me.cbxFGTUT2.TabIndex = 0
        Me.cbxFGTUT2.Text = "通知2"
        Me.cbxFGTUT2.UseVisualStyleBackColor = True
        '
        'lblDTTUT2_L
        '
        Me.lblDTTUT2_L.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDTTUT2_L.AutoSize = True
        Me.lblDTTUT2_L.Location = New System.Drawing.Point(69, 0)
        Me.lblDTTUT2_L.Margin = New System.Windows.Forms.Padding(8, 0, 4, 0)
        Me.lblDTTUT2_L.Name = "lblDTTUT2_L"
        Me.lblDTTUT2_L.Size = New System.Drawing.Size(44, 28)
        Me.lblDTTUT2_L.TabIndex = 1
        Me.lblDTTUT2_L.Text = "開始の"
        Me.lblDTTUT2_L.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDTTUT2
        '
        Me.txbDTTUT2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txbDTTUT2.Location = New System.Drawing.Point(118, 1)
        Me.txbDTTUT2.Margin = New System.Windows.Forms.Padding(1)
        Me.txbDTTUT2.MaxLength = 2
        Me.txbDTTUT2.Name = "txbDTTUT2"
        Me.txbDTTUT2.Size = New System.Drawing.Size(32, 25)
        Me.txbDTTUT2.TabIndex = 2
        Me.txbDTTUT2.Text = "99"
        Me.txbDTTUT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDTTUT2_R
        '
        Me.lblDTTUT2_R.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDTTUT2_R.AutoSize = True
        Me.lblDTTUT2_R.Location = New System.Drawing.Point(159, 0)
        Me.lblDTTUT2_R.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.lblDTTUT2_R.Name = "lblDTTUT2_R"
        Me.lblDTTUT2_R.Size = New System.Drawing.Size(32, 28)
        Me.lblDTTUT2_R.TabIndex = 3
        Me.lblDTTUT2_R.Text = "分前"
        Me.lblDTTUT2_R.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flpXXTUT1
        '
        Me.flpXXTUT1.AutoSize = True
        Me.flpXXTUT1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpXXTUT1.Controls.Add(Me.cbxFGTUT1)
        Me.flpXXTUT1.Controls.Add(Me.lblDTTUT1_L)
        Me.flpXXTUT1.Controls.Add(Me.txbDTTUT1)
        Me.flpXXTUT1.Controls.Add(Me.lblDTTUT1_R)
        Me.flpXXTUT1.Location = New System.Drawing.Point(40, 34)
        Me.flpXXTUT1.Margin = New System.Windows.Forms.Padding(40, 0, 40, 0)
        Me.flpXXTUT1.Name = "flpXXTUT1"
        Me.flpXXTUT1.Size = New System.Drawing.Size(191, 28)
        Me.flpXXTUT1.TabIndex = 1
        '
        'cbxFGTUT1
        '
        Me.cbxFGTUT1.AutoSize = True
        Me.cbxFGTUT1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxFGTUT1.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.cbxFGTUT1.Location = New System.Drawing.Point(0, 3)
        Me.cbxFGTUT1.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.cbxFGTUT1.Name = "cbxFGTUT1"
        Me.cbxFGTUT1.Size = New System.Drawing.Size(58, 22)
        Me.cbxFGTUT1.TabIndex = 0
        Me.cbxFGTUT1.Text = "通知1"
        Me.cbxFGTUT1.UseVisualStyleBackColor = True
        '
        'lblDTTUT1_L
        '
        Me.lblDTTUT1_L.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDTTUT1_L.AutoSize = True
        Me.lblDTTUT1_L.Location = New System.Drawing.Point(69, 0)
        Me.lblDTTUT1_L.Margin = New System.Windows.Forms.Padding(8, 0, 4, 0)
        Me.lblDTTUT1_L.Name = "lblDTTUT1_L"
        Me.lblDTTUT1_L.Size = New System.Drawing.Size(44, 28)
        Me.lblDTTUT1_L.TabIndex = 1
        Me.lblDTTUT1_L.Text = "開始の"
        Me.lblDTTUT1_L.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDTTUT1
        '
        Me.txbDTTUT1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txbDTTUT1.Location = New System.Drawing.Point(118, 1)
        Me.txbDTTUT1.Margin = New System.Windows.Forms.Padding(1)
        Me.txbDTTUT1.MaxLength = 2
        Me.txbDTTUT1.Name = "txbDTTUT1"
        Me.txbDTTUT1.Size = New System.Drawing.Size(32, 25)
        Me.txbDTTUT1.TabIndex = 2
        Me.txbDTTUT1.Text = "99"
        Me.txbDTTUT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDTTUT1_R
        '
        Me.lblDTTUT1_R.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDTTUT1_R.AutoSize = True
        Me.lblDTTUT1_R.Location = New System.Drawing.Point(159, 0)
        Me.lblDTTUT1_R.Margin = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.lblDTTUT1_R.Name = "lblDTTUT1_R"
        Me.lblDTTUT1_R.Size = New System.Drawing.Size(32, 28)
        Me.lblDTTUT1_R.TabIndex = 3
        Me.lblDTTUT1_R.Text = "分前"
        Me.lblDTTUT1_R.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flpRMIND
        '
        Me.flpRMIND.AutoSize = True
        Me.flpRMIND.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpRMIND.Controls.Add(Me.rbnRMIND_1)
        Me.flpRMIND.Controls.Add(Me.rbnRMIND_0)
        Me.flpRMIND.Location = New System.Drawing.Point(20, 0)
        Me.flpRMIND.Margin = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.flpRMIND.Name = "flpRMIND"
        Me.flpRMIND.Size = New System.Drawing.Size(184, 28)
        Me.flpRMIND.TabIndex = 0
        '
        'rbnRMIND_1
        '
        Me.rbnRMIND_1.AutoSize = True
        Me.rbnRMIND_1.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.rbnRMIND_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnRMIND_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnRMIND_1.Name = "rbnRMIND_1"
        Me.rbnRMIND_1.Size = New System.Drawing.Size(74, 22)
        Me.rbnRMIND_1.TabIndex = 0
        Me.rbnRMIND_1.TabStop = True
        Me.rbnRMIND_1.Text = "使用する"
        Me.rbnRMIND_1.UseVisualStyleBackColor = True
        '
        'rbnRMIND_0
        '
        Me.rbnRMIND_0.AutoSize = True
        Me.rbnRMIND_0.Location = New System.Drawing.Point(92, 3)
        Me.rbnRMIND_0.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnRMIND_0.Name = "rbnRMIND_0"
        Me.rbnRMIND_0.Size = New System.Drawing.Size(86, 22)
        Me.rbnRMIND_0.TabIndex = 1
        Me.rbnRMIND_0.TabStop = True
        Me.rbnRMIND_0.Text = "使用しない"
        Me.rbnRMIND_0.UseVisualStyleBackColor = True
        '
        'tbp04_SML
        '
        Me.tbp04_SML.Controls.Add(Me.pnl04_SML)
        Me.tbp04_SML.Location = New System.Drawing.Point(4, 27)
        Me.tbp04_SML.Name = "tbp04_SML"
        Me.tbp04_SML.Size = New System.Drawing.Size(528, 388)
        Me.tbp04_SML.TabIndex = 3
        Me.tbp04_SML.Text = "ショートメール"
        Me.tbp04_SML.UseVisualStyleBackColor = True
        '
        'pnl04_SML
        '
        Me.pnl04_SML.Controls.Add(Me.gbx04_SML_01)
        Me.pnl04_SML.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl04_SML.Location = New System.Drawing.Point(0, 0)
        Me.pnl04_SML.Name = "pnl04_SML"
        Me.pnl04_SML.Size = New System.Drawing.Size(528, 388)
        Me.pnl04_SML.TabIndex = 0
        '
        'gbx04_SML_01
        '
        Me.gbx04_SML_01.AutoSize = True
        Me.gbx04_SML_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx04_SML_01.Controls.Add(Me.tlp04_SML_01)
        Me.gbx04_SML_01.Location = New System.Drawing.Point(10, 5)
        Me.gbx04_SML_01.Name = "gbx04_SML_01"
        Me.gbx04_SML_01.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.gbx04_SML_01.Size = New System.Drawing.Size(230, 55)
        Me.gbx04_SML_01.TabIndex = 0
        Me.gbx04_SML_01.TabStop = False
        Me.gbx04_SML_01.Text = "未読通知"
        '
        'tlp04_SML_01
        '
        Me.tlp04_SML_01.AutoSize = True
        Me.tlp04_SML_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp04_SML_01.ColumnCount = 1
        Me.tlp04_SML_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp04_SML_01.Controls.Add(Me.flpSMAIL, 0, 0)
        Me.tlp04_SML_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp04_SML_01.Location = New System.Drawing.Point(3, 21)
        Me.tlp04_SML_01.Name = "tlp04_SML_01"
        Me.tlp04_SML_01.RowCount = 1
        Me.tlp04_SML_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp04_SML_01.Size = New System.Drawing.Size(224, 28)
        Me.tlp04_SML_01.TabIndex = 0
        '
        'flpSMAIL
        '
        Me.flpSMAIL.AutoSize = True
        Me.flpSMAIL.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpSMAIL.Controls.Add(Me.rbnSMAIL_1)
        Me.flpSMAIL.Controls.Add(Me.rbnSMAIL_0)
        Me.flpSMAIL.Location = New System.Drawing.Point(20, 0)
        Me.flpSMAIL.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.flpSMAIL.Name = "flpSMAIL"
        Me.flpSMAIL.Size = New System.Drawing.Size(184, 28)
        Me.flpSMAIL.TabIndex = 0
        '
        'rbnSMAIL_1
        '
        Me.rbnSMAIL_1.AutoSize = True
        Me.rbnSMAIL_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnSMAIL_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnSMAIL_1.Name = "rbnSMAIL_1"
        Me.rbnSMAIL_1.Size = New System.Drawing.Size(74, 22)
        Me.rbnSMAIL_1.TabIndex = 0
        Me.rbnSMAIL_1.TabStop = True
        Me.rbnSMAIL_1.Text = "使用する"
        Me.rbnSMAIL_1.UseVisualStyleBackColor = True
        '
        'rbnSMAIL_0
        '
        Me.rbnSMAIL_0.AutoSize = True
        Me.rbnSMAIL_0.Location = New System.Drawing.Point(92, 3)
        Me.rbnSMAIL_0.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnSMAIL_0.Name = "rbnSMAIL_0"
        Me.rbnSMAIL_0.Size = New System.Drawing.Size(86, 22)
        Me.rbnSMAIL_0.TabIndex = 1
        Me.rbnSMAIL_0.TabStop = True
        Me.rbnSMAIL_0.Text = "使用しない"
        Me.rbnSMAIL_0.UseVisualStyleBackColor = True
        '
        'tbp05_CRC
        '
        Me.tbp05_CRC.Controls.Add(Me.pnl05_CRC)
        Me.tbp05_CRC.Location = New System.Drawing.Point(4, 27)
        Me.tbp05_CRC.Name = "tbp05_CRC"
        Me.tbp05_CRC.Size = New System.Drawing.Size(528, 388)
        Me.tbp05_CRC.TabIndex = 4
        Me.tbp05_CRC.Text = "回覧板"
        Me.tbp05_CRC.UseVisualStyleBackColor = True
        '
        'pnl05_CRC
        '
        Me.pnl05_CRC.Controls.Add(Me.gbx05_CRC_01)
        Me.pnl05_CRC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl05_CRC.Location = New System.Drawing.Point(0, 0)
        Me.pnl05_CRC.Name = "pnl05_CRC"
        Me.pnl05_CRC.Size = New System.Drawing.Size(528, 388)
        Me.pnl05_CRC.TabIndex = 0
        '
        'gbx05_CRC_01
        '
        Me.gbx05_CRC_01.AutoSize = True
        Me.gbx05_CRC_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx05_CRC_01.Controls.Add(Me.tlp05_CRC_01)
        Me.gbx05_CRC_01.Location = New System.Drawing.Point(10, 5)
        Me.gbx05_CRC_01.Name = "gbx05_CRC_01"
        Me.gbx05_CRC_01.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.gbx05_CRC_01.Size = New System.Drawing.Size(230, 55)
        Me.gbx05_CRC_01.TabIndex = 0
        Me.gbx05_CRC_01.TabStop = False
        Me.gbx05_CRC_01.Text = "未読通知"
        '
        'tlp05_CRC_01
        '
        Me.tlp05_CRC_01.AutoSize = True
        Me.tlp05_CRC_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp05_CRC_01.ColumnCount = 1
        Me.tlp05_CRC_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp05_CRC_01.Controls.Add(Me.flpKAIRA, 0, 0)
        Me.tlp05_CRC_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp05_CRC_01.Location = New System.Drawing.Point(3, 21)
        Me.tlp05_CRC_01.Name = "tlp05_CRC_01"
        Me.tlp05_CRC_01.RowCount = 1
        Me.tlp05_CRC_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp05_CRC_01.Size = New System.Drawing.Size(224, 28)
        Me.tlp05_CRC_01.TabIndex = 0
        '
        'flpKAIRA
        '
        Me.flpKAIRA.AutoSize = True
        Me.flpKAIRA.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpKAIRA.Controls.Add(Me.rbnKAIRA_1)
        Me.flpKAIRA.Controls.Add(Me.rbnKAIRA_0)
        Me.flpKAIRA.Location = New System.Drawing.Point(20, 0)
        Me.flpKAIRA.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.flpKAIRA.Name = "flpKAIRA"
        Me.flpKAIRA.Size = New System.Drawing.Size(184, 28)
        Me.flpKAIRA.TabIndex = 0
        '
        'rbnKAIRA_1
        '
        Me.rbnKAIRA_1.AutoSize = True
        Me.rbnKAIRA_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnKAIRA_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKAIRA_1.Name = "rbnKAIRA_1"
        Me.rbnKAIRA_1.Size = New System.Drawing.Size(74, 22)
        Me.rbnKAIRA_1.TabIndex = 0
        Me.rbnKAIRA_1.TabStop = True
        Me.rbnKAIRA_1.Text = "使用する"
        Me.rbnKAIRA_1.UseVisualStyleBackColor = True
        '
        'rbnKAIRA_0
        '
        Me.rbnKAIRA_0.AutoSize = True
        Me.rbnKAIRA_0.Location = New System.Drawing.Point(92, 3)
        Me.rbnKAIRA_0.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKAIRA_0.Name = "rbnKAIRA_0"
        Me.rbnKAIRA_0.Size = New System.Drawing.Size(86, 22)
        Me.rbnKAIRA_0.TabIndex = 1
        Me.rbnKAIRA_0.TabStop = True
        Me.rbnKAIRA_0.Text = "使用しない"
        Me.rbnKAIRA_0.UseVisualStyleBackColor = True
        '
        'tbp06_BBS
        '
        Me.tbp06_BBS.Controls.Add(Me.pnl06_BBS)
        Me.tbp06_BBS.Location = New System.Drawing.Point(4, 27)
        Me.tbp06_BBS.Name = "tbp06_BBS"
        Me.tbp06_BBS.Size = New System.Drawing.Size(528, 388)
        Me.tbp06_BBS.TabIndex = 5
        Me.tbp06_BBS.Text = "掲示板"
        Me.tbp06_BBS.UseVisualStyleBackColor = True
        '
        'pnl06_BBS
        '
        Me.pnl06_BBS.Controls.Add(Me.gbx06_BBS_01)
        Me.pnl06_BBS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl06_BBS.Location = New System.Drawing.Point(0, 0)
        Me.pnl06_BBS.Name = "pnl06_BBS"
        Me.pnl06_BBS.Size = New System.Drawing.Size(528, 388)
        Me.pnl06_BBS.TabIndex = 0
        '
        'gbx06_BBS_01
        '
        Me.gbx06_BBS_01.AutoSize = True
        Me.gbx06_BBS_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx06_BBS_01.Controls.Add(Me.tlp06_BBS_01)
        Me.gbx06_BBS_01.Location = New System.Drawing.Point(10, 5)
        Me.gbx06_BBS_01.Name = "gbx06_BBS_01"
        Me.gbx06_BBS_01.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.gbx06_BBS_01.Size = New System.Drawing.Size(230, 55)
        Me.gbx06_BBS_01.TabIndex = 0
        Me.gbx06_BBS_01.TabStop = False
        Me.gbx06_BBS_01.Text = "未読通知"
        '
        'tlp06_BBS_01
        '
        Me.tlp06_BBS_01.AutoSize = True
        Me.tlp06_BBS_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp06_BBS_01.ColumnCount = 1
        Me.tlp06_BBS_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp06_BBS_01.Controls.Add(Me.flpKEIJI, 0, 0)
        Me.tlp06_BBS_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp06_BBS_01.Location = New System.Drawing.Point(3, 21)
        Me.tlp06_BBS_01.Name = "tlp06_BBS_01"
        Me.tlp06_BBS_01.RowCount = 1
        Me.tlp06_BBS_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp06_BBS_01.Size = New System.Drawing.Size(224, 28)
        Me.tlp06_BBS_01.TabIndex = 0
        '
        'flpKEIJI
        '
        Me.flpKEIJI.AutoSize = True
        Me.flpKEIJI.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpKEIJI.Controls.Add(Me.rbnKEIJI_1)
        Me.flpKEIJI.Controls.Add(Me.rbnKEIJI_0)
        Me.flpKEIJI.Location = New System.Drawing.Point(20, 0)
        Me.flpKEIJI.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.flpKEIJI.Name = "flpKEIJI"
        Me.flpKEIJI.Size = New System.Drawing.Size(184, 28)
        Me.flpKEIJI.TabIndex = 0
        '
        'rbnKEIJI_1
        '
        Me.rbnKEIJI_1.AutoSize = True
        Me.rbnKEIJI_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnKEIJI_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKEIJI_1.Name = "rbnKEIJI_1"
        Me.rbnKEIJI_1.Size = New System.Drawing.Size(74, 22)
        Me.rbnKEIJI_1.TabIndex = 0
        Me.rbnKEIJI_1.TabStop = True
        Me.rbnKEIJI_1.Text = "使用する"
        Me.rbnKEIJI_1.UseVisualStyleBackColor = True
        '
        'rbnKEIJI_0
        '
        Me.rbnKEIJI_0.AutoSize = True
        Me.rbnKEIJI_0.Location = New System.Drawing.Point(92, 3)
        Me.rbnKEIJI_0.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnKEIJI_0.Name = "rbnKEIJI_0"
        Me.rbnKEIJI_0.Size = New System.Drawing.Size(86, 22)
        Me.rbnKEIJI_0.TabIndex = 1
        Me.rbnKEIJI_0.TabStop = True
        Me.rbnKEIJI_0.Text = "使用しない"
        Me.rbnKEIJI_0.UseVisualStyleBackColor = True
        '
        'tbp07_RNG
        '
        Me.tbp07_RNG.Controls.Add(Me.pnl07_RNG)
        Me.tbp07_RNG.Location = New System.Drawing.Point(4, 27)
        Me.tbp07_RNG.Name = "tbp07_RNG"
        Me.tbp07_RNG.Size = New System.Drawing.Size(528, 388)
        Me.tbp07_RNG.TabIndex = 6
        Me.tbp07_RNG.Text = "稟議"
        Me.tbp07_RNG.UseVisualStyleBackColor = True
        '
        'pnl07_RNG
        '
        Me.pnl07_RNG.Controls.Add(Me.gbx07_RNG_01)
        Me.pnl07_RNG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl07_RNG.Location = New System.Drawing.Point(0, 0)
        Me.pnl07_RNG.Name = "pnl07_RNG"
        Me.pnl07_RNG.Size = New System.Drawing.Size(528, 388)
        Me.pnl07_RNG.TabIndex = 0
        '
        'gbx07_RNG_01
        '
        Me.gbx07_RNG_01.AutoSize = True
        Me.gbx07_RNG_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx07_RNG_01.Controls.Add(Me.tlp07_RNG_01)
        Me.gbx07_RNG_01.Location = New System.Drawing.Point(10, 5)
        Me.gbx07_RNG_01.Name = "gbx07_RNG_01"
        Me.gbx07_RNG_01.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.gbx07_RNG_01.Size = New System.Drawing.Size(230, 55)
        Me.gbx07_RNG_01.TabIndex = 0
        Me.gbx07_RNG_01.TabStop = False
        Me.gbx07_RNG_01.Text = "未読通知"
        '
        'tlp07_RNG_01
        '
        Me.tlp07_RNG_01.AutoSize = True
        Me.tlp07_RNG_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp07_RNG_01.ColumnCount = 1
        Me.tlp07_RNG_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp07_RNG_01.Controls.Add(Me.flpRINGI, 0, 0)
        Me.tlp07_RNG_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp07_RNG_01.Location = New System.Drawing.Point(3, 21)
        Me.tlp07_RNG_01.Name = "tlp07_RNG_01"
        Me.tlp07_RNG_01.RowCount = 1
        Me.tlp07_RNG_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp07_RNG_01.Size = New System.Drawing.Size(224, 28)
        Me.tlp07_RNG_01.TabIndex = 0
        '
        'flpRINGI
        '
        Me.flpRINGI.AutoSize = True
        Me.flpRINGI.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpRINGI.Controls.Add(Me.rbnRINGI_1)
        Me.flpRINGI.Controls.Add(Me.rbnRINGI_0)
        Me.flpRINGI.Location = New System.Drawing.Point(20, 0)
        Me.flpRINGI.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.flpRINGI.Name = "flpRINGI"
        Me.flpRINGI.Size = New System.Drawing.Size(184, 28)
        Me.flpRINGI.TabIndex = 0
        '
        'rbnRINGI_1
        '
        Me.rbnRINGI_1.AutoSize = True
        Me.rbnRINGI_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnRINGI_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnRINGI_1.Name = "rbnRINGI_1"
        Me.rbnRINGI_1.Size = New System.Drawing.Size(74, 22)
        Me.rbnRINGI_1.TabIndex = 0
        Me.rbnRINGI_1.TabStop = True
        Me.rbnRINGI_1.Text = "使用する"
        Me.rbnRINGI_1.UseVisualStyleBackColor = True
        '
        'rbnRINGI_0
        '
        Me.rbnRINGI_0.AutoSize = True
        Me.rbnRINGI_0.Location = New System.Drawing.Point(92, 3)
        Me.rbnRINGI_0.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnRINGI_0.Name = "rbnRINGI_0"
        Me.rbnRINGI_0.Size = New System.Drawing.Size(86, 22)
        Me.rbnRINGI_0.TabIndex = 1
        Me.rbnRINGI_0.TabStop = True
        Me.rbnRINGI_0.Text = "使用しない"
        Me.rbnRINGI_0.UseVisualStyleBackColor = True
        '
        'tbp08_WML
        '
        Me.tbp08_WML.Controls.Add(Me.pnl08_WML)
        Me.tbp08_WML.Location = New System.Drawing.Point(4, 27)
        Me.tbp08_WML.Name = "tbp08_WML"
        Me.tbp08_WML.Size = New System.Drawing.Size(528, 388)
        Me.tbp08_WML.TabIndex = 7
        Me.tbp08_WML.Text = "WEBメール"
        Me.tbp08_WML.UseVisualStyleBackColor = True
        '
        'pnl08_WML
        '
        Me.pnl08_WML.Controls.Add(Me.gbx08_WML_01)
        Me.pnl08_WML.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl08_WML.Location = New System.Drawing.Point(0, 0)
        Me.pnl08_WML.Name = "pnl08_WML"
        Me.pnl08_WML.Size = New System.Drawing.Size(528, 388)
        Me.pnl08_WML.TabIndex = 0
        '
        'gbx08_WML_01
        '
        Me.gbx08_WML_01.AutoSize = True
        Me.gbx08_WML_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx08_WML_01.Controls.Add(Me.tlp08_WML_01)
        Me.gbx08_WML_01.Location = New System.Drawing.Point(10, 5)
        Me.gbx08_WML_01.Name = "gbx08_WML_01"
        Me.gbx08_WML_01.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.gbx08_WML_01.Size = New System.Drawing.Size(506, 227)
        Me.gbx08_WML_01.TabIndex = 0
        Me.gbx08_WML_01.TabStop = False
        Me.gbx08_WML_01.Text = "未読通知"
        '
        'tlp08_WML_01
        '
        Me.tlp08_WML_01.AutoSize = True
        Me.tlp08_WML_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp08_WML_01.ColumnCount = 3
        Me.tlp08_WML_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp08_WML_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp08_WML_01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp08_WML_01.Controls.Add(Me.tlpWMAIL_Func, 1, 2)
        Me.tlp08_WML_01.Controls.Add(Me.btnRefreshList, 2, 0)
        Me.tlp08_WML_01.Controls.Add(Me.gbxUnNotice, 2, 2)
        Me.tlp08_WML_01.Controls.Add(Me.gbxNotice, 0, 2)
        Me.tlp08_WML_01.Controls.Add(Me.flpWMAIL, 0, 0)
        Me.tlp08_WML_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp08_WML_01.Location = New System.Drawing.Point(3, 21)
        Me.tlp08_WML_01.Name = "tlp08_WML_01"
        Me.tlp08_WML_01.RowCount = 3
        Me.tlp08_WML_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp08_WML_01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.tlp08_WML_01.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp08_WML_01.Size = New System.Drawing.Size(500, 200)
        Me.tlp08_WML_01.TabIndex = 0
        '
        'tlpWMAIL_Func
        '
        Me.tlpWMAIL_Func.AutoSize = True
        Me.tlpWMAIL_Func.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpWMAIL_Func.ColumnCount = 1
        Me.tlpWMAIL_Func.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpWMAIL_Func.Controls.Add(Me.btnNotice, 0, 0)
        Me.tlpWMAIL_Func.Controls.Add(Me.btnUnNotice, 0, 2)
        Me.tlpWMAIL_Func.Dock = System.Windows.Forms.DockStyle.Left
        Me.tlpWMAIL_Func.Location = New System.Drawing.Point(239, 34)
        Me.tlpWMAIL_Func.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpWMAIL_Func.Name = "tlpWMAIL_Func"
        Me.tlpWMAIL_Func.RowCount = 3
        Me.tlpWMAIL_Func.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpWMAIL_Func.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpWMAIL_Func.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpWMAIL_Func.Size = New System.Drawing.Size(40, 166)
        Me.tlpWMAIL_Func.TabIndex = 3
        '
        'btnNotice
        '
        Me.btnNotice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNotice.AutoSize = True
        Me.btnNotice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnNotice.Location = New System.Drawing.Point(6, 42)
        Me.btnNotice.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.btnNotice.Name = "btnNotice"
        Me.btnNotice.Size = New System.Drawing.Size(28, 28)
        Me.btnNotice.TabIndex = 0
        Me.btnNotice.Text = "<"
        Me.btnNotice.UseVisualStyleBackColor = True
        '
        'btnUnNotice
        '
        Me.btnUnNotice.AutoSize = True
        Me.btnUnNotice.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnUnNotice.Location = New System.Drawing.Point(6, 96)
        Me.btnUnNotice.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.btnUnNotice.Name = "btnUnNotice"
        Me.btnUnNotice.Size = New System.Drawing.Size(28, 28)
        Me.btnUnNotice.TabIndex = 1
        Me.btnUnNotice.Text = ">"
        Me.btnUnNotice.UseVisualStyleBackColor = True
        '
        'btnRefreshList
        '
        Me.btnRefreshList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshList.AutoSize = True
        Me.btnRefreshList.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnRefreshList.Image = My.Resources.Resources.icon_test
        Me.btnRefreshList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefreshList.Location = New System.Drawing.Point(327, 0)
        Me.btnRefreshList.Margin = New System.Windows.Forms.Padding(3, 0, 16, 0)
        Me.btnRefreshList.Name = "btnRefreshList"
        Me.btnRefreshList.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.btnRefreshList.Size = New System.Drawing.Size(157, 28)
        Me.btnRefreshList.TabIndex = 1
        Me.btnRefreshList.TabStop = False
        Me.btnRefreshList.Text = "アカウント一覧を取得"
        Me.btnRefreshList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRefreshList.UseVisualStyleBackColor = True
        '
        'gbxUnNotice
        '
        Me.gbxUnNotice.Controls.Add(Me.lbxUnNotice)
        Me.gbxUnNotice.Location = New System.Drawing.Point(282, 37)
        Me.gbxUnNotice.Margin = New System.Windows.Forms.Padding(3, 3, 16, 3)
        Me.gbxUnNotice.Name = "gbxUnNotice"
        Me.gbxUnNotice.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.gbxUnNotice.Size = New System.Drawing.Size(202, 160)
        Me.gbxUnNotice.TabIndex = 4
        Me.gbxUnNotice.TabStop = False
        Me.gbxUnNotice.Text = "非通知アカウント"
        '
        'lbxUnNotice
        '
        Me.lbxUnNotice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbxUnNotice.FormattingEnabled = True
        Me.lbxUnNotice.ItemHeight = 18
        Me.lbxUnNotice.Location = New System.Drawing.Point(6, 21)
        Me.lbxUnNotice.Name = "lbxUnNotice"
        Me.lbxUnNotice.ScrollAlwaysVisible = True
        Me.lbxUnNotice.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbxUnNotice.Size = New System.Drawing.Size(190, 133)
        Me.lbxUnNotice.TabIndex = 0
        '
        'gbxNotice
        '
        Me.gbxNotice.Controls.Add(Me.lbxNotice)
        Me.gbxNotice.Location = New System.Drawing.Point(34, 37)
        Me.gbxNotice.Margin = New System.Windows.Forms.Padding(34, 3, 3, 3)
        Me.gbxNotice.Name = "gbxNotice"
        Me.gbxNotice.Padding = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.gbxNotice.Size = New System.Drawing.Size(202, 160)
        Me.gbxNotice.TabIndex = 2
        Me.gbxNotice.TabStop = False
        Me.gbxNotice.Text = "通知アカウント"
        '
        'lbxNotice
        '
        Me.lbxNotice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbxNotice.FormattingEnabled = True
        Me.lbxNotice.ItemHeight = 18
        Me.lbxNotice.Items.AddRange(New Object() {"a", "b", "c", "d", "e", "f", "g"})
        Me.lbxNotice.Location = New System.Drawing.Point(6, 21)
        Me.lbxNotice.Name = "lbxNotice"
        Me.lbxNotice.ScrollAlwaysVisible = True
        Me.lbxNotice.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbxNotice.Size = New System.Drawing.Size(190, 133)
        Me.lbxNotice.TabIndex = 0
        '
        'flpWMAIL
        '
        Me.flpWMAIL.AutoSize = True
        Me.flpWMAIL.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlp08_WML_01.SetColumnSpan(Me.flpWMAIL, 2)
        Me.flpWMAIL.Controls.Add(Me.rbnWMAIL_1)
        Me.flpWMAIL.Controls.Add(Me.rbnWMAIL_0)
        Me.flpWMAIL.Location = New System.Drawing.Point(20, 0)
        Me.flpWMAIL.Margin = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.flpWMAIL.Name = "flpWMAIL"
        Me.flpWMAIL.Size = New System.Drawing.Size(184, 28)
        Me.flpWMAIL.TabIndex = 0
        '
        'rbnWMAIL_1
        '
        Me.rbnWMAIL_1.AutoSize = True
        Me.rbnWMAIL_1.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.rbnWMAIL_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnWMAIL_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnWMAIL_1.Name = "rbnWMAIL_1"
        Me.rbnWMAIL_1.Size = New System.Drawing.Size(74, 22)
        Me.rbnWMAIL_1.TabIndex = 0
        Me.rbnWMAIL_1.TabStop = True
        Me.rbnWMAIL_1.Text = "使用する"
        Me.rbnWMAIL_1.UseVisualStyleBackColor = True
        '
        'rbnWMAIL_0
        '
        Me.rbnWMAIL_0.AutoSize = True
        Me.rbnWMAIL_0.Location = New System.Drawing.Point(92, 3)
        Me.rbnWMAIL_0.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnWMAIL_0.Name = "rbnWMAIL_0"
        Me.rbnWMAIL_0.Size = New System.Drawing.Size(86, 22)
        Me.rbnWMAIL_0.TabIndex = 1
        Me.rbnWMAIL_0.TabStop = True
        Me.rbnWMAIL_0.Text = "使用しない"
        Me.rbnWMAIL_0.UseVisualStyleBackColor = True
        '
        'tbp09_FIL
        '
        Me.tbp09_FIL.Controls.Add(Me.pnl09_FIL)
        Me.tbp09_FIL.Location = New System.Drawing.Point(4, 27)
        Me.tbp09_FIL.Name = "tbp09_FIL"
        Me.tbp09_FIL.Size = New System.Drawing.Size(528, 388)
        Me.tbp09_FIL.TabIndex = 8
        Me.tbp09_FIL.Text = "ファイル管理"
        Me.tbp09_FIL.UseVisualStyleBackColor = True
        '
        'pnl09_FIL
        '
        Me.pnl09_FIL.Controls.Add(Me.btnFileManager)
        Me.pnl09_FIL.Controls.Add(Me.gbx09_FIL_01)
        Me.pnl09_FIL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl09_FIL.Location = New System.Drawing.Point(0, 0)
        Me.pnl09_FIL.Name = "pnl09_FIL"
        Me.pnl09_FIL.Size = New System.Drawing.Size(528, 388)
        Me.pnl09_FIL.TabIndex = 0
        '
        'btnFileManager
        '
        Me.btnFileManager.AutoSize = True
        Me.btnFileManager.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnFileManager.Image = My.Resources.Resources.icon_filekanri
        Me.btnFileManager.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFileManager.Location = New System.Drawing.Point(315, 41)
        Me.btnFileManager.Margin = New System.Windows.Forms.Padding(1)
        Me.btnFileManager.Name = "btnFileManager"
        Me.btnFileManager.Padding = New System.Windows.Forms.Padding(6, 4, 2, 4)
        Me.btnFileManager.Size = New System.Drawing.Size(193, 49)
        Me.btnFileManager.TabIndex = 2
        Me.btnFileManager.Text = "ファイルマネージャ起動"
        Me.btnFileManager.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnFileManager.UseVisualStyleBackColor = True
        '
        'gbx09_FIL_01
        '
        Me.gbx09_FIL_01.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbx09_FIL_01.Controls.Add(Me.rbnFGDSD_FIL_0)
        Me.gbx09_FIL_01.Controls.Add(Me.rbnFGDSD_FIL_1)
        Me.gbx09_FIL_01.Controls.Add(Me.gbxFGDSD_FIL_0)
        Me.gbx09_FIL_01.Location = New System.Drawing.Point(10, 5)
        Me.gbx09_FIL_01.Name = "gbx09_FIL_01"
        Me.gbx09_FIL_01.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.gbx09_FIL_01.Size = New System.Drawing.Size(286, 120)
        Me.gbx09_FIL_01.TabIndex = 0
        Me.gbx09_FIL_01.TabStop = False
        Me.gbx09_FIL_01.Text = "ファイル更新通知"
        '
        'rbnFGDSD_FIL_0
        '
        Me.rbnFGDSD_FIL_0.AutoSize = True
        Me.rbnFGDSD_FIL_0.Direction = Telsalia.LibraryCR.RelayDirection.LeftToRight
        Me.rbnFGDSD_FIL_0.Location = New System.Drawing.Point(115, 24)
        Me.rbnFGDSD_FIL_0.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnFGDSD_FIL_0.Name = "rbnFGDSD_FIL_0"
        Me.rbnFGDSD_FIL_0.Size = New System.Drawing.Size(86, 22)
        Me.rbnFGDSD_FIL_0.TabIndex = 1
        Me.rbnFGDSD_FIL_0.TabStop = True
        Me.rbnFGDSD_FIL_0.Text = "表示しない"
        Me.rbnFGDSD_FIL_0.UseVisualStyleBackColor = True
        '
        'rbnFGDSD_FIL_1
        '
        Me.rbnFGDSD_FIL_1.AutoSize = True
        Me.rbnFGDSD_FIL_1.Location = New System.Drawing.Point(29, 24)
        Me.rbnFGDSD_FIL_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.rbnFGDSD_FIL_1.Name = "rbnFGDSD_FIL_1"
        Me.rbnFGDSD_FIL_1.Size = New System.Drawing.Size(74, 22)
        Me.rbnFGDSD_FIL_1.TabIndex = 0
        Me.rbnFGDSD_FIL_1.TabStop = True
        Me.rbnFGDSD_FIL_1.Text = "表示する"
        Me.rbnFGDSD_FIL_1.UseVisualStyleBackColor = True
        '
        'gbxFGDSD_FIL_0
        '
        Me.gbxFGDSD_FIL_0.AutoSize = True
        Me.gbxFGDSD_FIL_0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gbxFGDSD_FIL_0.Controls.Add(Me.flpFGUPD_FIL)
        Me.gbxFGDSD_FIL_0.Location = New System.Drawing.Point(120, 27)
        Me.gbxFGDSD_FIL_0.Name = "gbxFGDSD_FIL_0"
        Me.gbxFGDSD_FIL_0.Padding = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.gbxFGDSD_FIL_0.Size = New System.Drawing.Size(140, 79)
        Me.gbxFGDSD_FIL_0.TabIndex = 2
        Me.gbxFGDSD_FIL_0.TabStop = False
        '
        'flpFGUPD_FIL
        '
        Me.flpFGUPD_FIL.AutoSize = True
        Me.flpFGUPD_FIL.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.flpFGUPD_FIL.Controls.Add(Me.rbnFGUPD_FIL_1)
        Me.flpFGUPD_FIL.Controls.Add(Me.rbnFGUPD_FIL_0)
        Me.flpFGUPD_FIL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpFGUPD_FIL.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpFGUPD_FIL.Location = New System.Drawing.Point(3, 21)
        Me.flpFGUPD_FIL.Name = "flpFGUPD_FIL"
        Me.flpFGUPD_FIL.Size = New System.Drawing.Size(134, 52)
        Me.flpFGUPD_FIL.TabIndex = 0
        '
        'rbnFGUPD_FIL_1
        '
        Me.rbnFGUPD_FIL_1.AutoSize = True
        Me.rbnFGUPD_FIL_1.Location = New System.Drawing.Point(6, 3)
        Me.rbnFGUPD_FIL_1.Margin = New System.Windows.Forms.Padding(6, 3, 6, 1)
        Me.rbnFGUPD_FIL_1.Name = "rbnFGUPD_FIL_1"
        Me.rbnFGUPD_FIL_1.Size = New System.Drawing.Size(122, 22)
        Me.rbnFGUPD_FIL_1.TabIndex = 0
        Me.rbnFGUPD_FIL_1.TabStop = True
        Me.rbnFGUPD_FIL_1.Text = "自動的に更新する"
        Me.rbnFGUPD_FIL_1.UseVisualStyleBackColor = True
        '
        'rbnFGUPD_FIL_0
        '
        Me.rbnFGUPD_FIL_0.AutoSize = True
        Me.rbnFGUPD_FIL_0.Location = New System.Drawing.Point(6, 27)
        Me.rbnFGUPD_FIL_0.Margin = New System.Windows.Forms.Padding(6, 1, 6, 3)
        Me.rbnFGUPD_FIL_0.Name = "rbnFGUPD_FIL_0"
        Me.rbnFGUPD_FIL_0.Size = New System.Drawing.Size(86, 22)
        Me.rbnFGUPD_FIL_0.TabIndex = 1
        Me.rbnFGUPD_FIL_0.TabStop = True
        Me.rbnFGUPD_FIL_0.Text = "更新しない"
        Me.rbnFGUPD_FIL_0.UseVisualStyleBackColor = True
        '
        'pbxTitle
        '
        Me.pbxTitle.Image = My.Resources.Resources.CrossRide_Logo_s
        Me.pbxTitle.Location = New System.Drawing.Point(12, 2)
        Me.pbxTitle.Name = "pbxTitle"
        Me.pbxTitle.Size = New System.Drawing.Size(370, 60)
        Me.pbxTitle.TabIndex = 1
        Me.pbxTitle.TabStop = False
        '
        'btn01_CMN
        '
        Me.btn01_CMN.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn01_CMN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn01_CMN.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn01_CMN.GradientPoint = 90.0!
        Me.btn01_CMN.Image = My.Resources.Resources.icon_kojin
        Me.btn01_CMN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn01_CMN.Location = New System.Drawing.Point(1, 1)
        Me.btn01_CMN.Margin = New System.Windows.Forms.Padding(1)
        Me.btn01_CMN.Name = "btn01_CMN"
        Me.btn01_CMN.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn01_CMN.Size = New System.Drawing.Size(142, 44)
        Me.btn01_CMN.TabIndex = 0
        Me.btn01_CMN.TabStop = False
        Me.btn01_CMN.Text = "基本設定"
        Me.btn01_CMN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn01_CMN.UseVisualStyleBackColor = False
        '
        'tlpMenu
        '
        Me.tlpMenu.AutoSize = True
        Me.tlpMenu.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tlpMenu.ColumnCount = 1
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMenu.Controls.Add(Me.btn09_FIL, 0, 8)
        Me.tlpMenu.Controls.Add(Me.btn08_WML, 0, 7)
        Me.tlpMenu.Controls.Add(Me.btn07_RNG, 0, 6)
        Me.tlpMenu.Controls.Add(Me.btn06_BBS, 0, 5)
        Me.tlpMenu.Controls.Add(Me.btn05_CRC, 0, 4)
        Me.tlpMenu.Controls.Add(Me.btn04_SML, 0, 3)
        Me.tlpMenu.Controls.Add(Me.btn03_SCH, 0, 2)
        Me.tlpMenu.Controls.Add(Me.btn02_ZAI, 0, 1)
        Me.tlpMenu.Controls.Add(Me.btn01_CMN, 0, 0)
        Me.tlpMenu.Location = New System.Drawing.Point(11, 69)
        Me.tlpMenu.Name = "tlpMenu"
        Me.tlpMenu.RowCount = 9
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMenu.Size = New System.Drawing.Size(144, 414)
        Me.tlpMenu.TabIndex = 0
        '
        'btn09_FIL
        '
        Me.btn09_FIL.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn09_FIL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn09_FIL.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn09_FIL.GradientPoint = 90.0!
        Me.btn09_FIL.Image = My.Resources.Resources.icon_filekanri
        Me.btn09_FIL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn09_FIL.Location = New System.Drawing.Point(1, 369)
        Me.btn09_FIL.Margin = New System.Windows.Forms.Padding(1)
        Me.btn09_FIL.Name = "btn09_FIL"
        Me.btn09_FIL.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn09_FIL.Size = New System.Drawing.Size(142, 44)
        Me.btn09_FIL.TabIndex = 8
        Me.btn09_FIL.TabStop = False
        Me.btn09_FIL.Text = "ファイル管理"
        Me.btn09_FIL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn09_FIL.UseVisualStyleBackColor = True
        '
        'btn08_WML
        '
        Me.btn08_WML.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn08_WML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn08_WML.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn08_WML.GradientPoint = 90.0!
        Me.btn08_WML.Image = My.Resources.Resources.icon_webmail
        Me.btn08_WML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn08_WML.Location = New System.Drawing.Point(1, 323)
        Me.btn08_WML.Margin = New System.Windows.Forms.Padding(1)
        Me.btn08_WML.Name = "btn08_WML"
        Me.btn08_WML.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn08_WML.Size = New System.Drawing.Size(142, 44)
        Me.btn08_WML.TabIndex = 7
        Me.btn08_WML.TabStop = False
        Me.btn08_WML.Text = "WEBメール"
        Me.btn08_WML.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn08_WML.UseVisualStyleBackColor = True
        '
        'btn07_RNG
        '
        Me.btn07_RNG.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn07_RNG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn07_RNG.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn07_RNG.GradientPoint = 90.0!
        Me.btn07_RNG.Image = My.Resources.Resources.icon_ringi
        Me.btn07_RNG.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn07_RNG.Location = New System.Drawing.Point(1, 277)
        Me.btn07_RNG.Margin = New System.Windows.Forms.Padding(1)
        Me.btn07_RNG.Name = "btn07_RNG"
        Me.btn07_RNG.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn07_RNG.Size = New System.Drawing.Size(142, 44)
        Me.btn07_RNG.TabIndex = 6
        Me.btn07_RNG.TabStop = False
        Me.btn07_RNG.Text = "稟議"
        Me.btn07_RNG.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn07_RNG.UseVisualStyleBackColor = True
        '
        'btn06_BBS
        '
        Me.btn06_BBS.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn06_BBS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn06_BBS.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn06_BBS.GradientPoint = 90.0!
        Me.btn06_BBS.Image = My.Resources.Resources.icon_bbs
        Me.btn06_BBS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn06_BBS.Location = New System.Drawing.Point(1, 231)
        Me.btn06_BBS.Margin = New System.Windows.Forms.Padding(1)
        Me.btn06_BBS.Name = "btn06_BBS"
        Me.btn06_BBS.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn06_BBS.Size = New System.Drawing.Size(142, 44)
        Me.btn06_BBS.TabIndex = 5
        Me.btn06_BBS.TabStop = False
        Me.btn06_BBS.Text = "掲示板"
        Me.btn06_BBS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn06_BBS.UseVisualStyleBackColor = True
        '
        'btn05_CRC
        '
        Me.btn05_CRC.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn05_CRC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn05_CRC.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn05_CRC.GradientPoint = 90.0!
        Me.btn05_CRC.Image = My.Resources.Resources.icon_circurlar
        Me.btn05_CRC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn05_CRC.Location = New System.Drawing.Point(1, 185)
        Me.btn05_CRC.Margin = New System.Windows.Forms.Padding(1)
        Me.btn05_CRC.Name = "btn05_CRC"
        Me.btn05_CRC.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn05_CRC.Size = New System.Drawing.Size(142, 44)
        Me.btn05_CRC.TabIndex = 4
        Me.btn05_CRC.TabStop = False
        Me.btn05_CRC.Text = "回覧板"
        Me.btn05_CRC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn05_CRC.UseVisualStyleBackColor = True
        '
        'btn04_SML
        '
        Me.btn04_SML.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn04_SML.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn04_SML.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn04_SML.GradientPoint = 90.0!
        Me.btn04_SML.Image = My.Resources.Resources.icon_smail
        Me.btn04_SML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn04_SML.Location = New System.Drawing.Point(1, 139)
        Me.btn04_SML.Margin = New System.Windows.Forms.Padding(1)
        Me.btn04_SML.Name = "btn04_SML"
        Me.btn04_SML.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn04_SML.Size = New System.Drawing.Size(142, 44)
        Me.btn04_SML.TabIndex = 3
        Me.btn04_SML.TabStop = False
        Me.btn04_SML.Text = "ショートメール"
        Me.btn04_SML.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn04_SML.UseVisualStyleBackColor = True
        '
        'btn03_SCH
        '
        Me.btn03_SCH.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn03_SCH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn03_SCH.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn03_SCH.GradientPoint = 90.0!
        Me.btn03_SCH.Image = My.Resources.Resources.icon_schedule
        Me.btn03_SCH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn03_SCH.Location = New System.Drawing.Point(1, 93)
        Me.btn03_SCH.Margin = New System.Windows.Forms.Padding(1)
        Me.btn03_SCH.Name = "btn03_SCH"
        Me.btn03_SCH.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn03_SCH.Size = New System.Drawing.Size(142, 44)
        Me.btn03_SCH.TabIndex = 2
        Me.btn03_SCH.TabStop = False
        Me.btn03_SCH.Text = "スケジュール"
        Me.btn03_SCH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn03_SCH.UseVisualStyleBackColor = True
        '
        'btn02_ZAI
        '
        Me.btn02_ZAI.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Azure
        Me.btn02_ZAI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn02_ZAI.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn02_ZAI.GradientPoint = 90.0!
        Me.btn02_ZAI.Image = My.Resources.Resources.icon_zaiseki
        Me.btn02_ZAI.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn02_ZAI.Location = New System.Drawing.Point(1, 47)
        Me.btn02_ZAI.Margin = New System.Windows.Forms.Padding(1)
        Me.btn02_ZAI.Name = "btn02_ZAI"
        Me.btn02_ZAI.SelectedGradientColorTo = System.Drawing.Color.RoyalBlue
        Me.btn02_ZAI.Size = New System.Drawing.Size(142, 44)
        Me.btn02_ZAI.TabIndex = 1
        Me.btn02_ZAI.TabStop = False
        Me.btn02_ZAI.Text = "在席管理"
        Me.btn02_ZAI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn02_ZAI.UseVisualStyleBackColor = True
        '
        'pnlContent
        '
        Me.pnlContent.Location = New System.Drawing.Point(158, 69)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(528, 413)
        Me.pnlContent.TabIndex = 1
        '
        'pbxUser
        '
        Me.pbxUser.Image = My.Resources.Resources.icon_shain
        Me.pbxUser.Location = New System.Drawing.Point(517, 4)
        Me.pbxUser.Name = "pbxUser"
        Me.pbxUser.Size = New System.Drawing.Size(30, 30)
        Me.pbxUser.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxUser.TabIndex = 4
        Me.pbxUser.TabStop = False
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(559, 15)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(128, 18)
        Me.lblUserName.TabIndex = 3
        Me.lblUserName.Text = "あいうえおかきくけこ"
        '
        'btnVersion
        '
        Me.btnVersion.AutoSize = True
        Me.btnVersion.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnVersion.Location = New System.Drawing.Point(517, 37)
        Me.btnVersion.Name = "btnVersion"
        Me.btnVersion.Size = New System.Drawing.Size(102, 28)
        Me.btnVersion.TabIndex = 4
        Me.btnVersion.Text = "バージョン情報"
        Me.btnVersion.UseVisualStyleBackColor = True
        '
        'btnLog
        '
        Me.btnLog.AutoSize = True
        Me.btnLog.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnLog.Location = New System.Drawing.Point(620, 37)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(66, 28)
        Me.btnLog.TabIndex = 5
        Me.btnLog.Text = "ログ表示"
        Me.btnLog.UseVisualStyleBackColor = True
        '
        'btnShutdown
        '
        Me.btnShutdown.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnShutdown.Image = My.Resources.Resources.icon_shutdown
        Me.btnShutdown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShutdown.Location = New System.Drawing.Point(1, 1)
        Me.btnShutdown.Margin = New System.Windows.Forms.Padding(1)
        Me.btnShutdown.Name = "btnShutdown"
        Me.btnShutdown.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.btnShutdown.Size = New System.Drawing.Size(97, 28)
        Me.btnShutdown.TabIndex = 0
        Me.btnShutdown.Text = "終了"
        Me.btnShutdown.UseVisualStyleBackColor = True
        '
        'tlpFunction
        '
        Me.tlpFunction.ColumnCount = 7
        Me.tlpFunction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpFunction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFunction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunction.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpFunction.Controls.Add(Me.btnSave, 6, 0)
        Me.tlpFunction.Controls.Add(Me.btnCancel, 5, 0)
        Me.tlpFunction.Controls.Add(Me.btnOK, 4, 0)
        Me.tlpFunction.Controls.Add(Me.btnScreenSaver, 2, 0)
        Me.tlpFunction.Controls.Add(Me.btnShutdown, 0, 0)
        Me.tlpFunction.Location = New System.Drawing.Point(11, 488)
        Me.tlpFunction.Name = "tlpFunction"
        Me.tlpFunction.RowCount = 1
        Me.tlpFunction.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFunction.Size = New System.Drawing.Size(675, 30)
        Me.tlpFunction.TabIndex = 6
        '
        'btnSave
        '
        Me.btnSave.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnSave.Image = My.Resources.Resources.check
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(577, 1)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(1)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.btnSave.Size = New System.Drawing.Size(97, 28)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "適用"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCancel.Image = My.Resources.Resources.icon_cancel
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(478, 1)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(1)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.btnCancel.Size = New System.Drawing.Size(97, 28)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnOK.Image = My.Resources.Resources.icon_ok
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(379, 1)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(1)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.btnOK.Size = New System.Drawing.Size(97, 28)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnScreenSaver
        '
        Me.btnScreenSaver.AutoSize = True
        Me.btnScreenSaver.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnScreenSaver.Image = My.Resources.Resources.icon_screensaver
        Me.btnScreenSaver.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnScreenSaver.Location = New System.Drawing.Point(110, 1)
        Me.btnScreenSaver.Margin = New System.Windows.Forms.Padding(1)
        Me.btnScreenSaver.Name = "btnScreenSaver"
        Me.btnScreenSaver.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.btnScreenSaver.Size = New System.Drawing.Size(171, 28)
        Me.btnScreenSaver.TabIndex = 1
        Me.btnScreenSaver.Text = "スクリーンセーバー起動"
        Me.btnScreenSaver.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnScreenSaver.UseVisualStyleBackColor = True
        '
        'nicNotify
        '
        Me.nicNotify.ContextMenuStrip = Me.cmsMain
        Me.nicNotify.Icon = CType(resources.GetObject("nicNotify.Icon"), System.Drawing.Icon)
        Me.nicNotify.Text = "GroupSession CrossRide"
        Me.nicNotify.Visible = True
        '
        'cmsMain
        '
        Me.cmsMain.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAccessGs, Me.tsmScreenSaver, Me.tssSeparator_01, Me.tsmActivateMain, Me.tsmOpenFileManager, Me.tsmShutdown})
        Me.cmsMain.Name = "cmsMain"
        Me.cmsMain.Size = New System.Drawing.Size(185, 120)
        '
        'tsmAccessGs
        '
        Me.tsmAccessGs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAccessGs_CMN, Me.tsmAccessGs_SCH, Me.tsmAccessGs_SML, Me.tsmAccessGs_CRC, Me.tsmAccessGs_BBS, Me.tsmAccessGs_RNG, Me.tsmAccessGs_WML})
        Me.tsmAccessGs.Name = "tsmAccessGs"
        Me.tsmAccessGs.Size = New System.Drawing.Size(184, 22)
        Me.tsmAccessGs.Text = "GSにアクセス"
        '
        'tsmAccessGs_CMN
        '
        Me.tsmAccessGs_CMN.Name = "tsmAccessGs_CMN"
        Me.tsmAccessGs_CMN.Size = New System.Drawing.Size(160, 22)
        Me.tsmAccessGs_CMN.Text = "メイン"
        '
        'tsmAccessGs_SCH
        '
        Me.tsmAccessGs_SCH.Name = "tsmAccessGs_SCH"
        Me.tsmAccessGs_SCH.Size = New System.Drawing.Size(160, 22)
        Me.tsmAccessGs_SCH.Text = "スケジュール"
        '
        'tsmAccessGs_SML
        '
        Me.tsmAccessGs_SML.Name = "tsmAccessGs_SML"
        Me.tsmAccessGs_SML.Size = New System.Drawing.Size(160, 22)
        Me.tsmAccessGs_SML.Text = "ショートメール"
        '
        'tsmAccessGs_CRC
        '
        Me.tsmAccessGs_CRC.Name = "tsmAccessGs_CRC"
        Me.tsmAccessGs_CRC.Size = New System.Drawing.Size(160, 22)
        Me.tsmAccessGs_CRC.Text = "回覧板"
        '
        'tsmAccessGs_BBS
        '
        Me.tsmAccessGs_BBS.Name = "tsmAccessGs_BBS"
        Me.tsmAccessGs_BBS.Size = New System.Drawing.Size(160, 22)
        Me.tsmAccessGs_BBS.Text = "掲示板"
        '
        'tsmAccessGs_RNG
        '
        Me.tsmAccessGs_RNG.Name = "tsmAccessGs_RNG"
        Me.tsmAccessGs_RNG.Size = New System.Drawing.Size(160, 22)
        Me.tsmAccessGs_RNG.Text = "稟議"
        '
        'tsmAccessGs_WML
        '
        Me.tsmAccessGs_WML.Name = "tsmAccessGs_WML"
        Me.tsmAccessGs_WML.Size = New System.Drawing.Size(160, 22)
        Me.tsmAccessGs_WML.Text = "WEBメール"
        '
        'tsmScreenSaver
        '
        Me.tsmScreenSaver.Name = "tsmScreenSaver"
        Me.tsmScreenSaver.Size = New System.Drawing.Size(184, 22)
        Me.tsmScreenSaver.Text = "退席"
        '
        'tssSeparator_01
        '
        Me.tssSeparator_01.Name = "tssSeparator_01"
        Me.tssSeparator_01.Size = New System.Drawing.Size(181, 6)
        '
        'tsmActivateMain
        '
        Me.tsmActivateMain.Name = "tsmActivateMain"
        Me.tsmActivateMain.Size = New System.Drawing.Size(184, 22)
        Me.tsmActivateMain.Text = "設定"
        '
        'tsmOpenFileManager
        '
        Me.tsmOpenFileManager.Name = "tsmOpenFileManager"
        Me.tsmOpenFileManager.Size = New System.Drawing.Size(184, 22)
        Me.tsmOpenFileManager.Text = "ファイルマネージャ"
        '
        'tsmShutdown
        '
        Me.tsmShutdown.Name = "tsmShutdown"
        Me.tsmShutdown.Size = New System.Drawing.Size(184, 22)
        Me.tsmShutdown.Text = "終了"
        '
        'timSchedule
        '
        Me.timSchedule.Interval = 1000
        '
        'timScreenSaver
        '
        Me.timScreenSaver.Interval = 1000
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(698, 521)
        Me.Controls.Add(Me.tlpFunction)
        Me.Controls.Add(Me.btnLog)
        Me.Controls.Add(Me.btnVersion)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.pbxUser)
        Me.Controls.Add(Me.tlpMenu)
        Me.Controls.Add(Me.pbxTitle)
        Me.Controls.Add(Me.tabContent)
        Me.Controls.Add(Me.pnlContent)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Main"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Main"
        Me.tabContent.ResumeLayout(False)
        Me.tbp01_CMN.ResumeLayout(False)
        Me.pnl01_CMN.ResumeLayout(False)
        Me.gbx01_CMN_03.ResumeLayout(False)
        Me.gbx01_CMN_03.PerformLayout()
        Me.tlp01_CMN_03.ResumeLayout(False)
        Me.tlp01_CMN_03.PerformLayout()
        Me.gbx01_CMN_02.ResumeLayout(False)
        Me.gbx01_CMN_02.PerformLayout()
        Me.tlp01_CMN_02.ResumeLayout(False)
        Me.tlp01_CMN_02.PerformLayout()
        Me.tlpACCES.ResumeLayout(False)
        Me.tlpACCES.PerformLayout()
        Me.tlpSTRUP.ResumeLayout(False)
        Me.tlpSTRUP.PerformLayout()
        Me.gbx01_CMN_01.ResumeLayout(False)
        Me.gbx01_CMN_01.PerformLayout()
        Me.tlp01_CMN_01.ResumeLayout(False)
        Me.tlp01_CMN_01.PerformLayout()
        Me.tbp02_ZAI.ResumeLayout(False)
        Me.pnl02_ZAI.ResumeLayout(False)
        Me.pnl02_ZAI.PerformLayout()
        Me.gbx02_ZAI_04.ResumeLayout(False)
        Me.gbx02_ZAI_04.PerformLayout()
        Me.tlp02_ZAI_04.ResumeLayout(False)
        Me.tlp02_ZAI_04.PerformLayout()
        Me.flpKBZAI_LOU.ResumeLayout(False)
        Me.flpKBZAI_LOU.PerformLayout()
        Me.gbx02_ZAI_03.ResumeLayout(False)
        Me.gbx02_ZAI_03.PerformLayout()
        Me.tlp02_ZAI_03.ResumeLayout(False)
        Me.tlp02_ZAI_03.PerformLayout()
        Me.flpKBZAI_SEN.ResumeLayout(False)
        Me.flpKBZAI_SEN.PerformLayout()
        Me.gbx02_ZAI_02.ResumeLayout(False)
        Me.gbx02_ZAI_02.PerformLayout()
        Me.tlp02_ZAI_02.ResumeLayout(False)
        Me.tlp02_ZAI_02.PerformLayout()
        Me.flpKBZAI_SST.ResumeLayout(False)
        Me.flpKBZAI_SST.PerformLayout()
        Me.gbx02_ZAI_01.ResumeLayout(False)
        Me.gbx02_ZAI_01.PerformLayout()
        Me.tlp02_ZAI_01.ResumeLayout(False)
        Me.tlp02_ZAI_01.PerformLayout()
        Me.flpKBZAI_LIN.ResumeLayout(False)
        Me.flpKBZAI_LIN.PerformLayout()
        Me.tbp03_SCH.ResumeLayout(False)
        Me.pnl03_SCH.ResumeLayout(False)
        Me.pnl03_SCH.PerformLayout()
        Me.gbx03_SCH_01.ResumeLayout(False)
        Me.gbx03_SCH_01.PerformLayout()
        Me.tlp03_SCH_01.ResumeLayout(False)
        Me.tlp03_SCH_01.PerformLayout()
        Me.flpXXTUT3.ResumeLayout(False)
        Me.flpXXTUT3.PerformLayout()
        Me.flpXXTUT2.ResumeLayout(False)
        Me.flpXXTUT2.PerformLayout()
        Me.flpXXTUT1.ResumeLayout(False)
        Me.flpXXTUT1.PerformLayout()
        Me.flpRMIND.ResumeLayout(False)
        Me.flpRMIND.PerformLayout()
        Me.tbp04_SML.ResumeLayout(False)
        Me.pnl04_SML.ResumeLayout(False)
        Me.pnl04_SML.PerformLayout()
        Me.gbx04_SML_01.ResumeLayout(False)
        Me.gbx04_SML_01.PerformLayout()
        Me.tlp04_SML_01.ResumeLayout(False)
        Me.tlp04_SML_01.PerformLayout()
        Me.flpSMAIL.ResumeLayout(False)
        Me.flpSMAIL.PerformLayout()
        Me.tbp05_CRC.ResumeLayout(False)
        Me.pnl05_CRC.ResumeLayout(False)
        Me.pnl05_CRC.PerformLayout()
        Me.gbx05_CRC_01.ResumeLayout(False)
        Me.gbx05_CRC_01.PerformLayout()
        Me.tlp05_CRC_01.ResumeLayout(False)
        Me.tlp05_CRC_01.PerformLayout()
        Me.flpKAIRA.ResumeLayout(False)
        Me.flpKAIRA.PerformLayout()
        Me.tbp06_BBS.ResumeLayout(False)
        Me.pnl06_BBS.ResumeLayout(False)
        Me.pnl06_BBS.PerformLayout()
        Me.gbx06_BBS_01.ResumeLayout(False)
        Me.gbx06_BBS_01.PerformLayout()
        Me.tlp06_BBS_01.ResumeLayout(False)
        Me.tlp06_BBS_01.PerformLayout()
        Me.flpKEIJI.ResumeLayout(False)
        Me.flpKEIJI.PerformLayout()
        Me.tbp07_RNG.ResumeLayout(False)
        Me.pnl07_RNG.ResumeLayout(False)
        Me.pnl07_RNG.PerformLayout()
        Me.gbx07_RNG_01.ResumeLayout(False)
        Me.gbx07_RNG_01.PerformLayout()
        Me.tlp07_RNG_01.ResumeLayout(False)
        Me.tlp07_RNG_01.PerformLayout()
        Me.flpRINGI.ResumeLayout(False)
        Me.flpRINGI.PerformLayout()
        Me.tbp08_WML.ResumeLayout(False)
        Me.pnl08_WML.ResumeLayout(False)
        Me.pnl08_WML.PerformLayout()
        Me.gbx08_WML_01.ResumeLayout(False)
        Me.gbx08_WML_01.PerformLayout()
        Me.tlp08_WML_01.ResumeLayout(False)
        Me.tlp08_WML_01.PerformLayout()
        Me.tlpWMAIL_Func.ResumeLayout(False)
        Me.tlpWMAIL_Func.PerformLayout()
        Me.gbxUnNotice.ResumeLayout(False)
        Me.gbxNotice.ResumeLayout(False)
        Me.flpWMAIL.ResumeLayout(False)
        Me.flpWMAIL.PerformLayout()
        Me.tbp09_FIL.ResumeLayout(False)
        Me.pnl09_FIL.ResumeLayout(False)
        Me.pnl09_FIL.PerformLayout()
        Me.gbx09_FIL_01.ResumeLayout(False)
        Me.gbx09_FIL_01.PerformLayout()
        Me.gbxFGDSD_FIL_0.ResumeLayout(False)
        Me.gbxFGDSD_FIL_0.PerformLayout()
        Me.flpFGUPD_FIL.ResumeLayout(False)
        Me.flpFGUPD_FIL.PerformLayout()
        CType(Me.pbxTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpMenu.ResumeLayout(False)
        CType(Me.pbxUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpFunction.ResumeLayout(False)
        Me.tlpFunction.PerformLayout()
        Me.cmsMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
