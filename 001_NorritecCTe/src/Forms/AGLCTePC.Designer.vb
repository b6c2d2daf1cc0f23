Namespace Forms
Partial Class AGLCTePC
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.txtEPR = New B1.Forms.Adapters.EditTextAdapter()
        Me.txtCCD = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnAE = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblCCD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblEPR = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblCSD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCSD = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblASD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtASD = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblAE = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtAE = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblAPN = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtAPN = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnEPR = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCCD = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCSD = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnASD = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnAPN = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnREJ = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblREJ = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtREJ = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCanc = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblCanc = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCanc = New B1.Forms.Adapters.EditTextAdapter()
        Me.ddlFil = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblFil = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnExt = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblExt = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtExt = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblMod = New B1.Forms.Adapters.StaticTextAdapter()
        Me.ddlMod = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.SuspendLayout()
        '
        'txtEPR
        '
        Me.txtEPR.Active = False
        Me.txtEPR.AffectsFormMode = True
        Me.txtEPR.BackColor = -1
        Me.txtEPR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEPR.DataSourceTableName = ""
        Me.txtEPR.DataSourceUID = Nothing
        Me.txtEPR.Description = ""
        Me.txtEPR.DisplayDesc = False
        Me.txtEPR.Enabled = False
        Me.txtEPR.FontSize = -1
        Me.txtEPR.FromPane = 0
        Me.txtEPR.LenDataSource = 0
        Me.txtEPR.LinkTo = "lblEPR"
        Me.txtEPR.Location = New System.Drawing.Point(24, 113)
        Me.txtEPR.Multiline = True
        Me.txtEPR.Name = "txtEPR"
        Me.txtEPR.QuebraAutomaticaLinha = False
        Me.txtEPR.RightJustified = False
        Me.txtEPR.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtEPR.ShowSearchIconOnGotFocus = False
        Me.txtEPR.Size = New System.Drawing.Size(471, 14)
        Me.txtEPR.[String] = ""
        Me.txtEPR.SuppressZeros = False
        Me.txtEPR.TabIndex = 6
        Me.txtEPR.TabOrder = 1
        Me.txtEPR.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtEPR.ToPane = 0
        Me.txtEPR.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtEPR.Value = ""
        Me.txtEPR.[WithEvents] = False
        '
        'txtCCD
        '
        Me.txtCCD.Active = False
        Me.txtCCD.AffectsFormMode = True
        Me.txtCCD.BackColor = -1
        Me.txtCCD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCCD.DataSourceTableName = ""
        Me.txtCCD.DataSourceUID = Nothing
        Me.txtCCD.Description = ""
        Me.txtCCD.DisplayDesc = False
        Me.txtCCD.Enabled = False
        Me.txtCCD.FontSize = -1
        Me.txtCCD.FromPane = 0
        Me.txtCCD.LenDataSource = 0
        Me.txtCCD.LinkTo = "lblCCD"
        Me.txtCCD.Location = New System.Drawing.Point(24, 158)
        Me.txtCCD.Multiline = True
        Me.txtCCD.Name = "txtCCD"
        Me.txtCCD.QuebraAutomaticaLinha = False
        Me.txtCCD.RightJustified = False
        Me.txtCCD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtCCD.ShowSearchIconOnGotFocus = False
        Me.txtCCD.Size = New System.Drawing.Size(471, 14)
        Me.txtCCD.[String] = ""
        Me.txtCCD.SuppressZeros = False
        Me.txtCCD.TabIndex = 7
        Me.txtCCD.TabOrder = 2
        Me.txtCCD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtCCD.ToPane = 0
        Me.txtCCD.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtCCD.Value = ""
        Me.txtCCD.[WithEvents] = False
        '
        'btnAE
        '
        Me.btnAE.AffectsFormMode = True
        Me.btnAE.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnAE.Caption = "Visualizar"
        Me.btnAE.ChooseFromListUID = ""
        Me.btnAE.Description = ""
        Me.btnAE.DisplayDesc = False
        Me.btnAE.FontSize = -1
        Me.btnAE.FromPane = 0
        Me.btnAE.Image = ""
        Me.btnAE.LinkTo = ""
        Me.btnAE.Location = New System.Drawing.Point(501, 64)
        Me.btnAE.Name = "btnAE"
        Me.btnAE.RightJustified = False
        Me.btnAE.Size = New System.Drawing.Size(75, 20)
        Me.btnAE.TabIndex = 12
        Me.btnAE.Text = "Visualizar"
        Me.btnAE.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnAE.ToPane = 0
        Me.btnAE.UseVisualStyleBackColor = True
        Me.btnAE.[WithEvents] = True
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
        Me.btnCancel.Location = New System.Drawing.Point(160, 462)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.[WithEvents] = True
        '
        'lblCCD
        '
        Me.lblCCD.AffectsFormMode = True
        Me.lblCCD.Caption = "CT-e's EM CONTIGÊNCIA (FSDA) COM DACT-E IMPRESSO"
        Me.lblCCD.Description = ""
        Me.lblCCD.DisplayDesc = False
        Me.lblCCD.FontSize = -1
        Me.lblCCD.FromPane = 0
        Me.lblCCD.Image = Nothing
        Me.lblCCD.LinkTo = "txtCCD"
        Me.lblCCD.Location = New System.Drawing.Point(21, 139)
        Me.lblCCD.Name = "lblCCD"
        Me.lblCCD.RightJustified = False
        Me.lblCCD.Size = New System.Drawing.Size(346, 14)
        Me.lblCCD.TabIndex = 17
        Me.lblCCD.Text = "CT-e's EM CONTIGÊNCIA (FSDA) COM DACT-E IMPRESSO"
        Me.lblCCD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblCCD.ToPane = 0
        Me.lblCCD.[WithEvents] = False
        '
        'lblEPR
        '
        Me.lblEPR.AffectsFormMode = True
        Me.lblEPR.Caption = "RETORNOS DA SEFAZ PENDENTES"
        Me.lblEPR.Description = ""
        Me.lblEPR.DisplayDesc = False
        Me.lblEPR.FontSize = -1
        Me.lblEPR.FromPane = 0
        Me.lblEPR.Image = Nothing
        Me.lblEPR.LinkTo = "txtEPR"
        Me.lblEPR.Location = New System.Drawing.Point(21, 93)
        Me.lblEPR.Name = "lblEPR"
        Me.lblEPR.RightJustified = False
        Me.lblEPR.Size = New System.Drawing.Size(346, 14)
        Me.lblEPR.TabIndex = 16
        Me.lblEPR.Text = "RETORNOS DA SEFAZ PENDENTES"
        Me.lblEPR.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblEPR.ToPane = 0
        Me.lblEPR.[WithEvents] = False
        '
        'lblCSD
        '
        Me.lblCSD.AffectsFormMode = True
        Me.lblCSD.Caption = "CT-e's EM CONTIGÊNCIA (FSDA) SEM DACT-E IMPRESSO"
        Me.lblCSD.Description = ""
        Me.lblCSD.DisplayDesc = False
        Me.lblCSD.FontSize = -1
        Me.lblCSD.FromPane = 0
        Me.lblCSD.Image = Nothing
        Me.lblCSD.LinkTo = "txtCSD"
        Me.lblCSD.Location = New System.Drawing.Point(21, 183)
        Me.lblCSD.Name = "lblCSD"
        Me.lblCSD.RightJustified = False
        Me.lblCSD.Size = New System.Drawing.Size(346, 14)
        Me.lblCSD.TabIndex = 19
        Me.lblCSD.Text = "CT-e's EM CONTIGÊNCIA (FSDA) SEM DACT-E IMPRESSO"
        Me.lblCSD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblCSD.ToPane = 0
        Me.lblCSD.[WithEvents] = False
        '
        'txtCSD
        '
        Me.txtCSD.Active = False
        Me.txtCSD.AffectsFormMode = True
        Me.txtCSD.BackColor = -1
        Me.txtCSD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCSD.DataSourceTableName = ""
        Me.txtCSD.DataSourceUID = Nothing
        Me.txtCSD.Description = ""
        Me.txtCSD.DisplayDesc = False
        Me.txtCSD.Enabled = False
        Me.txtCSD.FontSize = -1
        Me.txtCSD.FromPane = 0
        Me.txtCSD.LenDataSource = 0
        Me.txtCSD.LinkTo = "lblCSD"
        Me.txtCSD.Location = New System.Drawing.Point(24, 202)
        Me.txtCSD.Multiline = True
        Me.txtCSD.Name = "txtCSD"
        Me.txtCSD.QuebraAutomaticaLinha = False
        Me.txtCSD.RightJustified = False
        Me.txtCSD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtCSD.ShowSearchIconOnGotFocus = False
        Me.txtCSD.Size = New System.Drawing.Size(471, 14)
        Me.txtCSD.[String] = ""
        Me.txtCSD.SuppressZeros = False
        Me.txtCSD.TabIndex = 18
        Me.txtCSD.TabOrder = 3
        Me.txtCSD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtCSD.ToPane = 0
        Me.txtCSD.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtCSD.Value = ""
        Me.txtCSD.[WithEvents] = False
        '
        'lblASD
        '
        Me.lblASD.AffectsFormMode = True
        Me.lblASD.Caption = "CT-e's AUTORIZADOS SEM DACT-E IMPRESSO"
        Me.lblASD.Description = ""
        Me.lblASD.DisplayDesc = False
        Me.lblASD.FontSize = -1
        Me.lblASD.FromPane = 0
        Me.lblASD.Image = Nothing
        Me.lblASD.LinkTo = "txtASD"
        Me.lblASD.Location = New System.Drawing.Point(21, 228)
        Me.lblASD.Name = "lblASD"
        Me.lblASD.RightJustified = False
        Me.lblASD.Size = New System.Drawing.Size(346, 14)
        Me.lblASD.TabIndex = 21
        Me.lblASD.Text = "CT-e's AUTORIZADOS SEM DACT-E IMPRESSO"
        Me.lblASD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblASD.ToPane = 0
        Me.lblASD.[WithEvents] = False
        '
        'txtASD
        '
        Me.txtASD.Active = False
        Me.txtASD.AffectsFormMode = True
        Me.txtASD.BackColor = -1
        Me.txtASD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtASD.DataSourceTableName = ""
        Me.txtASD.DataSourceUID = Nothing
        Me.txtASD.Description = ""
        Me.txtASD.DisplayDesc = False
        Me.txtASD.Enabled = False
        Me.txtASD.FontSize = -1
        Me.txtASD.FromPane = 0
        Me.txtASD.LenDataSource = 0
        Me.txtASD.LinkTo = "lblASD"
        Me.txtASD.Location = New System.Drawing.Point(24, 247)
        Me.txtASD.Multiline = True
        Me.txtASD.Name = "txtASD"
        Me.txtASD.QuebraAutomaticaLinha = False
        Me.txtASD.RightJustified = False
        Me.txtASD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtASD.ShowSearchIconOnGotFocus = False
        Me.txtASD.Size = New System.Drawing.Size(471, 14)
        Me.txtASD.[String] = ""
        Me.txtASD.SuppressZeros = False
        Me.txtASD.TabIndex = 20
        Me.txtASD.TabOrder = 4
        Me.txtASD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtASD.ToPane = 0
        Me.txtASD.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtASD.Value = ""
        Me.txtASD.[WithEvents] = False
        '
        'lblAE
        '
        Me.lblAE.AffectsFormMode = True
        Me.lblAE.Caption = "CT-e's AGUARDANDO ENVIO PARA A SEFAZ"
        Me.lblAE.Description = ""
        Me.lblAE.DisplayDesc = False
        Me.lblAE.FontSize = -1
        Me.lblAE.FromPane = 0
        Me.lblAE.Image = Nothing
        Me.lblAE.LinkTo = "txtAE"
        Me.lblAE.Location = New System.Drawing.Point(21, 47)
        Me.lblAE.Name = "lblAE"
        Me.lblAE.RightJustified = False
        Me.lblAE.Size = New System.Drawing.Size(346, 14)
        Me.lblAE.TabIndex = 23
        Me.lblAE.Text = "CT-e's AGUARDANDO ENVIO PARA A SEFAZ"
        Me.lblAE.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblAE.ToPane = 0
        Me.lblAE.[WithEvents] = False
        '
        'txtAE
        '
        Me.txtAE.Active = False
        Me.txtAE.AffectsFormMode = True
        Me.txtAE.BackColor = -1
        Me.txtAE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAE.DataSourceTableName = ""
        Me.txtAE.DataSourceUID = Nothing
        Me.txtAE.Description = ""
        Me.txtAE.DisplayDesc = False
        Me.txtAE.Enabled = False
        Me.txtAE.FontSize = -1
        Me.txtAE.FromPane = 0
        Me.txtAE.LenDataSource = 0
        Me.txtAE.LinkTo = "lblAE"
        Me.txtAE.Location = New System.Drawing.Point(24, 67)
        Me.txtAE.Multiline = True
        Me.txtAE.Name = "txtAE"
        Me.txtAE.QuebraAutomaticaLinha = False
        Me.txtAE.RightJustified = False
        Me.txtAE.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtAE.ShowSearchIconOnGotFocus = False
        Me.txtAE.Size = New System.Drawing.Size(471, 14)
        Me.txtAE.[String] = ""
        Me.txtAE.SuppressZeros = False
        Me.txtAE.TabIndex = 22
        Me.txtAE.TabOrder = 0
        Me.txtAE.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtAE.ToPane = 0
        Me.txtAE.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtAE.Value = ""
        Me.txtAE.[WithEvents] = False
        '
        'lblAPN
        '
        Me.lblAPN.AffectsFormMode = True
        Me.lblAPN.Caption = "EVENTOS DE CT-e's AUTORIZADOS NÃO ENVIADOS PARA OS PARCEIROS DE NEGÓCIO"
        Me.lblAPN.Description = ""
        Me.lblAPN.DisplayDesc = False
        Me.lblAPN.FontSize = -1
        Me.lblAPN.FromPane = 0
        Me.lblAPN.Image = Nothing
        Me.lblAPN.LinkTo = "txtAPN"
        Me.lblAPN.Location = New System.Drawing.Point(21, 273)
        Me.lblAPN.Name = "lblAPN"
        Me.lblAPN.RightJustified = False
        Me.lblAPN.Size = New System.Drawing.Size(474, 14)
        Me.lblAPN.TabIndex = 25
        Me.lblAPN.Text = "EVENTOS DE CT-e's AUTORIZADOS NÃO ENVIADOS PARA OS PARCEIROS DE NEGÓCIO"
        Me.lblAPN.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblAPN.ToPane = 0
        Me.lblAPN.[WithEvents] = False
        '
        'txtAPN
        '
        Me.txtAPN.Active = False
        Me.txtAPN.AffectsFormMode = True
        Me.txtAPN.BackColor = -1
        Me.txtAPN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAPN.DataSourceTableName = ""
        Me.txtAPN.DataSourceUID = Nothing
        Me.txtAPN.Description = ""
        Me.txtAPN.DisplayDesc = False
        Me.txtAPN.Enabled = False
        Me.txtAPN.FontSize = -1
        Me.txtAPN.FromPane = 0
        Me.txtAPN.LenDataSource = 0
        Me.txtAPN.LinkTo = "lblAPN"
        Me.txtAPN.Location = New System.Drawing.Point(24, 292)
        Me.txtAPN.Multiline = True
        Me.txtAPN.Name = "txtAPN"
        Me.txtAPN.QuebraAutomaticaLinha = False
        Me.txtAPN.RightJustified = False
        Me.txtAPN.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtAPN.ShowSearchIconOnGotFocus = False
        Me.txtAPN.Size = New System.Drawing.Size(471, 14)
        Me.txtAPN.[String] = ""
        Me.txtAPN.SuppressZeros = False
        Me.txtAPN.TabIndex = 24
        Me.txtAPN.TabOrder = 5
        Me.txtAPN.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtAPN.ToPane = 0
        Me.txtAPN.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtAPN.Value = ""
        Me.txtAPN.[WithEvents] = False
        '
        'btnEPR
        '
        Me.btnEPR.AffectsFormMode = True
        Me.btnEPR.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEPR.Caption = "Visualizar"
        Me.btnEPR.ChooseFromListUID = ""
        Me.btnEPR.Description = ""
        Me.btnEPR.DisplayDesc = False
        Me.btnEPR.FontSize = -1
        Me.btnEPR.FromPane = 0
        Me.btnEPR.Image = ""
        Me.btnEPR.LinkTo = ""
        Me.btnEPR.Location = New System.Drawing.Point(501, 110)
        Me.btnEPR.Name = "btnEPR"
        Me.btnEPR.RightJustified = False
        Me.btnEPR.Size = New System.Drawing.Size(75, 20)
        Me.btnEPR.TabIndex = 28
        Me.btnEPR.Text = "Visualizar"
        Me.btnEPR.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnEPR.ToPane = 0
        Me.btnEPR.UseVisualStyleBackColor = True
        Me.btnEPR.[WithEvents] = True
        '
        'btnCCD
        '
        Me.btnCCD.AffectsFormMode = True
        Me.btnCCD.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCCD.Caption = "Visualizar"
        Me.btnCCD.ChooseFromListUID = ""
        Me.btnCCD.Description = ""
        Me.btnCCD.DisplayDesc = False
        Me.btnCCD.FontSize = -1
        Me.btnCCD.FromPane = 0
        Me.btnCCD.Image = ""
        Me.btnCCD.LinkTo = ""
        Me.btnCCD.Location = New System.Drawing.Point(501, 155)
        Me.btnCCD.Name = "btnCCD"
        Me.btnCCD.RightJustified = False
        Me.btnCCD.Size = New System.Drawing.Size(75, 20)
        Me.btnCCD.TabIndex = 29
        Me.btnCCD.Text = "Visualizar"
        Me.btnCCD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnCCD.ToPane = 0
        Me.btnCCD.UseVisualStyleBackColor = True
        Me.btnCCD.[WithEvents] = True
        '
        'btnCSD
        '
        Me.btnCSD.AffectsFormMode = True
        Me.btnCSD.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCSD.Caption = "Visualizar"
        Me.btnCSD.ChooseFromListUID = ""
        Me.btnCSD.Description = ""
        Me.btnCSD.DisplayDesc = False
        Me.btnCSD.FontSize = -1
        Me.btnCSD.FromPane = 0
        Me.btnCSD.Image = ""
        Me.btnCSD.LinkTo = ""
        Me.btnCSD.Location = New System.Drawing.Point(501, 199)
        Me.btnCSD.Name = "btnCSD"
        Me.btnCSD.RightJustified = False
        Me.btnCSD.Size = New System.Drawing.Size(75, 20)
        Me.btnCSD.TabIndex = 30
        Me.btnCSD.Text = "Visualizar"
        Me.btnCSD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnCSD.ToPane = 0
        Me.btnCSD.UseVisualStyleBackColor = True
        Me.btnCSD.[WithEvents] = True
        '
        'btnASD
        '
        Me.btnASD.AffectsFormMode = True
        Me.btnASD.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnASD.Caption = "Visualizar"
        Me.btnASD.ChooseFromListUID = ""
        Me.btnASD.Description = ""
        Me.btnASD.DisplayDesc = False
        Me.btnASD.FontSize = -1
        Me.btnASD.FromPane = 0
        Me.btnASD.Image = ""
        Me.btnASD.LinkTo = ""
        Me.btnASD.Location = New System.Drawing.Point(501, 244)
        Me.btnASD.Name = "btnASD"
        Me.btnASD.RightJustified = False
        Me.btnASD.Size = New System.Drawing.Size(75, 20)
        Me.btnASD.TabIndex = 31
        Me.btnASD.Text = "Visualizar"
        Me.btnASD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnASD.ToPane = 0
        Me.btnASD.UseVisualStyleBackColor = True
        Me.btnASD.[WithEvents] = True
        '
        'btnAPN
        '
        Me.btnAPN.AffectsFormMode = True
        Me.btnAPN.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnAPN.Caption = "Visualizar"
        Me.btnAPN.ChooseFromListUID = ""
        Me.btnAPN.Description = ""
        Me.btnAPN.DisplayDesc = False
        Me.btnAPN.FontSize = -1
        Me.btnAPN.FromPane = 0
        Me.btnAPN.Image = ""
        Me.btnAPN.LinkTo = ""
        Me.btnAPN.Location = New System.Drawing.Point(501, 289)
        Me.btnAPN.Name = "btnAPN"
        Me.btnAPN.RightJustified = False
        Me.btnAPN.Size = New System.Drawing.Size(75, 20)
        Me.btnAPN.TabIndex = 32
        Me.btnAPN.Text = "Visualizar"
        Me.btnAPN.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnAPN.ToPane = 0
        Me.btnAPN.UseVisualStyleBackColor = True
        Me.btnAPN.[WithEvents] = True
        '
        'btnREJ
        '
        Me.btnREJ.AffectsFormMode = True
        Me.btnREJ.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnREJ.Caption = "Visualizar"
        Me.btnREJ.ChooseFromListUID = ""
        Me.btnREJ.Description = ""
        Me.btnREJ.DisplayDesc = False
        Me.btnREJ.FontSize = -1
        Me.btnREJ.FromPane = 0
        Me.btnREJ.Image = ""
        Me.btnREJ.LinkTo = ""
        Me.btnREJ.Location = New System.Drawing.Point(501, 381)
        Me.btnREJ.Name = "btnREJ"
        Me.btnREJ.RightJustified = False
        Me.btnREJ.Size = New System.Drawing.Size(75, 20)
        Me.btnREJ.TabIndex = 36
        Me.btnREJ.Text = "Visualizar"
        Me.btnREJ.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnREJ.ToPane = 0
        Me.btnREJ.UseVisualStyleBackColor = True
        Me.btnREJ.[WithEvents] = True
        '
        'lblREJ
        '
        Me.lblREJ.AffectsFormMode = True
        Me.lblREJ.Caption = "CT-e's REJEITADOS OU DENEGADOS"
        Me.lblREJ.Description = ""
        Me.lblREJ.DisplayDesc = False
        Me.lblREJ.FontSize = -1
        Me.lblREJ.FromPane = 0
        Me.lblREJ.Image = Nothing
        Me.lblREJ.LinkTo = "txtREJ"
        Me.lblREJ.Location = New System.Drawing.Point(21, 365)
        Me.lblREJ.Name = "lblREJ"
        Me.lblREJ.RightJustified = False
        Me.lblREJ.Size = New System.Drawing.Size(346, 14)
        Me.lblREJ.TabIndex = 35
        Me.lblREJ.Text = "CT-e's REJEITADOS OU DENEGADOS"
        Me.lblREJ.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblREJ.ToPane = 0
        Me.lblREJ.[WithEvents] = False
        '
        'txtREJ
        '
        Me.txtREJ.Active = False
        Me.txtREJ.AffectsFormMode = True
        Me.txtREJ.BackColor = -1
        Me.txtREJ.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtREJ.DataSourceTableName = ""
        Me.txtREJ.DataSourceUID = Nothing
        Me.txtREJ.Description = ""
        Me.txtREJ.DisplayDesc = False
        Me.txtREJ.Enabled = False
        Me.txtREJ.FontSize = -1
        Me.txtREJ.FromPane = 0
        Me.txtREJ.LenDataSource = 0
        Me.txtREJ.LinkTo = "lblREJ"
        Me.txtREJ.Location = New System.Drawing.Point(24, 384)
        Me.txtREJ.Multiline = True
        Me.txtREJ.Name = "txtREJ"
        Me.txtREJ.QuebraAutomaticaLinha = False
        Me.txtREJ.RightJustified = False
        Me.txtREJ.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtREJ.ShowSearchIconOnGotFocus = False
        Me.txtREJ.Size = New System.Drawing.Size(471, 14)
        Me.txtREJ.[String] = ""
        Me.txtREJ.SuppressZeros = False
        Me.txtREJ.TabIndex = 34
        Me.txtREJ.TabOrder = 8
        Me.txtREJ.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtREJ.ToPane = 0
        Me.txtREJ.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtREJ.Value = ""
        Me.txtREJ.[WithEvents] = False
        '
        'btnUP
        '
        Me.btnUP.AffectsFormMode = True
        Me.btnUP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnUP.Caption = "Atualizar estatísticas"
        Me.btnUP.ChooseFromListUID = ""
        Me.btnUP.Description = ""
        Me.btnUP.DisplayDesc = False
        Me.btnUP.FontSize = -1
        Me.btnUP.FromPane = 0
        Me.btnUP.Image = ""
        Me.btnUP.LinkTo = ""
        Me.btnUP.Location = New System.Drawing.Point(24, 462)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(130, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "Atualizar estatísticas"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.[WithEvents] = True
        '
        'btnCanc
        '
        Me.btnCanc.AffectsFormMode = True
        Me.btnCanc.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCanc.Caption = "Visualizar"
        Me.btnCanc.ChooseFromListUID = ""
        Me.btnCanc.Description = ""
        Me.btnCanc.DisplayDesc = False
        Me.btnCanc.FontSize = -1
        Me.btnCanc.FromPane = 0
        Me.btnCanc.Image = ""
        Me.btnCanc.LinkTo = ""
        Me.btnCanc.Location = New System.Drawing.Point(501, 335)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.RightJustified = False
        Me.btnCanc.Size = New System.Drawing.Size(75, 20)
        Me.btnCanc.TabIndex = 40
        Me.btnCanc.Text = "Visualizar"
        Me.btnCanc.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnCanc.ToPane = 0
        Me.btnCanc.UseVisualStyleBackColor = True
        Me.btnCanc.[WithEvents] = True
        '
        'lblCanc
        '
        Me.lblCanc.AffectsFormMode = True
        Me.lblCanc.Caption = "CT-e's CANCELADOS NO SAP QUE DEVEM SER CANCELADOS OU INUTILIZADOS NA SEFAZ"
        Me.lblCanc.Description = ""
        Me.lblCanc.DisplayDesc = False
        Me.lblCanc.FontSize = -1
        Me.lblCanc.FromPane = 0
        Me.lblCanc.Image = Nothing
        Me.lblCanc.LinkTo = "txtCanc"
        Me.lblCanc.Location = New System.Drawing.Point(21, 319)
        Me.lblCanc.Name = "lblCanc"
        Me.lblCanc.RightJustified = False
        Me.lblCanc.Size = New System.Drawing.Size(474, 14)
        Me.lblCanc.TabIndex = 39
        Me.lblCanc.Text = "CT-e's CANCELADOS NO SAP QUE DEVEM SER CANCELADOS OU INUTILIZADOS NA SEFAZ"
        Me.lblCanc.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblCanc.ToPane = 0
        Me.lblCanc.[WithEvents] = False
        '
        'txtCanc
        '
        Me.txtCanc.Active = False
        Me.txtCanc.AffectsFormMode = True
        Me.txtCanc.BackColor = -1
        Me.txtCanc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCanc.DataSourceTableName = ""
        Me.txtCanc.DataSourceUID = Nothing
        Me.txtCanc.Description = ""
        Me.txtCanc.DisplayDesc = False
        Me.txtCanc.Enabled = False
        Me.txtCanc.FontSize = -1
        Me.txtCanc.FromPane = 0
        Me.txtCanc.LenDataSource = 0
        Me.txtCanc.LinkTo = "lblCanc"
        Me.txtCanc.Location = New System.Drawing.Point(24, 338)
        Me.txtCanc.Multiline = True
        Me.txtCanc.Name = "txtCanc"
        Me.txtCanc.QuebraAutomaticaLinha = False
        Me.txtCanc.RightJustified = False
        Me.txtCanc.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtCanc.ShowSearchIconOnGotFocus = False
        Me.txtCanc.Size = New System.Drawing.Size(471, 14)
        Me.txtCanc.[String] = ""
        Me.txtCanc.SuppressZeros = False
        Me.txtCanc.TabIndex = 38
        Me.txtCanc.TabOrder = 7
        Me.txtCanc.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtCanc.ToPane = 0
        Me.txtCanc.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtCanc.Value = ""
        Me.txtCanc.[WithEvents] = False
        '
        'ddlFil
        '
        Me.ddlFil.Active = False
        Me.ddlFil.AffectsFormMode = True
        Me.ddlFil.BackColor = -1
        CType(Me.ddlFil, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ddlFil.DataSourceTableName = Nothing
        Me.ddlFil.DataSourceUID = Nothing
        Me.ddlFil.Description = ""
        Me.ddlFil.DisplayDesc = True
        Me.ddlFil.FontSize = -1
        Me.ddlFil.FromPane = 0
        Me.ddlFil.LenDataSource = 0
        Me.ddlFil.LinkTo = "txtFil"
        Me.ddlFil.Location = New System.Drawing.Point(67, 16)
        CType(Me.ddlFil, System.Windows.Forms.TextBox).Multiline = True
        Me.ddlFil.Name = "ddlFil"
        Me.ddlFil.RightJustified = False
        Me.ddlFil.ShowSearchIconOnGotFocus = False
        Me.ddlFil.Size = New System.Drawing.Size(282, 14)
        Me.ddlFil.TabIndex = 49
        Me.ddlFil.TabOrder = 0
        Me.ddlFil.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.ddlFil.ToPane = 0
        Me.ddlFil.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_NUMBER
        Me.ddlFil.[WithEvents] = True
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
        Me.lblFil.Location = New System.Drawing.Point(21, 16)
        Me.lblFil.Name = "lblFil"
        Me.lblFil.RightJustified = False
        Me.lblFil.Size = New System.Drawing.Size(27, 14)
        Me.lblFil.TabIndex = 48
        Me.lblFil.Text = "Filial"
        Me.lblFil.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblFil.ToPane = 0
        Me.lblFil.[WithEvents] = False
        '
        'btnExt
        '
        Me.btnExt.AffectsFormMode = True
        Me.btnExt.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnExt.Caption = "Visualizar"
        Me.btnExt.ChooseFromListUID = ""
        Me.btnExt.Description = ""
        Me.btnExt.DisplayDesc = False
        Me.btnExt.FontSize = -1
        Me.btnExt.FromPane = 0
        Me.btnExt.Image = ""
        Me.btnExt.LinkTo = ""
        Me.btnExt.Location = New System.Drawing.Point(501, 429)
        Me.btnExt.Name = "btnExt"
        Me.btnExt.RightJustified = False
        Me.btnExt.Size = New System.Drawing.Size(75, 20)
        Me.btnExt.TabIndex = 52
        Me.btnExt.Text = "Visualizar"
        Me.btnExt.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnExt.ToPane = 0
        Me.btnExt.UseVisualStyleBackColor = True
        Me.btnExt.[WithEvents] = True
        '
        'lblExt
        '
        Me.lblExt.AffectsFormMode = True
        Me.lblExt.Caption = "CT-e's EMITIDOS POR TERCEIROS SEM CHAVE DE ACESSO PARA OS SPEDs"
        Me.lblExt.Description = ""
        Me.lblExt.DisplayDesc = False
        Me.lblExt.FontSize = -1
        Me.lblExt.FromPane = 0
        Me.lblExt.Image = Nothing
        Me.lblExt.LinkTo = "txtREJ"
        Me.lblExt.Location = New System.Drawing.Point(21, 413)
        Me.lblExt.Name = "lblExt"
        Me.lblExt.RightJustified = False
        Me.lblExt.Size = New System.Drawing.Size(555, 14)
        Me.lblExt.TabIndex = 51
        Me.lblExt.Text = "CT-e's EMITIDOS POR TERCEIROS SEM CHAVE DE ACESSO PARA OS SPEDs"
        Me.lblExt.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblExt.ToPane = 0
        Me.lblExt.[WithEvents] = False
        '
        'txtExt
        '
        Me.txtExt.Active = False
        Me.txtExt.AffectsFormMode = True
        Me.txtExt.BackColor = -1
        Me.txtExt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExt.DataSourceTableName = ""
        Me.txtExt.DataSourceUID = Nothing
        Me.txtExt.Description = ""
        Me.txtExt.DisplayDesc = False
        Me.txtExt.Enabled = False
        Me.txtExt.FontSize = -1
        Me.txtExt.FromPane = 0
        Me.txtExt.LenDataSource = 0
        Me.txtExt.LinkTo = "lblREJ"
        Me.txtExt.Location = New System.Drawing.Point(24, 432)
        Me.txtExt.Multiline = True
        Me.txtExt.Name = "txtExt"
        Me.txtExt.QuebraAutomaticaLinha = False
        Me.txtExt.RightJustified = False
        Me.txtExt.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtExt.ShowSearchIconOnGotFocus = False
        Me.txtExt.Size = New System.Drawing.Size(471, 14)
        Me.txtExt.[String] = ""
        Me.txtExt.SuppressZeros = False
        Me.txtExt.TabIndex = 50
        Me.txtExt.TabOrder = 8
        Me.txtExt.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtExt.ToPane = 0
        Me.txtExt.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtExt.Value = ""
        Me.txtExt.[WithEvents] = False
        '
        'lblMod
        '
        Me.lblMod.AffectsFormMode = True
        Me.lblMod.Caption = "Tipo de CT-e"
        Me.lblMod.Description = ""
        Me.lblMod.DisplayDesc = False
        Me.lblMod.FontSize = -1
        Me.lblMod.FromPane = 0
        Me.lblMod.Image = Nothing
        Me.lblMod.LinkTo = "ddlMod"
        Me.lblMod.Location = New System.Drawing.Point(387, 16)
        Me.lblMod.Name = "lblMod"
        Me.lblMod.RightJustified = False
        Me.lblMod.Size = New System.Drawing.Size(69, 14)
        Me.lblMod.TabIndex = 196
        Me.lblMod.Text = "Tipo de CT-e"
        Me.lblMod.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblMod.ToPane = 0
        Me.lblMod.[WithEvents] = False
        '
        'ddlMod
        '
        Me.ddlMod.Active = False
        Me.ddlMod.AffectsFormMode = True
        Me.ddlMod.BackColor = -1
        CType(Me.ddlMod, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ddlMod.DataSourceTableName = Nothing
        Me.ddlMod.DataSourceUID = Nothing
        Me.ddlMod.Description = ""
        Me.ddlMod.DisplayDesc = True
        Me.ddlMod.FontSize = -1
        Me.ddlMod.FromPane = 0
        Me.ddlMod.LenDataSource = 1
        Me.ddlMod.LinkTo = "lblMod"
        Me.ddlMod.Location = New System.Drawing.Point(462, 16)
        CType(Me.ddlMod, System.Windows.Forms.TextBox).Multiline = True
        Me.ddlMod.Name = "ddlMod"
        Me.ddlMod.RightJustified = False
        Me.ddlMod.ShowSearchIconOnGotFocus = False
        Me.ddlMod.Size = New System.Drawing.Size(114, 14)
        Me.ddlMod.TabIndex = 195
        Me.ddlMod.TabOrder = 8
        Me.ddlMod.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.ddlMod.ToPane = 1
        Me.ddlMod.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.ddlMod.[WithEvents] = False
        '
        'AGLCTePC
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblMod)
        Me.Controls.Add(Me.ddlMod)
        Me.Controls.Add(Me.btnExt)
        Me.Controls.Add(Me.lblExt)
        Me.Controls.Add(Me.txtExt)
        Me.Controls.Add(Me.ddlFil)
        Me.Controls.Add(Me.lblFil)
        Me.Controls.Add(Me.btnCanc)
        Me.Controls.Add(Me.lblCanc)
        Me.Controls.Add(Me.txtCanc)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnREJ)
        Me.Controls.Add(Me.lblREJ)
        Me.Controls.Add(Me.txtREJ)
        Me.Controls.Add(Me.btnAPN)
        Me.Controls.Add(Me.btnASD)
        Me.Controls.Add(Me.btnCSD)
        Me.Controls.Add(Me.btnCCD)
        Me.Controls.Add(Me.btnEPR)
        Me.Controls.Add(Me.lblAPN)
        Me.Controls.Add(Me.txtAPN)
        Me.Controls.Add(Me.lblAE)
        Me.Controls.Add(Me.txtAE)
        Me.Controls.Add(Me.lblASD)
        Me.Controls.Add(Me.txtASD)
        Me.Controls.Add(Me.lblCSD)
        Me.Controls.Add(Me.txtCSD)
        Me.Controls.Add(Me.lblCCD)
        Me.Controls.Add(Me.lblEPR)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAE)
        Me.Controls.Add(Me.txtCCD)
        Me.Controls.Add(Me.txtEPR)
        Me.LocationCenter = True
        Me.Name = "AGLCTePC"
        Me.Size = New System.Drawing.Size(600, 500)
        Me.Title = "Painel de Controle - CT-e"
        Me.[WithEvents] = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblEPR As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblCCD As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtEPR As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtCCD As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnAE As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblCSD As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtCSD As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblASD As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtASD As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblAE As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtAE As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblAPN As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtAPN As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnEPR As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCCD As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCSD As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnASD As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnAPN As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnREJ As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblREJ As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtREJ As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCanc As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblCanc As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtCanc As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents ddlFil As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblFil As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnExt As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblExt As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtExt As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblMod As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ddlMod As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
