Namespace Forms

	Partial Public Class AGLCTeConf
		Inherits B1.Forms.Adapters.FormAdapter

		Private Sub InitializeComponent()
			Me.AbaConf = New B1.Forms.Adapters.FolderAdapter()
			Me.pgConfig = New System.Windows.Forms.TabPage()
			Me.ddlVCteO = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.lblVCteO = New B1.Forms.Adapters.StaticTextAdapter()
			Me.lblVCte = New B1.Forms.Adapters.StaticTextAdapter()
			Me.ddlVCte = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.btnDirOSCU = New B1.Forms.Adapters.ButtonAdapter()
			Me.lbDirOSCU = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtDirOSCU = New B1.Forms.Adapters.EditTextAdapter()
			Me.btnDirCCu = New B1.Forms.Adapters.ButtonAdapter()
			Me.lblDirCCu = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtDirCCu = New B1.Forms.Adapters.EditTextAdapter()
			Me.lblTpEnd = New B1.Forms.Adapters.StaticTextAdapter()
			Me.ddlTpEnd = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.ddlTel = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.lblTel = New B1.Forms.Adapters.StaticTextAdapter()
			Me.btnCodFuso = New B1.Forms.Adapters.ButtonAdapter()
			Me.lblCodFuso = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtCodFuso = New B1.Forms.Adapters.EditTextAdapter()
			Me.btnLCte = New B1.Forms.Adapters.ButtonAdapter()
			Me.lblFuso = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtFuso = New B1.Forms.Adapters.EditTextAdapter()
			Me.btnDirCU = New B1.Forms.Adapters.ButtonAdapter()
			Me.lblDirCU = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtDirCU = New B1.Forms.Adapters.EditTextAdapter()
			Me.btnDirD = New B1.Forms.Adapters.ButtonAdapter()
			Me.lblDirD = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtDirD = New B1.Forms.Adapters.EditTextAdapter()
			Me.btnlgDNFe = New B1.Forms.Adapters.ButtonAdapter()
			Me.lbllgDNFe = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtlgDNFe = New B1.Forms.Adapters.EditTextAdapter()
			Me.lblDtIni = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtDtIni = New B1.Forms.Adapters.EditTextAdapter()
			Me.ddlMod = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.lblMod = New B1.Forms.Adapters.StaticTextAdapter()
			Me.btnUsrDed = New B1.Forms.Adapters.ButtonAdapter()
			Me.lblUsrDed = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtUsrDed = New B1.Forms.Adapters.EditTextAdapter()
			Me.btnDirCT = New B1.Forms.Adapters.ButtonAdapter()
			Me.lblCertDig = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtCertDig = New B1.Forms.Adapters.EditTextAdapter()
			Me.lblKey = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtKey = New B1.Forms.Adapters.EditTextAdapter()
			Me.ddlAmb = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.lblAmb = New B1.Forms.Adapters.StaticTextAdapter()
			Me.pgConfig2 = New System.Windows.Forms.TabPage()
			Me.ckSemRem = New B1.Forms.Adapters.CheckBoxAdapter()
			Me.ckSemExRc = New B1.Forms.Adapters.CheckBoxAdapter()
			Me.ckImpFedOS = New B1.Forms.Adapters.CheckBoxAdapter()
			Me.ckVlAveAut = New B1.Forms.Adapters.CheckBoxAdapter()
			Me.ckSVal = New B1.Forms.Adapters.CheckBoxAdapter()
			Me.pgEmail = New System.Windows.Forms.TabPage()
			Me.txtPassoI = New B1.Forms.Adapters.EditTextAdapter()
			Me.btnEmailT = New B1.Forms.Adapters.ButtonAdapter()
			Me.lblEmailT = New B1.Forms.Adapters.StaticTextAdapter()
			Me.lblDsCpl = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtDsCpl = New B1.Forms.Adapters.EditTextAdapter()
			Me.ckPdf = New B1.Forms.Adapters.CheckBoxAdapter()
			Me.ckSsl = New B1.Forms.Adapters.CheckBoxAdapter()
			Me.lblUsr = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtUsr = New B1.Forms.Adapters.EditTextAdapter()
			Me.lblSEmail = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtSEmail = New B1.Forms.Adapters.EditTextAdapter()
			Me.lblEmail = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtEmail = New B1.Forms.Adapters.EditTextAdapter()
			Me.lblPorta = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtPorta = New B1.Forms.Adapters.EditTextAdapter()
			Me.lblHost = New B1.Forms.Adapters.StaticTextAdapter()
			Me.txtHost = New B1.Forms.Adapters.EditTextAdapter()
			Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
			Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
			Me.EditTextAdapter1 = New B1.Forms.Adapters.EditTextAdapter()
			Me.ButtonAdapter1 = New B1.Forms.Adapters.ButtonAdapter()
			Me.StaticTextAdapter1 = New B1.Forms.Adapters.StaticTextAdapter()
			Me.EditTextAdapter2 = New B1.Forms.Adapters.EditTextAdapter()
			Me.StaticTextAdapter2 = New B1.Forms.Adapters.StaticTextAdapter()
			Me.ComboBoxAdapter1 = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.StaticTextAdapter3 = New B1.Forms.Adapters.StaticTextAdapter()
			Me.EditTextAdapter3 = New B1.Forms.Adapters.EditTextAdapter()
			Me.ButtonAdapter2 = New B1.Forms.Adapters.ButtonAdapter()
			Me.StaticTextAdapter4 = New B1.Forms.Adapters.StaticTextAdapter()
			Me.EditTextAdapter4 = New B1.Forms.Adapters.EditTextAdapter()
			Me.StaticTextAdapter5 = New B1.Forms.Adapters.StaticTextAdapter()
			Me.ComboBoxAdapter2 = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.StaticTextAdapter6 = New B1.Forms.Adapters.StaticTextAdapter()
			Me.ddlFil = New B1.Forms.Adapters.ComboBoxAdapter()
			Me.lblFil = New B1.Forms.Adapters.StaticTextAdapter()
			Me.AbaConf.SuspendLayout()
			Me.pgConfig.SuspendLayout()
			Me.pgConfig2.SuspendLayout()
			Me.pgEmail.SuspendLayout()
			Me.SuspendLayout()
			'
			'AbaConf
			'
			Me.AbaConf.Controls.Add(Me.pgConfig)
			Me.AbaConf.Controls.Add(Me.pgConfig2)
			Me.AbaConf.Controls.Add(Me.pgEmail)
			Me.AbaConf.ItemSize = New System.Drawing.Size(56, 18)
			Me.AbaConf.Location = New System.Drawing.Point(6, 44)
			Me.AbaConf.Name = "AbaConf"
			Me.AbaConf.SelectedIndex = 0
			Me.AbaConf.SelectedTabName = Nothing
			Me.AbaConf.Size = New System.Drawing.Size(780, 498)
			Me.AbaConf.TabIndex = 39
			'
			'pgConfig
			'
			Me.pgConfig.Controls.Add(Me.ddlVCteO)
			Me.pgConfig.Controls.Add(Me.lblVCteO)
			Me.pgConfig.Controls.Add(Me.lblVCte)
			Me.pgConfig.Controls.Add(Me.ddlVCte)
			Me.pgConfig.Controls.Add(Me.btnDirOSCU)
			Me.pgConfig.Controls.Add(Me.lbDirOSCU)
			Me.pgConfig.Controls.Add(Me.txtDirOSCU)
			Me.pgConfig.Controls.Add(Me.btnDirCCu)
			Me.pgConfig.Controls.Add(Me.lblDirCCu)
			Me.pgConfig.Controls.Add(Me.txtDirCCu)
			Me.pgConfig.Controls.Add(Me.lblTpEnd)
			Me.pgConfig.Controls.Add(Me.ddlTpEnd)
			Me.pgConfig.Controls.Add(Me.ddlTel)
			Me.pgConfig.Controls.Add(Me.lblTel)
			Me.pgConfig.Controls.Add(Me.btnCodFuso)
			Me.pgConfig.Controls.Add(Me.lblCodFuso)
			Me.pgConfig.Controls.Add(Me.txtCodFuso)
			Me.pgConfig.Controls.Add(Me.btnLCte)
			Me.pgConfig.Controls.Add(Me.lblFuso)
			Me.pgConfig.Controls.Add(Me.txtFuso)
			Me.pgConfig.Controls.Add(Me.btnDirCU)
			Me.pgConfig.Controls.Add(Me.lblDirCU)
			Me.pgConfig.Controls.Add(Me.txtDirCU)
			Me.pgConfig.Controls.Add(Me.btnDirD)
			Me.pgConfig.Controls.Add(Me.lblDirD)
			Me.pgConfig.Controls.Add(Me.txtDirD)
			Me.pgConfig.Controls.Add(Me.btnlgDNFe)
			Me.pgConfig.Controls.Add(Me.lbllgDNFe)
			Me.pgConfig.Controls.Add(Me.txtlgDNFe)
			Me.pgConfig.Controls.Add(Me.lblDtIni)
			Me.pgConfig.Controls.Add(Me.txtDtIni)
			Me.pgConfig.Controls.Add(Me.ddlMod)
			Me.pgConfig.Controls.Add(Me.lblMod)
			Me.pgConfig.Controls.Add(Me.btnUsrDed)
			Me.pgConfig.Controls.Add(Me.lblUsrDed)
			Me.pgConfig.Controls.Add(Me.txtUsrDed)
			Me.pgConfig.Controls.Add(Me.btnDirCT)
			Me.pgConfig.Controls.Add(Me.lblCertDig)
			Me.pgConfig.Controls.Add(Me.txtCertDig)
			Me.pgConfig.Controls.Add(Me.lblKey)
			Me.pgConfig.Controls.Add(Me.txtKey)
			Me.pgConfig.Controls.Add(Me.ddlAmb)
			Me.pgConfig.Controls.Add(Me.lblAmb)
			Me.pgConfig.Location = New System.Drawing.Point(4, 22)
			Me.pgConfig.Name = "pgConfig"
			Me.pgConfig.Padding = New System.Windows.Forms.Padding(3)
			Me.pgConfig.Size = New System.Drawing.Size(772, 472)
			Me.pgConfig.TabIndex = 0
			Me.pgConfig.Text = "Configurações gerais"
			Me.pgConfig.UseVisualStyleBackColor = True
			'
			'ddlVCteO
			'
			Me.ddlVCteO.Active = False
			Me.ddlVCteO.AffectsFormMode = True
			Me.ddlVCteO.BackColor = -1
			Me.ddlVCteO.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ddlVCteO.DataSourceTableName = Nothing
			Me.ddlVCteO.DataSourceUID = Nothing
			Me.ddlVCteO.Description = ""
			Me.ddlVCteO.DisplayDesc = True
			Me.ddlVCteO.FontSize = -1
			Me.ddlVCteO.FromPane = 0
			Me.ddlVCteO.LenDataSource = 1
			Me.ddlVCteO.LinkTo = "lblVCteO"
			Me.ddlVCteO.Location = New System.Drawing.Point(329, 446)
			Me.ddlVCteO.Multiline = True
			Me.ddlVCteO.Name = "ddlVCteO"
			Me.ddlVCteO.RightJustified = False
			Me.ddlVCteO.ShowSearchIconOnGotFocus = False
			Me.ddlVCteO.Size = New System.Drawing.Size(104, 14)
			Me.ddlVCteO.TabIndex = 209
			Me.ddlVCteO.TabOrder = 16
			Me.ddlVCteO.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ddlVCteO.ToPane = 1
			Me.ddlVCteO.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ddlVCteO.WithEvents = False
			'
			'lblVCteO
			'
			Me.lblVCteO.AffectsFormMode = True
			Me.lblVCteO.Caption = "Versão CT-e OS"
			Me.lblVCteO.Description = ""
			Me.lblVCteO.DisplayDesc = False
			Me.lblVCteO.FontSize = -1
			Me.lblVCteO.FromPane = 0
			Me.lblVCteO.Image = Nothing
			Me.lblVCteO.LinkTo = "ddlVCteO"
			Me.lblVCteO.Location = New System.Drawing.Point(6, 446)
			Me.lblVCteO.Name = "lblVCteO"
			Me.lblVCteO.RightJustified = False
			Me.lblVCteO.Size = New System.Drawing.Size(274, 14)
			Me.lblVCteO.TabIndex = 208
			Me.lblVCteO.Text = "Versão CT-e OS"
			Me.lblVCteO.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblVCteO.ToPane = 0
			Me.lblVCteO.WithEvents = False
			'
			'lblVCte
			'
			Me.lblVCte.AffectsFormMode = True
			Me.lblVCte.Caption = "Versão CT-e"
			Me.lblVCte.Description = ""
			Me.lblVCte.DisplayDesc = False
			Me.lblVCte.FontSize = -1
			Me.lblVCte.FromPane = 0
			Me.lblVCte.Image = Nothing
			Me.lblVCte.LinkTo = "ddlVCte"
			Me.lblVCte.Location = New System.Drawing.Point(6, 426)
			Me.lblVCte.Name = "lblVCte"
			Me.lblVCte.RightJustified = False
			Me.lblVCte.Size = New System.Drawing.Size(274, 14)
			Me.lblVCte.TabIndex = 206
			Me.lblVCte.Text = "Versão CT-e"
			Me.lblVCte.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblVCte.ToPane = 0
			Me.lblVCte.WithEvents = False
			'
			'ddlVCte
			'
			Me.ddlVCte.Active = False
			Me.ddlVCte.AffectsFormMode = True
			Me.ddlVCte.BackColor = -1
			Me.ddlVCte.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ddlVCte.DataSourceTableName = Nothing
			Me.ddlVCte.DataSourceUID = Nothing
			Me.ddlVCte.Description = ""
			Me.ddlVCte.DisplayDesc = True
			Me.ddlVCte.FontSize = -1
			Me.ddlVCte.FromPane = 0
			Me.ddlVCte.LenDataSource = 1
			Me.ddlVCte.LinkTo = "lblVCte"
			Me.ddlVCte.Location = New System.Drawing.Point(329, 426)
			Me.ddlVCte.Multiline = True
			Me.ddlVCte.Name = "ddlVCte"
			Me.ddlVCte.RightJustified = False
			Me.ddlVCte.ShowSearchIconOnGotFocus = False
			Me.ddlVCte.Size = New System.Drawing.Size(104, 14)
			Me.ddlVCte.TabIndex = 205
			Me.ddlVCte.TabOrder = 15
			Me.ddlVCte.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ddlVCte.ToPane = 1
			Me.ddlVCte.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ddlVCte.WithEvents = False
			'
			'btnDirOSCU
			'
			Me.btnDirOSCU.AffectsFormMode = True
			Me.btnDirOSCU.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnDirOSCU.Caption = "Procurar"
			Me.btnDirOSCU.ChooseFromListUID = ""
			Me.btnDirOSCU.Description = ""
			Me.btnDirOSCU.DisplayDesc = False
			Me.btnDirOSCU.FontSize = -1
			Me.btnDirOSCU.FromPane = 0
			Me.btnDirOSCU.Image = ""
			Me.btnDirOSCU.LinkTo = ""
			Me.btnDirOSCU.Location = New System.Drawing.Point(668, 280)
			Me.btnDirOSCU.Name = "btnDirOSCU"
			Me.btnDirOSCU.RightJustified = False
			Me.btnDirOSCU.Size = New System.Drawing.Size(87, 20)
			Me.btnDirOSCU.TabIndex = 203
			Me.btnDirOSCU.Text = "Procurar"
			Me.btnDirOSCU.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnDirOSCU.ToPane = 0
			Me.btnDirOSCU.UseVisualStyleBackColor = True
			Me.btnDirOSCU.WithEvents = True
			'
			'lbDirOSCU
			'
			Me.lbDirOSCU.AffectsFormMode = True
			Me.lbDirOSCU.Caption = "Diretório DACT-e OS Customizado"
			Me.lbDirOSCU.Description = ""
			Me.lbDirOSCU.DisplayDesc = False
			Me.lbDirOSCU.FontSize = -1
			Me.lbDirOSCU.FromPane = 0
			Me.lbDirOSCU.Image = Nothing
			Me.lbDirOSCU.LinkTo = "txtDirOSCU"
			Me.lbDirOSCU.Location = New System.Drawing.Point(6, 283)
			Me.lbDirOSCU.Name = "lbDirOSCU"
			Me.lbDirOSCU.RightJustified = False
			Me.lbDirOSCU.Size = New System.Drawing.Size(297, 14)
			Me.lbDirOSCU.TabIndex = 202
			Me.lbDirOSCU.Text = "Diretório DACT-e OS Customizado"
			Me.lbDirOSCU.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lbDirOSCU.ToPane = 0
			Me.lbDirOSCU.WithEvents = False
			'
			'txtDirOSCU
			'
			Me.txtDirOSCU.Active = False
			Me.txtDirOSCU.AffectsFormMode = True
			Me.txtDirOSCU.BackColor = -1
			Me.txtDirOSCU.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtDirOSCU.DataSourceTableName = Nothing
			Me.txtDirOSCU.DataSourceUID = Nothing
			Me.txtDirOSCU.Description = ""
			Me.txtDirOSCU.DisplayDesc = False
			Me.txtDirOSCU.FontSize = -1
			Me.txtDirOSCU.FromPane = 0
			Me.txtDirOSCU.LenDataSource = 254
			Me.txtDirOSCU.LinkTo = "lblDirOSCU"
			Me.txtDirOSCU.Location = New System.Drawing.Point(329, 283)
			Me.txtDirOSCU.Multiline = True
			Me.txtDirOSCU.Name = "txtDirOSCU"
			Me.txtDirOSCU.QuebraAutomaticaLinha = False
			Me.txtDirOSCU.RightJustified = False
			Me.txtDirOSCU.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtDirOSCU.ShowSearchIconOnGotFocus = False
			Me.txtDirOSCU.Size = New System.Drawing.Size(333, 14)
			Me.txtDirOSCU.String = ""
			Me.txtDirOSCU.SuppressZeros = False
			Me.txtDirOSCU.TabIndex = 201
			Me.txtDirOSCU.TabOrder = 9
			Me.txtDirOSCU.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtDirOSCU.ToPane = 0
			Me.txtDirOSCU.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtDirOSCU.Value = ""
			Me.txtDirOSCU.WithEvents = False
			'
			'btnDirCCu
			'
			Me.btnDirCCu.AffectsFormMode = True
			Me.btnDirCCu.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnDirCCu.Caption = "Procurar"
			Me.btnDirCCu.ChooseFromListUID = ""
			Me.btnDirCCu.Description = ""
			Me.btnDirCCu.DisplayDesc = False
			Me.btnDirCCu.FontSize = -1
			Me.btnDirCCu.FromPane = 0
			Me.btnDirCCu.Image = ""
			Me.btnDirCCu.LinkTo = ""
			Me.btnDirCCu.Location = New System.Drawing.Point(668, 306)
			Me.btnDirCCu.Name = "btnDirCCu"
			Me.btnDirCCu.RightJustified = False
			Me.btnDirCCu.Size = New System.Drawing.Size(87, 20)
			Me.btnDirCCu.TabIndex = 200
			Me.btnDirCCu.Text = "Procurar"
			Me.btnDirCCu.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnDirCCu.ToPane = 0
			Me.btnDirCCu.UseVisualStyleBackColor = True
			Me.btnDirCCu.WithEvents = True
			'
			'lblDirCCu
			'
			Me.lblDirCCu.AffectsFormMode = True
			Me.lblDirCCu.Caption = "Diretório CC-e Customizado"
			Me.lblDirCCu.Description = ""
			Me.lblDirCCu.DisplayDesc = False
			Me.lblDirCCu.FontSize = -1
			Me.lblDirCCu.FromPane = 0
			Me.lblDirCCu.Image = Nothing
			Me.lblDirCCu.LinkTo = "txtDirCCu"
			Me.lblDirCCu.Location = New System.Drawing.Point(6, 309)
			Me.lblDirCCu.Name = "lblDirCCu"
			Me.lblDirCCu.RightJustified = False
			Me.lblDirCCu.Size = New System.Drawing.Size(297, 14)
			Me.lblDirCCu.TabIndex = 199
			Me.lblDirCCu.Text = "Diretório CC-e Customizado"
			Me.lblDirCCu.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblDirCCu.ToPane = 0
			Me.lblDirCCu.WithEvents = False
			'
			'txtDirCCu
			'
			Me.txtDirCCu.Active = False
			Me.txtDirCCu.AffectsFormMode = True
			Me.txtDirCCu.BackColor = -1
			Me.txtDirCCu.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtDirCCu.DataSourceTableName = Nothing
			Me.txtDirCCu.DataSourceUID = Nothing
			Me.txtDirCCu.Description = ""
			Me.txtDirCCu.DisplayDesc = False
			Me.txtDirCCu.FontSize = -1
			Me.txtDirCCu.FromPane = 0
			Me.txtDirCCu.LenDataSource = 254
			Me.txtDirCCu.LinkTo = "lblDirCCu"
			Me.txtDirCCu.Location = New System.Drawing.Point(329, 309)
			Me.txtDirCCu.Multiline = True
			Me.txtDirCCu.Name = "txtDirCCu"
			Me.txtDirCCu.QuebraAutomaticaLinha = False
			Me.txtDirCCu.RightJustified = False
			Me.txtDirCCu.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtDirCCu.ShowSearchIconOnGotFocus = False
			Me.txtDirCCu.Size = New System.Drawing.Size(333, 14)
			Me.txtDirCCu.String = ""
			Me.txtDirCCu.SuppressZeros = False
			Me.txtDirCCu.TabIndex = 198
			Me.txtDirCCu.TabOrder = 10
			Me.txtDirCCu.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtDirCCu.ToPane = 0
			Me.txtDirCCu.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtDirCCu.Value = ""
			Me.txtDirCCu.WithEvents = False
			'
			'lblTpEnd
			'
			Me.lblTpEnd.AffectsFormMode = True
			Me.lblTpEnd.Caption = "Endereço carregado ao incluir PN"
			Me.lblTpEnd.Description = ""
			Me.lblTpEnd.DisplayDesc = False
			Me.lblTpEnd.FontSize = -1
			Me.lblTpEnd.FromPane = 0
			Me.lblTpEnd.Image = Nothing
			Me.lblTpEnd.LinkTo = "ddlTpEnd"
			Me.lblTpEnd.Location = New System.Drawing.Point(6, 406)
			Me.lblTpEnd.Name = "lblTpEnd"
			Me.lblTpEnd.RightJustified = False
			Me.lblTpEnd.Size = New System.Drawing.Size(274, 14)
			Me.lblTpEnd.TabIndex = 196
			Me.lblTpEnd.Text = "Endereço carregado ao incluir PN"
			Me.lblTpEnd.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblTpEnd.ToPane = 0
			Me.lblTpEnd.WithEvents = False
			'
			'ddlTpEnd
			'
			Me.ddlTpEnd.Active = False
			Me.ddlTpEnd.AffectsFormMode = True
			Me.ddlTpEnd.BackColor = -1
			Me.ddlTpEnd.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ddlTpEnd.DataSourceTableName = Nothing
			Me.ddlTpEnd.DataSourceUID = Nothing
			Me.ddlTpEnd.Description = ""
			Me.ddlTpEnd.DisplayDesc = True
			Me.ddlTpEnd.FontSize = -1
			Me.ddlTpEnd.FromPane = 0
			Me.ddlTpEnd.LenDataSource = 1
			Me.ddlTpEnd.LinkTo = "lblTPEnd"
			Me.ddlTpEnd.Location = New System.Drawing.Point(329, 406)
			Me.ddlTpEnd.Multiline = True
			Me.ddlTpEnd.Name = "ddlTpEnd"
			Me.ddlTpEnd.RightJustified = False
			Me.ddlTpEnd.ShowSearchIconOnGotFocus = False
			Me.ddlTpEnd.Size = New System.Drawing.Size(104, 14)
			Me.ddlTpEnd.TabIndex = 195
			Me.ddlTpEnd.TabOrder = 14
			Me.ddlTpEnd.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ddlTpEnd.ToPane = 1
			Me.ddlTpEnd.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ddlTpEnd.WithEvents = False
			'
			'ddlTel
			'
			Me.ddlTel.Active = False
			Me.ddlTel.AffectsFormMode = True
			Me.ddlTel.BackColor = -1
			Me.ddlTel.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ddlTel.DataSourceTableName = Nothing
			Me.ddlTel.DataSourceUID = Nothing
			Me.ddlTel.Description = ""
			Me.ddlTel.DisplayDesc = True
			Me.ddlTel.FontSize = -1
			Me.ddlTel.FromPane = 0
			Me.ddlTel.LenDataSource = 1
			Me.ddlTel.LinkTo = "lblTel"
			Me.ddlTel.Location = New System.Drawing.Point(329, 386)
			Me.ddlTel.Multiline = True
			Me.ddlTel.Name = "ddlTel"
			Me.ddlTel.RightJustified = False
			Me.ddlTel.ShowSearchIconOnGotFocus = False
			Me.ddlTel.Size = New System.Drawing.Size(231, 14)
			Me.ddlTel.TabIndex = 71
			Me.ddlTel.TabOrder = 13
			Me.ddlTel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ddlTel.ToPane = 0
			Me.ddlTel.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ddlTel.WithEvents = True
			'
			'lblTel
			'
			Me.lblTel.AffectsFormMode = True
			Me.lblTel.Caption = "Configuração de Telefones no Parceiros de Negócio"
			Me.lblTel.Description = ""
			Me.lblTel.DisplayDesc = False
			Me.lblTel.FontSize = -1
			Me.lblTel.FromPane = 0
			Me.lblTel.Image = Nothing
			Me.lblTel.LinkTo = "ddlTel"
			Me.lblTel.Location = New System.Drawing.Point(6, 384)
			Me.lblTel.Name = "lblTel"
			Me.lblTel.RightJustified = False
			Me.lblTel.Size = New System.Drawing.Size(274, 14)
			Me.lblTel.TabIndex = 70
			Me.lblTel.Text = "Configuração de Telefones no Parceiros de Negócio"
			Me.lblTel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblTel.ToPane = 0
			Me.lblTel.WithEvents = False
			'
			'btnCodFuso
			'
			Me.btnCodFuso.AffectsFormMode = True
			Me.btnCodFuso.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnCodFuso.Caption = "Procurar"
			Me.btnCodFuso.ChooseFromListUID = ""
			Me.btnCodFuso.Description = ""
			Me.btnCodFuso.DisplayDesc = False
			Me.btnCodFuso.FontSize = -1
			Me.btnCodFuso.FromPane = 0
			Me.btnCodFuso.Image = ""
			Me.btnCodFuso.LinkTo = ""
			Me.btnCodFuso.Location = New System.Drawing.Point(668, 358)
			Me.btnCodFuso.Name = "btnCodFuso"
			Me.btnCodFuso.RightJustified = False
			Me.btnCodFuso.Size = New System.Drawing.Size(87, 20)
			Me.btnCodFuso.TabIndex = 69
			Me.btnCodFuso.Text = "Procurar"
			Me.btnCodFuso.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnCodFuso.ToPane = 0
			Me.btnCodFuso.UseVisualStyleBackColor = True
			Me.btnCodFuso.WithEvents = True
			'
			'lblCodFuso
			'
			Me.lblCodFuso.AffectsFormMode = True
			Me.lblCodFuso.Caption = "Código do Fuso Horário"
			Me.lblCodFuso.Description = ""
			Me.lblCodFuso.DisplayDesc = False
			Me.lblCodFuso.FontSize = -1
			Me.lblCodFuso.FromPane = 0
			Me.lblCodFuso.Image = Nothing
			Me.lblCodFuso.LinkTo = "txtCodFuso"
			Me.lblCodFuso.Location = New System.Drawing.Point(6, 363)
			Me.lblCodFuso.Name = "lblCodFuso"
			Me.lblCodFuso.RightJustified = False
			Me.lblCodFuso.Size = New System.Drawing.Size(311, 14)
			Me.lblCodFuso.TabIndex = 68
			Me.lblCodFuso.Text = "Código do Fuso Horário"
			Me.lblCodFuso.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblCodFuso.ToPane = 0
			Me.lblCodFuso.WithEvents = False
			'
			'txtCodFuso
			'
			Me.txtCodFuso.Active = False
			Me.txtCodFuso.AffectsFormMode = True
			Me.txtCodFuso.BackColor = -1
			Me.txtCodFuso.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtCodFuso.DataSourceTableName = Nothing
			Me.txtCodFuso.DataSourceUID = Nothing
			Me.txtCodFuso.Description = ""
			Me.txtCodFuso.DisplayDesc = False
			Me.txtCodFuso.FontSize = -1
			Me.txtCodFuso.FromPane = 0
			Me.txtCodFuso.LenDataSource = 254
			Me.txtCodFuso.LinkTo = "lblCodFuso"
			Me.txtCodFuso.Location = New System.Drawing.Point(329, 362)
			Me.txtCodFuso.Multiline = True
			Me.txtCodFuso.Name = "txtCodFuso"
			Me.txtCodFuso.QuebraAutomaticaLinha = False
			Me.txtCodFuso.RightJustified = False
			Me.txtCodFuso.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtCodFuso.ShowSearchIconOnGotFocus = False
			Me.txtCodFuso.Size = New System.Drawing.Size(333, 14)
			Me.txtCodFuso.String = ""
			Me.txtCodFuso.SuppressZeros = False
			Me.txtCodFuso.TabIndex = 67
			Me.txtCodFuso.TabOrder = 12
			Me.txtCodFuso.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtCodFuso.ToPane = 0
			Me.txtCodFuso.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_NUMBER
			Me.txtCodFuso.Value = ""
			Me.txtCodFuso.WithEvents = False
			'
			'btnLCte
			'
			Me.btnLCte.AffectsFormMode = True
			Me.btnLCte.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnLCte.Caption = "Obter On-Line"
			Me.btnLCte.ChooseFromListUID = ""
			Me.btnLCte.Description = ""
			Me.btnLCte.DisplayDesc = False
			Me.btnLCte.FontSize = -1
			Me.btnLCte.FromPane = 0
			Me.btnLCte.Image = ""
			Me.btnLCte.LinkTo = ""
			Me.btnLCte.Location = New System.Drawing.Point(668, 61)
			Me.btnLCte.Name = "btnLCte"
			Me.btnLCte.RightJustified = False
			Me.btnLCte.Size = New System.Drawing.Size(87, 20)
			Me.btnLCte.TabIndex = 66
			Me.btnLCte.Text = "Obter On-Line"
			Me.btnLCte.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnLCte.ToPane = 0
			Me.btnLCte.UseVisualStyleBackColor = True
			Me.btnLCte.WithEvents = True
			'
			'lblFuso
			'
			Me.lblFuso.AffectsFormMode = True
			Me.lblFuso.Caption = "Ajuste do Fuso Horário - Acréscimo ou Subtração de ""minutos"" da data de emissão d" &
    "os eventos SEFAZ"
			Me.lblFuso.Description = ""
			Me.lblFuso.DisplayDesc = False
			Me.lblFuso.FontSize = -1
			Me.lblFuso.FromPane = 0
			Me.lblFuso.Image = Nothing
			Me.lblFuso.LinkTo = "txtFuso"
			Me.lblFuso.Location = New System.Drawing.Point(6, 338)
			Me.lblFuso.Name = "lblFuso"
			Me.lblFuso.RightJustified = False
			Me.lblFuso.Size = New System.Drawing.Size(501, 14)
			Me.lblFuso.TabIndex = 65
			Me.lblFuso.Text = "Ajuste do Fuso Horário - Acréscimo ou Subtração de ""minutos"" da data de emissão d" &
    "os eventos SEFAZ"
			Me.lblFuso.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblFuso.ToPane = 0
			Me.lblFuso.WithEvents = False
			'
			'txtFuso
			'
			Me.txtFuso.Active = False
			Me.txtFuso.AffectsFormMode = True
			Me.txtFuso.BackColor = -1
			Me.txtFuso.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtFuso.DataSourceTableName = Nothing
			Me.txtFuso.DataSourceUID = Nothing
			Me.txtFuso.Description = ""
			Me.txtFuso.DisplayDesc = False
			Me.txtFuso.FontSize = -1
			Me.txtFuso.FromPane = 0
			Me.txtFuso.LenDataSource = 10
			Me.txtFuso.LinkTo = "lblFuso"
			Me.txtFuso.Location = New System.Drawing.Point(527, 338)
			Me.txtFuso.Multiline = True
			Me.txtFuso.Name = "txtFuso"
			Me.txtFuso.QuebraAutomaticaLinha = False
			Me.txtFuso.RightJustified = False
			Me.txtFuso.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtFuso.ShowSearchIconOnGotFocus = False
			Me.txtFuso.Size = New System.Drawing.Size(135, 14)
			Me.txtFuso.String = ""
			Me.txtFuso.SuppressZeros = False
			Me.txtFuso.TabIndex = 64
			Me.txtFuso.TabOrder = 11
			Me.txtFuso.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtFuso.ToPane = 0
			Me.txtFuso.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_NUMBER
			Me.txtFuso.Value = ""
			Me.txtFuso.WithEvents = False
			'
			'btnDirCU
			'
			Me.btnDirCU.AffectsFormMode = True
			Me.btnDirCU.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnDirCU.Caption = "Procurar"
			Me.btnDirCU.ChooseFromListUID = ""
			Me.btnDirCU.Description = ""
			Me.btnDirCU.DisplayDesc = False
			Me.btnDirCU.FontSize = -1
			Me.btnDirCU.FromPane = 0
			Me.btnDirCU.Image = ""
			Me.btnDirCU.LinkTo = ""
			Me.btnDirCU.Location = New System.Drawing.Point(668, 254)
			Me.btnDirCU.Name = "btnDirCU"
			Me.btnDirCU.RightJustified = False
			Me.btnDirCU.Size = New System.Drawing.Size(87, 20)
			Me.btnDirCU.TabIndex = 63
			Me.btnDirCU.Text = "Procurar"
			Me.btnDirCU.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnDirCU.ToPane = 0
			Me.btnDirCU.UseVisualStyleBackColor = True
			Me.btnDirCU.WithEvents = True
			'
			'lblDirCU
			'
			Me.lblDirCU.AffectsFormMode = True
			Me.lblDirCU.Caption = "Diretório DACT-e Customizado"
			Me.lblDirCU.Description = ""
			Me.lblDirCU.DisplayDesc = False
			Me.lblDirCU.FontSize = -1
			Me.lblDirCU.FromPane = 0
			Me.lblDirCU.Image = Nothing
			Me.lblDirCU.LinkTo = "txtDirCU"
			Me.lblDirCU.Location = New System.Drawing.Point(6, 257)
			Me.lblDirCU.Name = "lblDirCU"
			Me.lblDirCU.RightJustified = False
			Me.lblDirCU.Size = New System.Drawing.Size(297, 14)
			Me.lblDirCU.TabIndex = 62
			Me.lblDirCU.Text = "Diretório DACT-e Customizado"
			Me.lblDirCU.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblDirCU.ToPane = 0
			Me.lblDirCU.WithEvents = False
			'
			'txtDirCU
			'
			Me.txtDirCU.Active = False
			Me.txtDirCU.AffectsFormMode = True
			Me.txtDirCU.BackColor = -1
			Me.txtDirCU.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtDirCU.DataSourceTableName = Nothing
			Me.txtDirCU.DataSourceUID = Nothing
			Me.txtDirCU.Description = ""
			Me.txtDirCU.DisplayDesc = False
			Me.txtDirCU.FontSize = -1
			Me.txtDirCU.FromPane = 0
			Me.txtDirCU.LenDataSource = 254
			Me.txtDirCU.LinkTo = "lblDirCU"
			Me.txtDirCU.Location = New System.Drawing.Point(329, 257)
			Me.txtDirCU.Multiline = True
			Me.txtDirCU.Name = "txtDirCU"
			Me.txtDirCU.QuebraAutomaticaLinha = False
			Me.txtDirCU.RightJustified = False
			Me.txtDirCU.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtDirCU.ShowSearchIconOnGotFocus = False
			Me.txtDirCU.Size = New System.Drawing.Size(333, 14)
			Me.txtDirCU.String = ""
			Me.txtDirCU.SuppressZeros = False
			Me.txtDirCU.TabIndex = 61
			Me.txtDirCU.TabOrder = 8
			Me.txtDirCU.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtDirCU.ToPane = 0
			Me.txtDirCU.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtDirCU.Value = ""
			Me.txtDirCU.WithEvents = False
			'
			'btnDirD
			'
			Me.btnDirD.AffectsFormMode = True
			Me.btnDirD.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnDirD.Caption = "Procurar"
			Me.btnDirD.ChooseFromListUID = ""
			Me.btnDirD.Description = ""
			Me.btnDirD.DisplayDesc = False
			Me.btnDirD.FontSize = -1
			Me.btnDirD.FromPane = 0
			Me.btnDirD.Image = ""
			Me.btnDirD.LinkTo = ""
			Me.btnDirD.Location = New System.Drawing.Point(668, 229)
			Me.btnDirD.Name = "btnDirD"
			Me.btnDirD.RightJustified = False
			Me.btnDirD.Size = New System.Drawing.Size(87, 20)
			Me.btnDirD.TabIndex = 60
			Me.btnDirD.Text = "Procurar"
			Me.btnDirD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnDirD.ToPane = 0
			Me.btnDirD.UseVisualStyleBackColor = True
			Me.btnDirD.WithEvents = True
			'
			'lblDirD
			'
			Me.lblDirD.AffectsFormMode = True
			Me.lblDirD.Caption = "Diretório de geração de DACT-e (PDF)"
			Me.lblDirD.Description = ""
			Me.lblDirD.DisplayDesc = False
			Me.lblDirD.FontSize = -1
			Me.lblDirD.FromPane = 0
			Me.lblDirD.Image = Nothing
			Me.lblDirD.LinkTo = "txtDirD"
			Me.lblDirD.Location = New System.Drawing.Point(6, 232)
			Me.lblDirD.Name = "lblDirD"
			Me.lblDirD.RightJustified = False
			Me.lblDirD.Size = New System.Drawing.Size(297, 14)
			Me.lblDirD.TabIndex = 59
			Me.lblDirD.Text = "Diretório de geração de DACT-e (PDF)"
			Me.lblDirD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblDirD.ToPane = 0
			Me.lblDirD.WithEvents = False
			'
			'txtDirD
			'
			Me.txtDirD.Active = False
			Me.txtDirD.AffectsFormMode = True
			Me.txtDirD.BackColor = -1
			Me.txtDirD.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtDirD.DataSourceTableName = Nothing
			Me.txtDirD.DataSourceUID = Nothing
			Me.txtDirD.Description = ""
			Me.txtDirD.DisplayDesc = False
			Me.txtDirD.FontSize = -1
			Me.txtDirD.FromPane = 0
			Me.txtDirD.LenDataSource = 254
			Me.txtDirD.LinkTo = "lblDirD"
			Me.txtDirD.Location = New System.Drawing.Point(329, 232)
			Me.txtDirD.Multiline = True
			Me.txtDirD.Name = "txtDirD"
			Me.txtDirD.QuebraAutomaticaLinha = False
			Me.txtDirD.RightJustified = False
			Me.txtDirD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtDirD.ShowSearchIconOnGotFocus = False
			Me.txtDirD.Size = New System.Drawing.Size(333, 14)
			Me.txtDirD.String = ""
			Me.txtDirD.SuppressZeros = False
			Me.txtDirD.TabIndex = 58
			Me.txtDirD.TabOrder = 7
			Me.txtDirD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtDirD.ToPane = 0
			Me.txtDirD.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtDirD.Value = ""
			Me.txtDirD.WithEvents = False
			'
			'btnlgDNFe
			'
			Me.btnlgDNFe.AffectsFormMode = True
			Me.btnlgDNFe.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnlgDNFe.Caption = "Procurar"
			Me.btnlgDNFe.ChooseFromListUID = ""
			Me.btnlgDNFe.Description = ""
			Me.btnlgDNFe.DisplayDesc = False
			Me.btnlgDNFe.FontSize = -1
			Me.btnlgDNFe.FromPane = 0
			Me.btnlgDNFe.Image = ""
			Me.btnlgDNFe.LinkTo = ""
			Me.btnlgDNFe.Location = New System.Drawing.Point(668, 203)
			Me.btnlgDNFe.Name = "btnlgDNFe"
			Me.btnlgDNFe.RightJustified = False
			Me.btnlgDNFe.Size = New System.Drawing.Size(87, 20)
			Me.btnlgDNFe.TabIndex = 57
			Me.btnlgDNFe.Text = "Procurar"
			Me.btnlgDNFe.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnlgDNFe.ToPane = 0
			Me.btnlgDNFe.UseVisualStyleBackColor = True
			Me.btnlgDNFe.WithEvents = True
			'
			'lbllgDNFe
			'
			Me.lbllgDNFe.AffectsFormMode = True
			Me.lbllgDNFe.Caption = "Logo do DACT-e (96 x 96 px)"
			Me.lbllgDNFe.Description = ""
			Me.lbllgDNFe.DisplayDesc = False
			Me.lbllgDNFe.FontSize = -1
			Me.lbllgDNFe.FromPane = 0
			Me.lbllgDNFe.Image = Nothing
			Me.lbllgDNFe.LinkTo = "txtlgDNFe"
			Me.lbllgDNFe.Location = New System.Drawing.Point(6, 206)
			Me.lbllgDNFe.Name = "lbllgDNFe"
			Me.lbllgDNFe.RightJustified = False
			Me.lbllgDNFe.Size = New System.Drawing.Size(297, 14)
			Me.lbllgDNFe.TabIndex = 56
			Me.lbllgDNFe.Text = "Logo do DACT-e (96 x 96 px)"
			Me.lbllgDNFe.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lbllgDNFe.ToPane = 0
			Me.lbllgDNFe.WithEvents = False
			'
			'txtlgDNFe
			'
			Me.txtlgDNFe.Active = False
			Me.txtlgDNFe.AffectsFormMode = True
			Me.txtlgDNFe.BackColor = -1
			Me.txtlgDNFe.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtlgDNFe.DataSourceTableName = Nothing
			Me.txtlgDNFe.DataSourceUID = Nothing
			Me.txtlgDNFe.Description = ""
			Me.txtlgDNFe.DisplayDesc = False
			Me.txtlgDNFe.FontSize = -1
			Me.txtlgDNFe.FromPane = 0
			Me.txtlgDNFe.LenDataSource = 254
			Me.txtlgDNFe.LinkTo = "lbllgDNFe"
			Me.txtlgDNFe.Location = New System.Drawing.Point(329, 206)
			Me.txtlgDNFe.Multiline = True
			Me.txtlgDNFe.Name = "txtlgDNFe"
			Me.txtlgDNFe.QuebraAutomaticaLinha = False
			Me.txtlgDNFe.RightJustified = False
			Me.txtlgDNFe.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtlgDNFe.ShowSearchIconOnGotFocus = False
			Me.txtlgDNFe.Size = New System.Drawing.Size(333, 14)
			Me.txtlgDNFe.String = ""
			Me.txtlgDNFe.SuppressZeros = False
			Me.txtlgDNFe.TabIndex = 55
			Me.txtlgDNFe.TabOrder = 6
			Me.txtlgDNFe.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtlgDNFe.ToPane = 0
			Me.txtlgDNFe.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.txtlgDNFe.Value = ""
			Me.txtlgDNFe.WithEvents = False
			'
			'lblDtIni
			'
			Me.lblDtIni.AffectsFormMode = True
			Me.lblDtIni.Caption = "Data de inicio dos envios de CT-e através deste add-on"
			Me.lblDtIni.Description = ""
			Me.lblDtIni.DisplayDesc = False
			Me.lblDtIni.FontSize = -1
			Me.lblDtIni.FromPane = 0
			Me.lblDtIni.Image = Nothing
			Me.lblDtIni.LinkTo = "txtDtIni"
			Me.lblDtIni.Location = New System.Drawing.Point(6, 134)
			Me.lblDtIni.Name = "lblDtIni"
			Me.lblDtIni.RightJustified = False
			Me.lblDtIni.Size = New System.Drawing.Size(277, 14)
			Me.lblDtIni.TabIndex = 54
			Me.lblDtIni.Text = "Data de inicio dos envios de CT-e através deste add-on"
			Me.lblDtIni.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblDtIni.ToPane = 0
			Me.lblDtIni.WithEvents = False
			'
			'txtDtIni
			'
			Me.txtDtIni.Active = False
			Me.txtDtIni.AffectsFormMode = True
			Me.txtDtIni.BackColor = -1
			Me.txtDtIni.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtDtIni.DataSourceTableName = Nothing
			Me.txtDtIni.DataSourceUID = Nothing
			Me.txtDtIni.Description = ""
			Me.txtDtIni.DisplayDesc = False
			Me.txtDtIni.FontSize = -1
			Me.txtDtIni.FromPane = 0
			Me.txtDtIni.LenDataSource = 10
			Me.txtDtIni.LinkTo = "lblDtIni"
			Me.txtDtIni.Location = New System.Drawing.Point(329, 134)
			Me.txtDtIni.Multiline = True
			Me.txtDtIni.Name = "txtDtIni"
			Me.txtDtIni.QuebraAutomaticaLinha = False
			Me.txtDtIni.RightJustified = False
			Me.txtDtIni.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtDtIni.ShowSearchIconOnGotFocus = False
			Me.txtDtIni.Size = New System.Drawing.Size(135, 14)
			Me.txtDtIni.String = ""
			Me.txtDtIni.SuppressZeros = False
			Me.txtDtIni.TabIndex = 53
			Me.txtDtIni.TabOrder = 3
			Me.txtDtIni.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtDtIni.ToPane = 0
			Me.txtDtIni.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
			Me.txtDtIni.Value = ""
			Me.txtDtIni.WithEvents = False
			'
			'ddlMod
			'
			Me.ddlMod.Active = False
			Me.ddlMod.AffectsFormMode = True
			Me.ddlMod.BackColor = -1
			Me.ddlMod.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ddlMod.DataSourceTableName = Nothing
			Me.ddlMod.DataSourceUID = Nothing
			Me.ddlMod.Description = ""
			Me.ddlMod.DisplayDesc = True
			Me.ddlMod.FontSize = -1
			Me.ddlMod.FromPane = 0
			Me.ddlMod.LenDataSource = 2
			Me.ddlMod.LinkTo = "lblMod"
			Me.ddlMod.Location = New System.Drawing.Point(329, 157)
			Me.ddlMod.Multiline = True
			Me.ddlMod.Name = "ddlMod"
			Me.ddlMod.RightJustified = False
			Me.ddlMod.ShowSearchIconOnGotFocus = False
			Me.ddlMod.Size = New System.Drawing.Size(135, 14)
			Me.ddlMod.TabIndex = 52
			Me.ddlMod.TabOrder = 4
			Me.ddlMod.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ddlMod.ToPane = 0
			Me.ddlMod.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ddlMod.WithEvents = True
			'
			'lblMod
			'
			Me.lblMod.AffectsFormMode = True
			Me.lblMod.Caption = "Modal padrão"
			Me.lblMod.Description = ""
			Me.lblMod.DisplayDesc = False
			Me.lblMod.FontSize = -1
			Me.lblMod.FromPane = 0
			Me.lblMod.Image = Nothing
			Me.lblMod.LinkTo = "ddlMod"
			Me.lblMod.Location = New System.Drawing.Point(6, 157)
			Me.lblMod.Name = "lblMod"
			Me.lblMod.RightJustified = False
			Me.lblMod.Size = New System.Drawing.Size(73, 14)
			Me.lblMod.TabIndex = 51
			Me.lblMod.Text = "Modal padrão"
			Me.lblMod.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblMod.ToPane = 0
			Me.lblMod.WithEvents = False
			'
			'btnUsrDed
			'
			Me.btnUsrDed.AffectsFormMode = True
			Me.btnUsrDed.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnUsrDed.Caption = "Procurar"
			Me.btnUsrDed.ChooseFromListUID = ""
			Me.btnUsrDed.Description = ""
			Me.btnUsrDed.DisplayDesc = False
			Me.btnUsrDed.FontSize = -1
			Me.btnUsrDed.FromPane = 0
			Me.btnUsrDed.Image = ""
			Me.btnUsrDed.LinkTo = ""
			Me.btnUsrDed.Location = New System.Drawing.Point(668, 177)
			Me.btnUsrDed.Name = "btnUsrDed"
			Me.btnUsrDed.RightJustified = False
			Me.btnUsrDed.Size = New System.Drawing.Size(87, 20)
			Me.btnUsrDed.TabIndex = 50
			Me.btnUsrDed.Text = "Procurar"
			Me.btnUsrDed.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnUsrDed.ToPane = 0
			Me.btnUsrDed.UseVisualStyleBackColor = True
			Me.btnUsrDed.WithEvents = True
			'
			'lblUsrDed
			'
			Me.lblUsrDed.AffectsFormMode = True
			Me.lblUsrDed.Caption = "Campo que representa o valor do Crédito Outorgado/Presumido"
			Me.lblUsrDed.Description = ""
			Me.lblUsrDed.DisplayDesc = False
			Me.lblUsrDed.FontSize = -1
			Me.lblUsrDed.FromPane = 0
			Me.lblUsrDed.Image = Nothing
			Me.lblUsrDed.LinkTo = "txtUsrDed"
			Me.lblUsrDed.Location = New System.Drawing.Point(6, 181)
			Me.lblUsrDed.Name = "lblUsrDed"
			Me.lblUsrDed.RightJustified = False
			Me.lblUsrDed.Size = New System.Drawing.Size(314, 14)
			Me.lblUsrDed.TabIndex = 49
			Me.lblUsrDed.Text = "Campo que representa o valor do Crédito Outorgado/Presumido"
			Me.lblUsrDed.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblUsrDed.ToPane = 0
			Me.lblUsrDed.WithEvents = False
			'
			'txtUsrDed
			'
			Me.txtUsrDed.Active = False
			Me.txtUsrDed.AffectsFormMode = True
			Me.txtUsrDed.BackColor = -1
			Me.txtUsrDed.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtUsrDed.DataSourceTableName = Nothing
			Me.txtUsrDed.DataSourceUID = Nothing
			Me.txtUsrDed.Description = ""
			Me.txtUsrDed.DisplayDesc = False
			Me.txtUsrDed.FontSize = -1
			Me.txtUsrDed.FromPane = 0
			Me.txtUsrDed.LenDataSource = 254
			Me.txtUsrDed.LinkTo = "lblUsrDed"
			Me.txtUsrDed.Location = New System.Drawing.Point(329, 181)
			Me.txtUsrDed.Multiline = True
			Me.txtUsrDed.Name = "txtUsrDed"
			Me.txtUsrDed.QuebraAutomaticaLinha = False
			Me.txtUsrDed.RightJustified = False
			Me.txtUsrDed.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtUsrDed.ShowSearchIconOnGotFocus = False
			Me.txtUsrDed.Size = New System.Drawing.Size(333, 14)
			Me.txtUsrDed.String = ""
			Me.txtUsrDed.SuppressZeros = False
			Me.txtUsrDed.TabIndex = 48
			Me.txtUsrDed.TabOrder = 5
			Me.txtUsrDed.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtUsrDed.ToPane = 0
			Me.txtUsrDed.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtUsrDed.Value = ""
			Me.txtUsrDed.WithEvents = False
			'
			'btnDirCT
			'
			Me.btnDirCT.AffectsFormMode = True
			Me.btnDirCT.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnDirCT.Caption = "Procurar"
			Me.btnDirCT.ChooseFromListUID = ""
			Me.btnDirCT.Description = ""
			Me.btnDirCT.DisplayDesc = False
			Me.btnDirCT.FontSize = -1
			Me.btnDirCT.FromPane = 0
			Me.btnDirCT.Image = ""
			Me.btnDirCT.LinkTo = ""
			Me.btnDirCT.Location = New System.Drawing.Point(668, 35)
			Me.btnDirCT.Name = "btnDirCT"
			Me.btnDirCT.RightJustified = False
			Me.btnDirCT.Size = New System.Drawing.Size(87, 20)
			Me.btnDirCT.TabIndex = 45
			Me.btnDirCT.Text = "Procurar"
			Me.btnDirCT.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnDirCT.ToPane = 0
			Me.btnDirCT.UseVisualStyleBackColor = True
			Me.btnDirCT.WithEvents = True
			'
			'lblCertDig
			'
			Me.lblCertDig.AffectsFormMode = True
			Me.lblCertDig.Caption = "Nº de Série do Certificado Digital"
			Me.lblCertDig.Description = ""
			Me.lblCertDig.DisplayDesc = False
			Me.lblCertDig.FontSize = -1
			Me.lblCertDig.FromPane = 0
			Me.lblCertDig.Image = Nothing
			Me.lblCertDig.LinkTo = "txtCertDig"
			Me.lblCertDig.Location = New System.Drawing.Point(6, 38)
			Me.lblCertDig.Name = "lblCertDig"
			Me.lblCertDig.RightJustified = False
			Me.lblCertDig.Size = New System.Drawing.Size(161, 14)
			Me.lblCertDig.TabIndex = 44
			Me.lblCertDig.Text = "Nº de Série do Certificado Digital"
			Me.lblCertDig.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblCertDig.ToPane = 0
			Me.lblCertDig.WithEvents = False
			'
			'txtCertDig
			'
			Me.txtCertDig.Active = False
			Me.txtCertDig.AffectsFormMode = True
			Me.txtCertDig.BackColor = -1
			Me.txtCertDig.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtCertDig.DataSourceTableName = Nothing
			Me.txtCertDig.DataSourceUID = Nothing
			Me.txtCertDig.Description = ""
			Me.txtCertDig.DisplayDesc = False
			Me.txtCertDig.FontSize = -1
			Me.txtCertDig.FromPane = 0
			Me.txtCertDig.LenDataSource = 254
			Me.txtCertDig.LinkTo = "lblCertDig"
			Me.txtCertDig.Location = New System.Drawing.Point(329, 38)
			Me.txtCertDig.Multiline = True
			Me.txtCertDig.Name = "txtCertDig"
			Me.txtCertDig.QuebraAutomaticaLinha = False
			Me.txtCertDig.RightJustified = False
			Me.txtCertDig.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtCertDig.ShowSearchIconOnGotFocus = False
			Me.txtCertDig.Size = New System.Drawing.Size(333, 14)
			Me.txtCertDig.String = ""
			Me.txtCertDig.SuppressZeros = False
			Me.txtCertDig.TabIndex = 43
			Me.txtCertDig.TabOrder = 1
			Me.txtCertDig.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtCertDig.ToPane = 0
			Me.txtCertDig.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.txtCertDig.Value = ""
			Me.txtCertDig.WithEvents = False
			'
			'lblKey
			'
			Me.lblKey.AffectsFormMode = True
			Me.lblKey.Caption = "Licença Chave do addOn"
			Me.lblKey.Description = ""
			Me.lblKey.DisplayDesc = False
			Me.lblKey.FontSize = -1
			Me.lblKey.FromPane = 0
			Me.lblKey.Image = Nothing
			Me.lblKey.LinkTo = "txtKey"
			Me.lblKey.Location = New System.Drawing.Point(6, 62)
			Me.lblKey.Name = "lblKey"
			Me.lblKey.RightJustified = False
			Me.lblKey.Size = New System.Drawing.Size(164, 14)
			Me.lblKey.TabIndex = 40
			Me.lblKey.Text = "Licença Chave do addOn"
			Me.lblKey.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblKey.ToPane = 0
			Me.lblKey.WithEvents = False
			'
			'txtKey
			'
			Me.txtKey.Active = False
			Me.txtKey.AffectsFormMode = True
			Me.txtKey.BackColor = -1
			Me.txtKey.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtKey.DataSourceTableName = Nothing
			Me.txtKey.DataSourceUID = Nothing
			Me.txtKey.Description = ""
			Me.txtKey.DisplayDesc = False
			Me.txtKey.FontSize = -1
			Me.txtKey.FromPane = 0
			Me.txtKey.LenDataSource = 0
			Me.txtKey.LinkTo = "lblKey"
			Me.txtKey.Location = New System.Drawing.Point(329, 62)
			Me.txtKey.Multiline = True
			Me.txtKey.Name = "txtKey"
			Me.txtKey.QuebraAutomaticaLinha = True
			Me.txtKey.RightJustified = False
			Me.txtKey.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtKey.ShowSearchIconOnGotFocus = False
			Me.txtKey.Size = New System.Drawing.Size(333, 63)
			Me.txtKey.String = ""
			Me.txtKey.SuppressZeros = False
			Me.txtKey.TabIndex = 39
			Me.txtKey.TabOrder = 2
			Me.txtKey.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtKey.ToPane = 0
			Me.txtKey.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.txtKey.Value = ""
			Me.txtKey.WithEvents = False
			'
			'ddlAmb
			'
			Me.ddlAmb.Active = False
			Me.ddlAmb.AffectsFormMode = True
			Me.ddlAmb.BackColor = -1
			Me.ddlAmb.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ddlAmb.DataSourceTableName = Nothing
			Me.ddlAmb.DataSourceUID = Nothing
			Me.ddlAmb.Description = ""
			Me.ddlAmb.DisplayDesc = True
			Me.ddlAmb.FontSize = -1
			Me.ddlAmb.FromPane = 0
			Me.ddlAmb.LenDataSource = 1
			Me.ddlAmb.LinkTo = "lblAmb"
			Me.ddlAmb.Location = New System.Drawing.Point(329, 15)
			Me.ddlAmb.Multiline = True
			Me.ddlAmb.Name = "ddlAmb"
			Me.ddlAmb.RightJustified = False
			Me.ddlAmb.ShowSearchIconOnGotFocus = False
			Me.ddlAmb.Size = New System.Drawing.Size(135, 14)
			Me.ddlAmb.TabIndex = 38
			Me.ddlAmb.TabOrder = 0
			Me.ddlAmb.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ddlAmb.ToPane = 0
			Me.ddlAmb.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ddlAmb.WithEvents = True
			'
			'lblAmb
			'
			Me.lblAmb.AffectsFormMode = True
			Me.lblAmb.Caption = "Ambiente"
			Me.lblAmb.Description = ""
			Me.lblAmb.DisplayDesc = False
			Me.lblAmb.FontSize = -1
			Me.lblAmb.FromPane = 0
			Me.lblAmb.Image = Nothing
			Me.lblAmb.LinkTo = "ddlAmb"
			Me.lblAmb.Location = New System.Drawing.Point(6, 15)
			Me.lblAmb.Name = "lblAmb"
			Me.lblAmb.RightJustified = False
			Me.lblAmb.Size = New System.Drawing.Size(73, 14)
			Me.lblAmb.TabIndex = 24
			Me.lblAmb.Text = "Ambiente"
			Me.lblAmb.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblAmb.ToPane = 0
			Me.lblAmb.WithEvents = False
			'
			'pgConfig2
			'
			Me.pgConfig2.Controls.Add(Me.ckSemRem)
			Me.pgConfig2.Controls.Add(Me.ckSemExRc)
			Me.pgConfig2.Controls.Add(Me.ckImpFedOS)
			Me.pgConfig2.Controls.Add(Me.ckVlAveAut)
			Me.pgConfig2.Controls.Add(Me.ckSVal)
			Me.pgConfig2.Location = New System.Drawing.Point(4, 22)
			Me.pgConfig2.Name = "pgConfig2"
			Me.pgConfig2.Padding = New System.Windows.Forms.Padding(3)
			Me.pgConfig2.Size = New System.Drawing.Size(772, 472)
			Me.pgConfig2.TabIndex = 5
			Me.pgConfig2.Text = "Configurações gerais 2"
			Me.pgConfig2.UseVisualStyleBackColor = True
			'
			'ckSemRem
			'
			Me.ckSemRem.AffectsFormMode = True
			Me.ckSemRem.Caption = "Padrão aba Remetente em branco"
			Me.ckSemRem.DataSourceTableName = ""
			Me.ckSemRem.DataSourceUID = Nothing
			Me.ckSemRem.Description = ""
			Me.ckSemRem.DisplayDesc = False
			Me.ckSemRem.FontSize = -1
			Me.ckSemRem.FromPane = 0
			Me.ckSemRem.Image = Nothing
			Me.ckSemRem.LinkTo = ""
			Me.ckSemRem.Location = New System.Drawing.Point(6, 95)
			Me.ckSemRem.Name = "ckSemRem"
			Me.ckSemRem.RightJustified = False
			Me.ckSemRem.Size = New System.Drawing.Size(274, 14)
			Me.ckSemRem.TabIndex = 215
			Me.ckSemRem.Text = "Padrão aba Remetente em branco"
			Me.ckSemRem.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ckSemRem.ToPane = 0
			Me.ckSemRem.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ckSemRem.UseVisualStyleBackColor = True
			Me.ckSemRem.ValOff = Nothing
			Me.ckSemRem.ValOn = Nothing
			Me.ckSemRem.WithEvents = False
			'
			'ckSemExRc
			'
			Me.ckSemExRc.AffectsFormMode = True
			Me.ckSemExRc.Caption = "Padrão sem Expedidor e Recebedor"
			Me.ckSemExRc.DataSourceTableName = ""
			Me.ckSemExRc.DataSourceUID = Nothing
			Me.ckSemExRc.Description = ""
			Me.ckSemExRc.DisplayDesc = False
			Me.ckSemExRc.FontSize = -1
			Me.ckSemExRc.FromPane = 0
			Me.ckSemExRc.Image = Nothing
			Me.ckSemExRc.LinkTo = ""
			Me.ckSemExRc.Location = New System.Drawing.Point(6, 75)
			Me.ckSemExRc.Name = "ckSemExRc"
			Me.ckSemExRc.RightJustified = False
			Me.ckSemExRc.Size = New System.Drawing.Size(274, 14)
			Me.ckSemExRc.TabIndex = 214
			Me.ckSemExRc.Text = "Padrão sem Expedidor e Recebedor"
			Me.ckSemExRc.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ckSemExRc.ToPane = 0
			Me.ckSemExRc.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ckSemExRc.UseVisualStyleBackColor = True
			Me.ckSemExRc.ValOff = Nothing
			Me.ckSemExRc.ValOn = Nothing
			Me.ckSemExRc.WithEvents = False
			'
			'ckImpFedOS
			'
			Me.ckImpFedOS.AffectsFormMode = True
			Me.ckImpFedOS.Caption = "Exibir impostos federais em Observações Gerais no DACTe OS "
			Me.ckImpFedOS.DataSourceTableName = ""
			Me.ckImpFedOS.DataSourceUID = Nothing
			Me.ckImpFedOS.Description = ""
			Me.ckImpFedOS.DisplayDesc = False
			Me.ckImpFedOS.FontSize = -1
			Me.ckImpFedOS.FromPane = 0
			Me.ckImpFedOS.Image = Nothing
			Me.ckImpFedOS.LinkTo = ""
			Me.ckImpFedOS.Location = New System.Drawing.Point(6, 35)
			Me.ckImpFedOS.Name = "ckImpFedOS"
			Me.ckImpFedOS.RightJustified = False
			Me.ckImpFedOS.Size = New System.Drawing.Size(424, 14)
			Me.ckImpFedOS.TabIndex = 213
			Me.ckImpFedOS.Text = "Exibir impostos federais em Observações Gerais no DACTe OS "
			Me.ckImpFedOS.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ckImpFedOS.ToPane = 0
			Me.ckImpFedOS.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ckImpFedOS.UseVisualStyleBackColor = True
			Me.ckImpFedOS.ValOff = Nothing
			Me.ckImpFedOS.ValOn = Nothing
			Me.ckImpFedOS.WithEvents = False
			'
			'ckVlAveAut
			'
			Me.ckVlAveAut.AffectsFormMode = True
			Me.ckVlAveAut.Caption = "Ao importar XML`s de NF-e, carregar e somar automaticamente o valor das tags ""vNF" &
    """ no campo ""Valor Carga Averb."""
			Me.ckVlAveAut.DataSourceTableName = ""
			Me.ckVlAveAut.DataSourceUID = Nothing
			Me.ckVlAveAut.Description = ""
			Me.ckVlAveAut.DisplayDesc = False
			Me.ckVlAveAut.FontSize = -1
			Me.ckVlAveAut.FromPane = 0
			Me.ckVlAveAut.Image = Nothing
			Me.ckVlAveAut.LinkTo = ""
			Me.ckVlAveAut.Location = New System.Drawing.Point(6, 15)
			Me.ckVlAveAut.Name = "ckVlAveAut"
			Me.ckVlAveAut.RightJustified = False
			Me.ckVlAveAut.Size = New System.Drawing.Size(586, 14)
			Me.ckVlAveAut.TabIndex = 212
			Me.ckVlAveAut.Text = "Ao importar XML`s de NF-e, carregar e somar automaticamente o valor das tags ""vNF" &
    """ no campo ""Valor Carga Averb."""
			Me.ckVlAveAut.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ckVlAveAut.ToPane = 0
			Me.ckVlAveAut.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ckVlAveAut.UseVisualStyleBackColor = True
			Me.ckVlAveAut.ValOff = Nothing
			Me.ckVlAveAut.ValOn = Nothing
			Me.ckVlAveAut.WithEvents = False
			'
			'ckSVal
			'
			Me.ckSVal.AffectsFormMode = True
			Me.ckSVal.Caption = "Salvar CT-e sem preencher os campos obrigatórios"
			Me.ckSVal.DataSourceTableName = ""
			Me.ckSVal.DataSourceUID = Nothing
			Me.ckSVal.Description = ""
			Me.ckSVal.DisplayDesc = False
			Me.ckSVal.FontSize = -1
			Me.ckSVal.FromPane = 0
			Me.ckSVal.Image = Nothing
			Me.ckSVal.LinkTo = ""
			Me.ckSVal.Location = New System.Drawing.Point(6, 55)
			Me.ckSVal.Name = "ckSVal"
			Me.ckSVal.RightJustified = False
			Me.ckSVal.Size = New System.Drawing.Size(274, 14)
			Me.ckSVal.TabIndex = 211
			Me.ckSVal.Text = "Salvar CT-e sem preencher os campos obrigatórios"
			Me.ckSVal.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ckSVal.ToPane = 0
			Me.ckSVal.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ckSVal.UseVisualStyleBackColor = True
			Me.ckSVal.ValOff = Nothing
			Me.ckSVal.ValOn = Nothing
			Me.ckSVal.WithEvents = False
			'
			'pgEmail
			'
			Me.pgEmail.Controls.Add(Me.txtPassoI)
			Me.pgEmail.Controls.Add(Me.btnEmailT)
			Me.pgEmail.Controls.Add(Me.lblEmailT)
			Me.pgEmail.Controls.Add(Me.lblDsCpl)
			Me.pgEmail.Controls.Add(Me.txtDsCpl)
			Me.pgEmail.Controls.Add(Me.ckPdf)
			Me.pgEmail.Controls.Add(Me.ckSsl)
			Me.pgEmail.Controls.Add(Me.lblUsr)
			Me.pgEmail.Controls.Add(Me.txtUsr)
			Me.pgEmail.Controls.Add(Me.lblSEmail)
			Me.pgEmail.Controls.Add(Me.txtSEmail)
			Me.pgEmail.Controls.Add(Me.lblEmail)
			Me.pgEmail.Controls.Add(Me.txtEmail)
			Me.pgEmail.Controls.Add(Me.lblPorta)
			Me.pgEmail.Controls.Add(Me.txtPorta)
			Me.pgEmail.Controls.Add(Me.lblHost)
			Me.pgEmail.Controls.Add(Me.txtHost)
			Me.pgEmail.Location = New System.Drawing.Point(4, 22)
			Me.pgEmail.Name = "pgEmail"
			Me.pgEmail.Padding = New System.Windows.Forms.Padding(3)
			Me.pgEmail.Size = New System.Drawing.Size(772, 472)
			Me.pgEmail.TabIndex = 4
			Me.pgEmail.Text = "E-Mail"
			Me.pgEmail.UseVisualStyleBackColor = True
			'
			'txtPassoI
			'
			Me.txtPassoI.Active = False
			Me.txtPassoI.AffectsFormMode = True
			Me.txtPassoI.BackColor = -1
			Me.txtPassoI.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtPassoI.DataSourceTableName = Nothing
			Me.txtPassoI.DataSourceUID = Nothing
			Me.txtPassoI.Description = ""
			Me.txtPassoI.DisplayDesc = False
			Me.txtPassoI.FontSize = -1
			Me.txtPassoI.FromPane = 0
			Me.txtPassoI.LenDataSource = 10
			Me.txtPassoI.LinkTo = "lblPassoI"
			Me.txtPassoI.Location = New System.Drawing.Point(220, 205)
			Me.txtPassoI.Multiline = True
			Me.txtPassoI.Name = "txtPassoI"
			Me.txtPassoI.QuebraAutomaticaLinha = False
			Me.txtPassoI.RightJustified = False
			Me.txtPassoI.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtPassoI.ShowSearchIconOnGotFocus = False
			Me.txtPassoI.Size = New System.Drawing.Size(450, 14)
			Me.txtPassoI.String = ""
			Me.txtPassoI.SuppressZeros = False
			Me.txtPassoI.TabIndex = 62
			Me.txtPassoI.TabOrder = 0
			Me.txtPassoI.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtPassoI.ToPane = 1
			Me.txtPassoI.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.txtPassoI.Value = ""
			Me.txtPassoI.WithEvents = True
			'
			'btnEmailT
			'
			Me.btnEmailT.AffectsFormMode = True
			Me.btnEmailT.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnEmailT.Caption = "Enviar"
			Me.btnEmailT.ChooseFromListUID = ""
			Me.btnEmailT.Description = ""
			Me.btnEmailT.DisplayDesc = False
			Me.btnEmailT.FontSize = -1
			Me.btnEmailT.FromPane = 0
			Me.btnEmailT.Image = ""
			Me.btnEmailT.LinkTo = ""
			Me.btnEmailT.Location = New System.Drawing.Point(676, 199)
			Me.btnEmailT.Name = "btnEmailT"
			Me.btnEmailT.RightJustified = False
			Me.btnEmailT.Size = New System.Drawing.Size(75, 20)
			Me.btnEmailT.TabIndex = 61
			Me.btnEmailT.Text = "Enviar"
			Me.btnEmailT.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnEmailT.ToPane = 0
			Me.btnEmailT.UseVisualStyleBackColor = True
			Me.btnEmailT.WithEvents = True
			'
			'lblEmailT
			'
			Me.lblEmailT.AffectsFormMode = True
			Me.lblEmailT.Caption = "E-Mail de Teste"
			Me.lblEmailT.Description = ""
			Me.lblEmailT.DisplayDesc = False
			Me.lblEmailT.FontSize = -1
			Me.lblEmailT.FromPane = 0
			Me.lblEmailT.Image = Nothing
			Me.lblEmailT.LinkTo = "txtEmailT"
			Me.lblEmailT.Location = New System.Drawing.Point(6, 205)
			Me.lblEmailT.Name = "lblEmailT"
			Me.lblEmailT.RightJustified = False
			Me.lblEmailT.Size = New System.Drawing.Size(208, 14)
			Me.lblEmailT.TabIndex = 60
			Me.lblEmailT.Text = "E-Mail de Teste"
			Me.lblEmailT.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblEmailT.ToPane = 0
			Me.lblEmailT.WithEvents = False
			'
			'lblDsCpl
			'
			Me.lblDsCpl.AffectsFormMode = True
			Me.lblDsCpl.Caption = "Descrição complementar"
			Me.lblDsCpl.Description = ""
			Me.lblDsCpl.DisplayDesc = False
			Me.lblDsCpl.FontSize = -1
			Me.lblDsCpl.FromPane = 0
			Me.lblDsCpl.Image = Nothing
			Me.lblDsCpl.LinkTo = "txtDsCpl"
			Me.lblDsCpl.Location = New System.Drawing.Point(6, 107)
			Me.lblDsCpl.Name = "lblDsCpl"
			Me.lblDsCpl.RightJustified = False
			Me.lblDsCpl.Size = New System.Drawing.Size(208, 14)
			Me.lblDsCpl.TabIndex = 58
			Me.lblDsCpl.Text = "Descrição complementar"
			Me.lblDsCpl.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblDsCpl.ToPane = 0
			Me.lblDsCpl.WithEvents = False
			'
			'txtDsCpl
			'
			Me.txtDsCpl.Active = False
			Me.txtDsCpl.AffectsFormMode = True
			Me.txtDsCpl.BackColor = -1
			Me.txtDsCpl.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtDsCpl.DataSourceTableName = Nothing
			Me.txtDsCpl.DataSourceUID = Nothing
			Me.txtDsCpl.Description = ""
			Me.txtDsCpl.DisplayDesc = False
			Me.txtDsCpl.FontSize = -1
			Me.txtDsCpl.FromPane = 0
			Me.txtDsCpl.LenDataSource = 0
			Me.txtDsCpl.LinkTo = "lblDsCpl"
			Me.txtDsCpl.Location = New System.Drawing.Point(220, 107)
			Me.txtDsCpl.Multiline = True
			Me.txtDsCpl.Name = "txtDsCpl"
			Me.txtDsCpl.QuebraAutomaticaLinha = True
			Me.txtDsCpl.RightJustified = False
			Me.txtDsCpl.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtDsCpl.ShowSearchIconOnGotFocus = False
			Me.txtDsCpl.Size = New System.Drawing.Size(531, 50)
			Me.txtDsCpl.String = ""
			Me.txtDsCpl.SuppressZeros = False
			Me.txtDsCpl.TabIndex = 57
			Me.txtDsCpl.TabOrder = 5
			Me.txtDsCpl.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtDsCpl.ToPane = 0
			Me.txtDsCpl.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.txtDsCpl.Value = ""
			Me.txtDsCpl.WithEvents = False
			'
			'ckPdf
			'
			Me.ckPdf.AffectsFormMode = True
			Me.ckPdf.Caption = "Enviar PDF do DACT-e junto com XML autorizado?"
			Me.ckPdf.DataSourceTableName = ""
			Me.ckPdf.DataSourceUID = Nothing
			Me.ckPdf.Description = ""
			Me.ckPdf.DisplayDesc = False
			Me.ckPdf.FontSize = -1
			Me.ckPdf.FromPane = 0
			Me.ckPdf.Image = Nothing
			Me.ckPdf.LinkTo = ""
			Me.ckPdf.Location = New System.Drawing.Point(7, 185)
			Me.ckPdf.Name = "ckPdf"
			Me.ckPdf.RightJustified = False
			Me.ckPdf.Size = New System.Drawing.Size(433, 14)
			Me.ckPdf.TabIndex = 56
			Me.ckPdf.Text = "Enviar PDF do DACT-e junto com XML autorizado?"
			Me.ckPdf.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ckPdf.ToPane = 0
			Me.ckPdf.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ckPdf.UseVisualStyleBackColor = True
			Me.ckPdf.ValOff = Nothing
			Me.ckPdf.ValOn = Nothing
			Me.ckPdf.WithEvents = False
			'
			'ckSsl
			'
			Me.ckSsl.AffectsFormMode = True
			Me.ckSsl.Caption = "Usa SSL/TLS na autenticação?"
			Me.ckSsl.DataSourceTableName = ""
			Me.ckSsl.DataSourceUID = Nothing
			Me.ckSsl.Description = ""
			Me.ckSsl.DisplayDesc = False
			Me.ckSsl.FontSize = -1
			Me.ckSsl.FromPane = 0
			Me.ckSsl.Image = Nothing
			Me.ckSsl.LinkTo = ""
			Me.ckSsl.Location = New System.Drawing.Point(7, 163)
			Me.ckSsl.Name = "ckSsl"
			Me.ckSsl.RightJustified = False
			Me.ckSsl.Size = New System.Drawing.Size(433, 14)
			Me.ckSsl.TabIndex = 46
			Me.ckSsl.Text = "Usa SSL/TLS na autenticação?"
			Me.ckSsl.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ckSsl.ToPane = 0
			Me.ckSsl.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ckSsl.UseVisualStyleBackColor = True
			Me.ckSsl.ValOff = Nothing
			Me.ckSsl.ValOn = Nothing
			Me.ckSsl.WithEvents = False
			'
			'lblUsr
			'
			Me.lblUsr.AffectsFormMode = True
			Me.lblUsr.Caption = "Usuário"
			Me.lblUsr.Description = ""
			Me.lblUsr.DisplayDesc = False
			Me.lblUsr.FontSize = -1
			Me.lblUsr.FromPane = 0
			Me.lblUsr.Image = Nothing
			Me.lblUsr.LinkTo = "txtUsr"
			Me.lblUsr.Location = New System.Drawing.Point(6, 87)
			Me.lblUsr.Name = "lblUsr"
			Me.lblUsr.RightJustified = False
			Me.lblUsr.Size = New System.Drawing.Size(208, 14)
			Me.lblUsr.TabIndex = 41
			Me.lblUsr.Text = "Usuário"
			Me.lblUsr.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblUsr.ToPane = 0
			Me.lblUsr.WithEvents = False
			'
			'txtUsr
			'
			Me.txtUsr.Active = False
			Me.txtUsr.AffectsFormMode = True
			Me.txtUsr.BackColor = -1
			Me.txtUsr.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtUsr.DataSourceTableName = Nothing
			Me.txtUsr.DataSourceUID = Nothing
			Me.txtUsr.Description = ""
			Me.txtUsr.DisplayDesc = False
			Me.txtUsr.FontSize = -1
			Me.txtUsr.FromPane = 0
			Me.txtUsr.LenDataSource = 254
			Me.txtUsr.LinkTo = "lblUsr"
			Me.txtUsr.Location = New System.Drawing.Point(220, 87)
			Me.txtUsr.Multiline = True
			Me.txtUsr.Name = "txtUsr"
			Me.txtUsr.QuebraAutomaticaLinha = False
			Me.txtUsr.RightJustified = False
			Me.txtUsr.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtUsr.ShowSearchIconOnGotFocus = False
			Me.txtUsr.Size = New System.Drawing.Size(222, 14)
			Me.txtUsr.String = ""
			Me.txtUsr.SuppressZeros = False
			Me.txtUsr.TabIndex = 40
			Me.txtUsr.TabOrder = 3
			Me.txtUsr.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtUsr.ToPane = 0
			Me.txtUsr.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtUsr.Value = ""
			Me.txtUsr.WithEvents = False
			'
			'lblSEmail
			'
			Me.lblSEmail.AffectsFormMode = True
			Me.lblSEmail.Caption = "Senha do E-Mail"
			Me.lblSEmail.Description = ""
			Me.lblSEmail.DisplayDesc = False
			Me.lblSEmail.FontSize = -1
			Me.lblSEmail.FromPane = 0
			Me.lblSEmail.Image = Nothing
			Me.lblSEmail.LinkTo = "txtSEmail"
			Me.lblSEmail.Location = New System.Drawing.Point(458, 87)
			Me.lblSEmail.Name = "lblSEmail"
			Me.lblSEmail.RightJustified = False
			Me.lblSEmail.Size = New System.Drawing.Size(85, 14)
			Me.lblSEmail.TabIndex = 39
			Me.lblSEmail.Text = "Senha do E-Mail"
			Me.lblSEmail.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblSEmail.ToPane = 0
			Me.lblSEmail.WithEvents = False
			'
			'txtSEmail
			'
			Me.txtSEmail.Active = False
			Me.txtSEmail.AffectsFormMode = True
			Me.txtSEmail.BackColor = -1
			Me.txtSEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtSEmail.DataSourceTableName = Nothing
			Me.txtSEmail.DataSourceUID = Nothing
			Me.txtSEmail.Description = ""
			Me.txtSEmail.DisplayDesc = False
			Me.txtSEmail.FontSize = -1
			Me.txtSEmail.FromPane = 0
			Me.txtSEmail.LenDataSource = 254
			Me.txtSEmail.LinkTo = "lblSEmail"
			Me.txtSEmail.Location = New System.Drawing.Point(549, 86)
			Me.txtSEmail.Multiline = True
			Me.txtSEmail.Name = "txtSEmail"
			Me.txtSEmail.QuebraAutomaticaLinha = False
			Me.txtSEmail.RightJustified = False
			Me.txtSEmail.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtSEmail.ShowSearchIconOnGotFocus = False
			Me.txtSEmail.Size = New System.Drawing.Size(202, 14)
			Me.txtSEmail.String = ""
			Me.txtSEmail.SuppressZeros = False
			Me.txtSEmail.TabIndex = 38
			Me.txtSEmail.TabOrder = 4
			Me.txtSEmail.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtSEmail.ToPane = 0
			Me.txtSEmail.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtSEmail.Value = ""
			Me.txtSEmail.WithEvents = False
			'
			'lblEmail
			'
			Me.lblEmail.AffectsFormMode = True
			Me.lblEmail.Caption = "E-Mail para envio"
			Me.lblEmail.Description = ""
			Me.lblEmail.DisplayDesc = False
			Me.lblEmail.FontSize = -1
			Me.lblEmail.FromPane = 0
			Me.lblEmail.Image = Nothing
			Me.lblEmail.LinkTo = "txtEmail"
			Me.lblEmail.Location = New System.Drawing.Point(6, 64)
			Me.lblEmail.Name = "lblEmail"
			Me.lblEmail.RightJustified = False
			Me.lblEmail.Size = New System.Drawing.Size(208, 14)
			Me.lblEmail.TabIndex = 37
			Me.lblEmail.Text = "E-Mail para envio"
			Me.lblEmail.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblEmail.ToPane = 0
			Me.lblEmail.WithEvents = False
			'
			'txtEmail
			'
			Me.txtEmail.Active = False
			Me.txtEmail.AffectsFormMode = True
			Me.txtEmail.BackColor = -1
			Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtEmail.DataSourceTableName = Nothing
			Me.txtEmail.DataSourceUID = Nothing
			Me.txtEmail.Description = ""
			Me.txtEmail.DisplayDesc = False
			Me.txtEmail.FontSize = -1
			Me.txtEmail.FromPane = 0
			Me.txtEmail.LenDataSource = 254
			Me.txtEmail.LinkTo = "lblEmail"
			Me.txtEmail.Location = New System.Drawing.Point(220, 64)
			Me.txtEmail.Multiline = True
			Me.txtEmail.Name = "txtEmail"
			Me.txtEmail.QuebraAutomaticaLinha = False
			Me.txtEmail.RightJustified = False
			Me.txtEmail.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtEmail.ShowSearchIconOnGotFocus = False
			Me.txtEmail.Size = New System.Drawing.Size(531, 14)
			Me.txtEmail.String = ""
			Me.txtEmail.SuppressZeros = False
			Me.txtEmail.TabIndex = 36
			Me.txtEmail.TabOrder = 2
			Me.txtEmail.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtEmail.ToPane = 0
			Me.txtEmail.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtEmail.Value = ""
			Me.txtEmail.WithEvents = False
			'
			'lblPorta
			'
			Me.lblPorta.AffectsFormMode = True
			Me.lblPorta.Caption = "Porta (padrão = 587)"
			Me.lblPorta.Description = ""
			Me.lblPorta.DisplayDesc = False
			Me.lblPorta.FontSize = -1
			Me.lblPorta.FromPane = 0
			Me.lblPorta.Image = Nothing
			Me.lblPorta.LinkTo = "txtPorta"
			Me.lblPorta.Location = New System.Drawing.Point(6, 41)
			Me.lblPorta.Name = "lblPorta"
			Me.lblPorta.RightJustified = False
			Me.lblPorta.Size = New System.Drawing.Size(208, 14)
			Me.lblPorta.TabIndex = 35
			Me.lblPorta.Text = "Porta (padrão = 587)"
			Me.lblPorta.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblPorta.ToPane = 0
			Me.lblPorta.WithEvents = False
			'
			'txtPorta
			'
			Me.txtPorta.Active = False
			Me.txtPorta.AffectsFormMode = True
			Me.txtPorta.BackColor = -1
			Me.txtPorta.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtPorta.DataSourceTableName = Nothing
			Me.txtPorta.DataSourceUID = Nothing
			Me.txtPorta.Description = ""
			Me.txtPorta.DisplayDesc = False
			Me.txtPorta.FontSize = -1
			Me.txtPorta.FromPane = 0
			Me.txtPorta.LenDataSource = 10
			Me.txtPorta.LinkTo = "lblPorta"
			Me.txtPorta.Location = New System.Drawing.Point(220, 41)
			Me.txtPorta.Multiline = True
			Me.txtPorta.Name = "txtPorta"
			Me.txtPorta.QuebraAutomaticaLinha = False
			Me.txtPorta.RightJustified = False
			Me.txtPorta.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtPorta.ShowSearchIconOnGotFocus = False
			Me.txtPorta.Size = New System.Drawing.Size(222, 14)
			Me.txtPorta.String = ""
			Me.txtPorta.SuppressZeros = False
			Me.txtPorta.TabIndex = 34
			Me.txtPorta.TabOrder = 1
			Me.txtPorta.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtPorta.ToPane = 0
			Me.txtPorta.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_NUMBER
			Me.txtPorta.Value = ""
			Me.txtPorta.WithEvents = False
			'
			'lblHost
			'
			Me.lblHost.AffectsFormMode = True
			Me.lblHost.Caption = "Servidor de SMTP (smtp.emitente.com.br)"
			Me.lblHost.Description = ""
			Me.lblHost.DisplayDesc = False
			Me.lblHost.FontSize = -1
			Me.lblHost.FromPane = 0
			Me.lblHost.Image = Nothing
			Me.lblHost.LinkTo = "txtHost"
			Me.lblHost.Location = New System.Drawing.Point(6, 18)
			Me.lblHost.Name = "lblHost"
			Me.lblHost.RightJustified = False
			Me.lblHost.Size = New System.Drawing.Size(208, 14)
			Me.lblHost.TabIndex = 33
			Me.lblHost.Text = "Servidor de SMTP (smtp.emitente.com.br)"
			Me.lblHost.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblHost.ToPane = 0
			Me.lblHost.WithEvents = False
			'
			'txtHost
			'
			Me.txtHost.Active = False
			Me.txtHost.AffectsFormMode = True
			Me.txtHost.BackColor = -1
			Me.txtHost.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.txtHost.DataSourceTableName = Nothing
			Me.txtHost.DataSourceUID = Nothing
			Me.txtHost.Description = ""
			Me.txtHost.DisplayDesc = False
			Me.txtHost.FontSize = -1
			Me.txtHost.FromPane = 0
			Me.txtHost.LenDataSource = 254
			Me.txtHost.LinkTo = "lblHost"
			Me.txtHost.Location = New System.Drawing.Point(220, 18)
			Me.txtHost.Multiline = True
			Me.txtHost.Name = "txtHost"
			Me.txtHost.QuebraAutomaticaLinha = False
			Me.txtHost.RightJustified = False
			Me.txtHost.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.txtHost.ShowSearchIconOnGotFocus = False
			Me.txtHost.Size = New System.Drawing.Size(531, 14)
			Me.txtHost.String = ""
			Me.txtHost.SuppressZeros = False
			Me.txtHost.TabIndex = 32
			Me.txtHost.TabOrder = 0
			Me.txtHost.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.txtHost.ToPane = 0
			Me.txtHost.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.txtHost.Value = ""
			Me.txtHost.WithEvents = False
			'
			'btnUP
			'
			Me.btnUP.AffectsFormMode = True
			Me.btnUP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnUP.Caption = "OK"
			Me.btnUP.ChooseFromListUID = ""
			Me.btnUP.Description = ""
			Me.btnUP.DisplayDesc = False
			Me.btnUP.FontSize = -1
			Me.btnUP.FromPane = 0
			Me.btnUP.Image = ""
			Me.btnUP.LinkTo = ""
			Me.btnUP.Location = New System.Drawing.Point(8, 546)
			Me.btnUP.Name = "btnUP"
			Me.btnUP.RightJustified = False
			Me.btnUP.Size = New System.Drawing.Size(70, 20)
			Me.btnUP.TabIndex = 41
			Me.btnUP.Text = "OK"
			Me.btnUP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnUP.ToPane = 0
			Me.btnUP.UseVisualStyleBackColor = True
			Me.btnUP.WithEvents = True
			'
			'btnCancel
			'
			Me.btnCancel.AffectsFormMode = True
			Me.btnCancel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.btnCancel.Caption = "Cancelar"
			Me.btnCancel.ChooseFromListUID = ""
			Me.btnCancel.Description = ""
			Me.btnCancel.DisplayDesc = False
			Me.btnCancel.FontSize = -1
			Me.btnCancel.FromPane = 0
			Me.btnCancel.Image = ""
			Me.btnCancel.LinkTo = ""
			Me.btnCancel.Location = New System.Drawing.Point(83, 546)
			Me.btnCancel.Name = "btnCancel"
			Me.btnCancel.RightJustified = False
			Me.btnCancel.Size = New System.Drawing.Size(75, 20)
			Me.btnCancel.TabIndex = 40
			Me.btnCancel.Text = "Cancelar"
			Me.btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.btnCancel.ToPane = 0
			Me.btnCancel.UseVisualStyleBackColor = True
			Me.btnCancel.WithEvents = True
			'
			'EditTextAdapter1
			'
			Me.EditTextAdapter1.Active = False
			Me.EditTextAdapter1.AffectsFormMode = True
			Me.EditTextAdapter1.BackColor = -1
			Me.EditTextAdapter1.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.EditTextAdapter1.DataSourceTableName = Nothing
			Me.EditTextAdapter1.DataSourceUID = Nothing
			Me.EditTextAdapter1.Description = ""
			Me.EditTextAdapter1.DisplayDesc = False
			Me.EditTextAdapter1.FontSize = -1
			Me.EditTextAdapter1.FromPane = 0
			Me.EditTextAdapter1.LenDataSource = 0
			Me.EditTextAdapter1.LinkTo = "lblKey"
			Me.EditTextAdapter1.Location = New System.Drawing.Point(220, 62)
			Me.EditTextAdapter1.Multiline = True
			Me.EditTextAdapter1.Name = "EditTextAdapter1"
			Me.EditTextAdapter1.QuebraAutomaticaLinha = True
			Me.EditTextAdapter1.RightJustified = False
			Me.EditTextAdapter1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.EditTextAdapter1.ShowSearchIconOnGotFocus = False
			Me.EditTextAdapter1.Size = New System.Drawing.Size(535, 63)
			Me.EditTextAdapter1.String = ""
			Me.EditTextAdapter1.SuppressZeros = False
			Me.EditTextAdapter1.TabIndex = 39
			Me.EditTextAdapter1.TabOrder = 3
			Me.EditTextAdapter1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.EditTextAdapter1.ToPane = 0
			Me.EditTextAdapter1.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.EditTextAdapter1.Value = ""
			Me.EditTextAdapter1.WithEvents = False
			'
			'ButtonAdapter1
			'
			Me.ButtonAdapter1.AffectsFormMode = True
			Me.ButtonAdapter1.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.ButtonAdapter1.Caption = "Procurar"
			Me.ButtonAdapter1.ChooseFromListUID = ""
			Me.ButtonAdapter1.Description = ""
			Me.ButtonAdapter1.DisplayDesc = False
			Me.ButtonAdapter1.FontSize = -1
			Me.ButtonAdapter1.FromPane = 0
			Me.ButtonAdapter1.Image = ""
			Me.ButtonAdapter1.LinkTo = ""
			Me.ButtonAdapter1.Location = New System.Drawing.Point(690, 33)
			Me.ButtonAdapter1.Name = "ButtonAdapter1"
			Me.ButtonAdapter1.RightJustified = False
			Me.ButtonAdapter1.Size = New System.Drawing.Size(65, 23)
			Me.ButtonAdapter1.TabIndex = 45
			Me.ButtonAdapter1.Text = "Procurar"
			Me.ButtonAdapter1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ButtonAdapter1.ToPane = 0
			Me.ButtonAdapter1.UseVisualStyleBackColor = True
			Me.ButtonAdapter1.WithEvents = True
			'
			'StaticTextAdapter1
			'
			Me.StaticTextAdapter1.AffectsFormMode = True
			Me.StaticTextAdapter1.Caption = "Nº de Série do Certificado Digital"
			Me.StaticTextAdapter1.Description = ""
			Me.StaticTextAdapter1.DisplayDesc = False
			Me.StaticTextAdapter1.FontSize = -1
			Me.StaticTextAdapter1.FromPane = 0
			Me.StaticTextAdapter1.Image = Nothing
			Me.StaticTextAdapter1.LinkTo = "txtCertDig"
			Me.StaticTextAdapter1.Location = New System.Drawing.Point(6, 38)
			Me.StaticTextAdapter1.Name = "StaticTextAdapter1"
			Me.StaticTextAdapter1.RightJustified = False
			Me.StaticTextAdapter1.Size = New System.Drawing.Size(161, 15)
			Me.StaticTextAdapter1.TabIndex = 44
			Me.StaticTextAdapter1.Text = "Nº de Série do Certificado Digital"
			Me.StaticTextAdapter1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.StaticTextAdapter1.ToPane = 0
			Me.StaticTextAdapter1.WithEvents = False
			'
			'EditTextAdapter2
			'
			Me.EditTextAdapter2.Active = False
			Me.EditTextAdapter2.AffectsFormMode = True
			Me.EditTextAdapter2.BackColor = -1
			Me.EditTextAdapter2.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.EditTextAdapter2.DataSourceTableName = Nothing
			Me.EditTextAdapter2.DataSourceUID = Nothing
			Me.EditTextAdapter2.Description = ""
			Me.EditTextAdapter2.DisplayDesc = False
			Me.EditTextAdapter2.FontSize = -1
			Me.EditTextAdapter2.FromPane = 0
			Me.EditTextAdapter2.LenDataSource = 254
			Me.EditTextAdapter2.LinkTo = "lblCertDig"
			Me.EditTextAdapter2.Location = New System.Drawing.Point(220, 38)
			Me.EditTextAdapter2.Multiline = True
			Me.EditTextAdapter2.Name = "EditTextAdapter2"
			Me.EditTextAdapter2.QuebraAutomaticaLinha = False
			Me.EditTextAdapter2.RightJustified = False
			Me.EditTextAdapter2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.EditTextAdapter2.ShowSearchIconOnGotFocus = False
			Me.EditTextAdapter2.Size = New System.Drawing.Size(464, 15)
			Me.EditTextAdapter2.String = ""
			Me.EditTextAdapter2.SuppressZeros = False
			Me.EditTextAdapter2.TabIndex = 43
			Me.EditTextAdapter2.TabOrder = 1
			Me.EditTextAdapter2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.EditTextAdapter2.ToPane = 0
			Me.EditTextAdapter2.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.EditTextAdapter2.Value = ""
			Me.EditTextAdapter2.WithEvents = False
			'
			'StaticTextAdapter2
			'
			Me.StaticTextAdapter2.AffectsFormMode = True
			Me.StaticTextAdapter2.Caption = "Licença Chave do addOn"
			Me.StaticTextAdapter2.Description = ""
			Me.StaticTextAdapter2.DisplayDesc = False
			Me.StaticTextAdapter2.FontSize = -1
			Me.StaticTextAdapter2.FromPane = 0
			Me.StaticTextAdapter2.Image = Nothing
			Me.StaticTextAdapter2.LinkTo = "txtKey"
			Me.StaticTextAdapter2.Location = New System.Drawing.Point(6, 62)
			Me.StaticTextAdapter2.Name = "StaticTextAdapter2"
			Me.StaticTextAdapter2.RightJustified = False
			Me.StaticTextAdapter2.Size = New System.Drawing.Size(164, 15)
			Me.StaticTextAdapter2.TabIndex = 40
			Me.StaticTextAdapter2.Text = "Licença Chave do addOn"
			Me.StaticTextAdapter2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.StaticTextAdapter2.ToPane = 0
			Me.StaticTextAdapter2.WithEvents = False
			'
			'ComboBoxAdapter1
			'
			Me.ComboBoxAdapter1.Active = False
			Me.ComboBoxAdapter1.AffectsFormMode = True
			Me.ComboBoxAdapter1.BackColor = -1
			Me.ComboBoxAdapter1.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ComboBoxAdapter1.DataSourceTableName = Nothing
			Me.ComboBoxAdapter1.DataSourceUID = Nothing
			Me.ComboBoxAdapter1.Description = ""
			Me.ComboBoxAdapter1.DisplayDesc = False
			Me.ComboBoxAdapter1.FontSize = -1
			Me.ComboBoxAdapter1.FromPane = 0
			Me.ComboBoxAdapter1.LenDataSource = 0
			Me.ComboBoxAdapter1.LinkTo = "lblAmb"
			Me.ComboBoxAdapter1.Location = New System.Drawing.Point(220, 15)
			Me.ComboBoxAdapter1.Multiline = True
			Me.ComboBoxAdapter1.Name = "ComboBoxAdapter1"
			Me.ComboBoxAdapter1.RightJustified = False
			Me.ComboBoxAdapter1.ShowSearchIconOnGotFocus = False
			Me.ComboBoxAdapter1.Size = New System.Drawing.Size(135, 14)
			Me.ComboBoxAdapter1.TabIndex = 38
			Me.ComboBoxAdapter1.TabOrder = 0
			Me.ComboBoxAdapter1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ComboBoxAdapter1.ToPane = 0
			Me.ComboBoxAdapter1.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ComboBoxAdapter1.WithEvents = True
			'
			'StaticTextAdapter3
			'
			Me.StaticTextAdapter3.AffectsFormMode = True
			Me.StaticTextAdapter3.Caption = "Ambiente"
			Me.StaticTextAdapter3.Description = ""
			Me.StaticTextAdapter3.DisplayDesc = False
			Me.StaticTextAdapter3.FontSize = -1
			Me.StaticTextAdapter3.FromPane = 0
			Me.StaticTextAdapter3.Image = Nothing
			Me.StaticTextAdapter3.LinkTo = "ddlAmb"
			Me.StaticTextAdapter3.Location = New System.Drawing.Point(6, 15)
			Me.StaticTextAdapter3.Name = "StaticTextAdapter3"
			Me.StaticTextAdapter3.RightJustified = False
			Me.StaticTextAdapter3.Size = New System.Drawing.Size(73, 15)
			Me.StaticTextAdapter3.TabIndex = 24
			Me.StaticTextAdapter3.Text = "Ambiente"
			Me.StaticTextAdapter3.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.StaticTextAdapter3.ToPane = 0
			Me.StaticTextAdapter3.WithEvents = False
			'
			'EditTextAdapter3
			'
			Me.EditTextAdapter3.Active = False
			Me.EditTextAdapter3.AffectsFormMode = True
			Me.EditTextAdapter3.BackColor = -1
			Me.EditTextAdapter3.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.EditTextAdapter3.DataSourceTableName = Nothing
			Me.EditTextAdapter3.DataSourceUID = Nothing
			Me.EditTextAdapter3.Description = ""
			Me.EditTextAdapter3.DisplayDesc = False
			Me.EditTextAdapter3.FontSize = -1
			Me.EditTextAdapter3.FromPane = 0
			Me.EditTextAdapter3.LenDataSource = 0
			Me.EditTextAdapter3.LinkTo = "lblKey"
			Me.EditTextAdapter3.Location = New System.Drawing.Point(220, 62)
			Me.EditTextAdapter3.Multiline = True
			Me.EditTextAdapter3.Name = "EditTextAdapter3"
			Me.EditTextAdapter3.QuebraAutomaticaLinha = True
			Me.EditTextAdapter3.RightJustified = False
			Me.EditTextAdapter3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.EditTextAdapter3.ShowSearchIconOnGotFocus = False
			Me.EditTextAdapter3.Size = New System.Drawing.Size(535, 63)
			Me.EditTextAdapter3.String = ""
			Me.EditTextAdapter3.SuppressZeros = False
			Me.EditTextAdapter3.TabIndex = 39
			Me.EditTextAdapter3.TabOrder = 3
			Me.EditTextAdapter3.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.EditTextAdapter3.ToPane = 0
			Me.EditTextAdapter3.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.EditTextAdapter3.Value = ""
			Me.EditTextAdapter3.WithEvents = False
			'
			'ButtonAdapter2
			'
			Me.ButtonAdapter2.AffectsFormMode = True
			Me.ButtonAdapter2.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
			Me.ButtonAdapter2.Caption = "Procurar"
			Me.ButtonAdapter2.ChooseFromListUID = ""
			Me.ButtonAdapter2.Description = ""
			Me.ButtonAdapter2.DisplayDesc = False
			Me.ButtonAdapter2.FontSize = -1
			Me.ButtonAdapter2.FromPane = 0
			Me.ButtonAdapter2.Image = ""
			Me.ButtonAdapter2.LinkTo = ""
			Me.ButtonAdapter2.Location = New System.Drawing.Point(690, 33)
			Me.ButtonAdapter2.Name = "ButtonAdapter2"
			Me.ButtonAdapter2.RightJustified = False
			Me.ButtonAdapter2.Size = New System.Drawing.Size(65, 23)
			Me.ButtonAdapter2.TabIndex = 45
			Me.ButtonAdapter2.Text = "Procurar"
			Me.ButtonAdapter2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ButtonAdapter2.ToPane = 0
			Me.ButtonAdapter2.UseVisualStyleBackColor = True
			Me.ButtonAdapter2.WithEvents = True
			'
			'StaticTextAdapter4
			'
			Me.StaticTextAdapter4.AffectsFormMode = True
			Me.StaticTextAdapter4.Caption = "Nº de Série do Certificado Digital"
			Me.StaticTextAdapter4.Description = ""
			Me.StaticTextAdapter4.DisplayDesc = False
			Me.StaticTextAdapter4.FontSize = -1
			Me.StaticTextAdapter4.FromPane = 0
			Me.StaticTextAdapter4.Image = Nothing
			Me.StaticTextAdapter4.LinkTo = "txtCertDig"
			Me.StaticTextAdapter4.Location = New System.Drawing.Point(6, 38)
			Me.StaticTextAdapter4.Name = "StaticTextAdapter4"
			Me.StaticTextAdapter4.RightJustified = False
			Me.StaticTextAdapter4.Size = New System.Drawing.Size(161, 15)
			Me.StaticTextAdapter4.TabIndex = 44
			Me.StaticTextAdapter4.Text = "Nº de Série do Certificado Digital"
			Me.StaticTextAdapter4.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.StaticTextAdapter4.ToPane = 0
			Me.StaticTextAdapter4.WithEvents = False
			'
			'EditTextAdapter4
			'
			Me.EditTextAdapter4.Active = False
			Me.EditTextAdapter4.AffectsFormMode = True
			Me.EditTextAdapter4.BackColor = -1
			Me.EditTextAdapter4.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.EditTextAdapter4.DataSourceTableName = Nothing
			Me.EditTextAdapter4.DataSourceUID = Nothing
			Me.EditTextAdapter4.Description = ""
			Me.EditTextAdapter4.DisplayDesc = False
			Me.EditTextAdapter4.FontSize = -1
			Me.EditTextAdapter4.FromPane = 0
			Me.EditTextAdapter4.LenDataSource = 254
			Me.EditTextAdapter4.LinkTo = "lblCertDig"
			Me.EditTextAdapter4.Location = New System.Drawing.Point(220, 38)
			Me.EditTextAdapter4.Multiline = True
			Me.EditTextAdapter4.Name = "EditTextAdapter4"
			Me.EditTextAdapter4.QuebraAutomaticaLinha = False
			Me.EditTextAdapter4.RightJustified = False
			Me.EditTextAdapter4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
			Me.EditTextAdapter4.ShowSearchIconOnGotFocus = False
			Me.EditTextAdapter4.Size = New System.Drawing.Size(464, 15)
			Me.EditTextAdapter4.String = ""
			Me.EditTextAdapter4.SuppressZeros = False
			Me.EditTextAdapter4.TabIndex = 43
			Me.EditTextAdapter4.TabOrder = 1
			Me.EditTextAdapter4.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.EditTextAdapter4.ToPane = 0
			Me.EditTextAdapter4.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
			Me.EditTextAdapter4.Value = ""
			Me.EditTextAdapter4.WithEvents = False
			'
			'StaticTextAdapter5
			'
			Me.StaticTextAdapter5.AffectsFormMode = True
			Me.StaticTextAdapter5.Caption = "Licença Chave do addOn"
			Me.StaticTextAdapter5.Description = ""
			Me.StaticTextAdapter5.DisplayDesc = False
			Me.StaticTextAdapter5.FontSize = -1
			Me.StaticTextAdapter5.FromPane = 0
			Me.StaticTextAdapter5.Image = Nothing
			Me.StaticTextAdapter5.LinkTo = "txtKey"
			Me.StaticTextAdapter5.Location = New System.Drawing.Point(6, 62)
			Me.StaticTextAdapter5.Name = "StaticTextAdapter5"
			Me.StaticTextAdapter5.RightJustified = False
			Me.StaticTextAdapter5.Size = New System.Drawing.Size(164, 15)
			Me.StaticTextAdapter5.TabIndex = 40
			Me.StaticTextAdapter5.Text = "Licença Chave do addOn"
			Me.StaticTextAdapter5.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.StaticTextAdapter5.ToPane = 0
			Me.StaticTextAdapter5.WithEvents = False
			'
			'ComboBoxAdapter2
			'
			Me.ComboBoxAdapter2.Active = False
			Me.ComboBoxAdapter2.AffectsFormMode = True
			Me.ComboBoxAdapter2.BackColor = -1
			Me.ComboBoxAdapter2.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ComboBoxAdapter2.DataSourceTableName = Nothing
			Me.ComboBoxAdapter2.DataSourceUID = Nothing
			Me.ComboBoxAdapter2.Description = ""
			Me.ComboBoxAdapter2.DisplayDesc = False
			Me.ComboBoxAdapter2.FontSize = -1
			Me.ComboBoxAdapter2.FromPane = 0
			Me.ComboBoxAdapter2.LenDataSource = 0
			Me.ComboBoxAdapter2.LinkTo = "lblAmb"
			Me.ComboBoxAdapter2.Location = New System.Drawing.Point(220, 15)
			Me.ComboBoxAdapter2.Multiline = True
			Me.ComboBoxAdapter2.Name = "ComboBoxAdapter2"
			Me.ComboBoxAdapter2.RightJustified = False
			Me.ComboBoxAdapter2.ShowSearchIconOnGotFocus = False
			Me.ComboBoxAdapter2.Size = New System.Drawing.Size(135, 14)
			Me.ComboBoxAdapter2.TabIndex = 38
			Me.ComboBoxAdapter2.TabOrder = 0
			Me.ComboBoxAdapter2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ComboBoxAdapter2.ToPane = 0
			Me.ComboBoxAdapter2.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
			Me.ComboBoxAdapter2.WithEvents = True
			'
			'StaticTextAdapter6
			'
			Me.StaticTextAdapter6.AffectsFormMode = True
			Me.StaticTextAdapter6.Caption = "Ambiente"
			Me.StaticTextAdapter6.Description = ""
			Me.StaticTextAdapter6.DisplayDesc = False
			Me.StaticTextAdapter6.FontSize = -1
			Me.StaticTextAdapter6.FromPane = 0
			Me.StaticTextAdapter6.Image = Nothing
			Me.StaticTextAdapter6.LinkTo = "ddlAmb"
			Me.StaticTextAdapter6.Location = New System.Drawing.Point(6, 15)
			Me.StaticTextAdapter6.Name = "StaticTextAdapter6"
			Me.StaticTextAdapter6.RightJustified = False
			Me.StaticTextAdapter6.Size = New System.Drawing.Size(73, 15)
			Me.StaticTextAdapter6.TabIndex = 24
			Me.StaticTextAdapter6.Text = "Ambiente"
			Me.StaticTextAdapter6.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.StaticTextAdapter6.ToPane = 0
			Me.StaticTextAdapter6.WithEvents = False
			'
			'ddlFil
			'
			Me.ddlFil.Active = False
			Me.ddlFil.AffectsFormMode = True
			Me.ddlFil.BackColor = -1
			Me.ddlFil.BorderStyle = System.Windows.Forms.BorderStyle.None
			Me.ddlFil.DataSourceTableName = Nothing
			Me.ddlFil.DataSourceUID = Nothing
			Me.ddlFil.Description = ""
			Me.ddlFil.DisplayDesc = True
			Me.ddlFil.FontSize = -1
			Me.ddlFil.FromPane = 0
			Me.ddlFil.LenDataSource = 0
			Me.ddlFil.LinkTo = "txtFil"
			Me.ddlFil.Location = New System.Drawing.Point(57, 19)
			Me.ddlFil.Multiline = True
			Me.ddlFil.Name = "ddlFil"
			Me.ddlFil.RightJustified = False
			Me.ddlFil.ShowSearchIconOnGotFocus = False
			Me.ddlFil.Size = New System.Drawing.Size(282, 14)
			Me.ddlFil.TabIndex = 49
			Me.ddlFil.TabOrder = 0
			Me.ddlFil.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.ddlFil.ToPane = 0
			Me.ddlFil.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_NUMBER
			Me.ddlFil.WithEvents = True
			'
			'lblFil
			'
			Me.lblFil.AffectsFormMode = True
			Me.lblFil.Caption = "Filial"
			Me.lblFil.Description = ""
			Me.lblFil.DisplayDesc = False
			Me.lblFil.FontSize = -1
			Me.lblFil.FromPane = 0
			Me.lblFil.Image = Nothing
			Me.lblFil.LinkTo = "ddlFil"
			Me.lblFil.Location = New System.Drawing.Point(5, 19)
			Me.lblFil.Name = "lblFil"
			Me.lblFil.RightJustified = False
			Me.lblFil.Size = New System.Drawing.Size(27, 14)
			Me.lblFil.TabIndex = 48
			Me.lblFil.Text = "Filial"
			Me.lblFil.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
			Me.lblFil.ToPane = 0
			Me.lblFil.WithEvents = False
			'
			'AGLCTeConf
			'
			Me.BorderType = 4
			Me.Cacheable = False
			Me.Controls.Add(Me.ddlFil)
			Me.Controls.Add(Me.lblFil)
			Me.Controls.Add(Me.btnUP)
			Me.Controls.Add(Me.btnCancel)
			Me.Controls.Add(Me.AbaConf)
			Me.LocationCenter = True
			Me.Name = "AGLCTeConf"
			Me.Size = New System.Drawing.Size(825, 580)
			Me.Title = "Configurações do CT-e"
			Me.WithEvents = True
			Me.AbaConf.ResumeLayout(False)
			Me.pgConfig.ResumeLayout(False)
			Me.pgConfig.PerformLayout()
			Me.pgConfig2.ResumeLayout(False)
			Me.pgEmail.ResumeLayout(False)
			Me.pgEmail.PerformLayout()
			Me.ResumeLayout(False)
			Me.PerformLayout()

		End Sub

	End Class
End Namespace
