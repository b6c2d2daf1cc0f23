Namespace Forms
Partial Class LORLEZAFrmCTeOSIde
    Inherits B1.Forms.Adapters.FormAdapter

#Region " Código gerado automaticamente pelo B1 Forms "

    Private Sub InitializeComponent()

        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter
        Me.btnDup = New B1.Forms.Adapters.ButtonAdapter
        Me.btnXml = New B1.Forms.Adapters.ButtonAdapter
        Me.btnEnvPN = New B1.Forms.Adapters.ButtonAdapter
        Me.btnDACTe = New B1.Forms.Adapters.ButtonAdapter
        Me.btnEnv = New B1.Forms.Adapters.ButtonAdapter
        Me.lblOSZ = New B1.Forms.Adapters.StaticTextAdapter
        Me.lbl14 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt14 = New B1.Forms.Adapters.ComboBoxAdapter
        Me.lbl11 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt11 = New B1.Forms.Adapters.ComboBoxAdapter
        Me.lbl55 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt55 = New B1.Forms.Adapters.EditTextAdapter
        Me.txt21 = New B1.Forms.Adapters.ComboBoxAdapter
        Me.lbl15 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt15 = New B1.Forms.Adapters.ComboBoxAdapter
        Me.lbl13 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt13 = New B1.Forms.Adapters.ComboBoxAdapter
        Me.lblCA = New B1.Forms.Adapters.StaticTextAdapter
        Me.txtCA = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt3 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl4 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt4 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl6 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt6 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl7 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt7 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl8 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt8 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbld9 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txtd9 = New B1.Forms.Adapters.EditTextAdapter
        Me.lblh9 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txth9 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl10 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt10 = New B1.Forms.Adapters.ComboBoxAdapter
        Me.lbl16 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt16 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl18 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt18 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl19 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt19 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl20 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt20 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl21 = New B1.Forms.Adapters.StaticTextAdapter
        Me.lbl22 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt22 = New B1.Forms.Adapters.ComboBoxAdapter
        Me.btnDadComp = New B1.Forms.Adapters.ButtonAdapter
        Me.btnParNeg = New B1.Forms.Adapters.ButtonAdapter
        Me.btnServImp = New B1.Forms.Adapters.ButtonAdapter
        Me.btnFinEmi = New B1.Forms.Adapters.ButtonAdapter
        Me.btnModal = New B1.Forms.Adapters.ButtonAdapter
        Me.btnCont = New B1.Forms.Adapters.ButtonAdapter
        Me.btnCCe = New B1.Forms.Adapters.ButtonAdapter
        Me.btnAutori = New B1.Forms.Adapters.ButtonAdapter
        Me.lblCrt = New B1.Forms.Adapters.StaticTextAdapter
        Me.txtCrt = New B1.Forms.Adapters.ComboBoxAdapter
        Me.lblVer = New B1.Forms.Adapters.StaticTextAdapter
        Me.txtVer = New B1.Forms.Adapters.ComboBoxAdapter
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.AffectsFormMode = True
        Me.btnCancel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnCancel.Caption = "Cancelar"
        Me.btnCancel.ChooseFromListUID = ""
        Me.btnCancel.Description = ""
        Me.btnCancel.DisplayDesc = False
        Me.btnCancel.FontSize = -1
        Me.btnCancel.FromPane = 0
        Me.btnCancel.Image = ""
        Me.btnCancel.LinkTo = ""
        Me.btnCancel.Location = New System.Drawing.Point(88, 383)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.WithEvents = True
        '
        'btnUP
        '
        Me.btnUP.AffectsFormMode = True
        Me.btnUP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnUP.Caption = "OK"
        Me.btnUP.ChooseFromListUID = ""
        Me.btnUP.Description = ""
        Me.btnUP.DisplayDesc = False
        Me.btnUP.FontSize = -1
        Me.btnUP.FromPane = 0
        Me.btnUP.Image = ""
        Me.btnUP.LinkTo = ""
        Me.btnUP.Location = New System.Drawing.Point(12, 383)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
        '
        'btnDup
        '
        Me.btnDup.AffectsFormMode = True
        Me.btnDup.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnDup.Caption = "Rever duplicidade"
        Me.btnDup.ChooseFromListUID = ""
        Me.btnDup.Description = ""
        Me.btnDup.DisplayDesc = False
        Me.btnDup.FontSize = -1
        Me.btnDup.FromPane = 0
        Me.btnDup.Image = ""
        Me.btnDup.LinkTo = ""
        Me.btnDup.Location = New System.Drawing.Point(848, 336)
        Me.btnDup.Name = "btnDup"
        Me.btnDup.RightJustified = False
        Me.btnDup.Size = New System.Drawing.Size(110, 20)
        Me.btnDup.TabIndex = 218
        Me.btnDup.Text = "Rever duplicidade"
        Me.btnDup.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnDup.ToPane = 0
        Me.btnDup.UseVisualStyleBackColor = True
        Me.btnDup.WithEvents = True
        '
        'btnXml
        '
        Me.btnXml.AffectsFormMode = True
        Me.btnXml.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnXml.Caption = "Visualizar XML"
        Me.btnXml.ChooseFromListUID = ""
        Me.btnXml.Description = ""
        Me.btnXml.DisplayDesc = False
        Me.btnXml.FontSize = -1
        Me.btnXml.FromPane = 0
        Me.btnXml.Image = ""
        Me.btnXml.LinkTo = ""
        Me.btnXml.Location = New System.Drawing.Point(848, 310)
        Me.btnXml.Name = "btnXml"
        Me.btnXml.RightJustified = False
        Me.btnXml.Size = New System.Drawing.Size(110, 20)
        Me.btnXml.TabIndex = 212
        Me.btnXml.Text = "Visualizar XML"
        Me.btnXml.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnXml.ToPane = 0
        Me.btnXml.UseVisualStyleBackColor = True
        Me.btnXml.WithEvents = True
        '
        'btnEnvPN
        '
        Me.btnEnvPN.AffectsFormMode = True
        Me.btnEnvPN.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnEnvPN.Caption = "Enviar PN"
        Me.btnEnvPN.ChooseFromListUID = ""
        Me.btnEnvPN.Description = ""
        Me.btnEnvPN.DisplayDesc = False
        Me.btnEnvPN.FontSize = -1
        Me.btnEnvPN.FromPane = 0
        Me.btnEnvPN.Image = ""
        Me.btnEnvPN.LinkTo = ""
        Me.btnEnvPN.Location = New System.Drawing.Point(848, 258)
        Me.btnEnvPN.Name = "btnEnvPN"
        Me.btnEnvPN.RightJustified = False
        Me.btnEnvPN.Size = New System.Drawing.Size(110, 20)
        Me.btnEnvPN.TabIndex = 211
        Me.btnEnvPN.Text = "Enviar PN"
        Me.btnEnvPN.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnEnvPN.ToPane = 0
        Me.btnEnvPN.UseVisualStyleBackColor = True
        Me.btnEnvPN.WithEvents = True
        '
        'btnDACTe
        '
        Me.btnDACTe.AffectsFormMode = True
        Me.btnDACTe.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnDACTe.Caption = "Visualizar DACT-e OS"
        Me.btnDACTe.ChooseFromListUID = ""
        Me.btnDACTe.Description = ""
        Me.btnDACTe.DisplayDesc = False
        Me.btnDACTe.FontSize = -1
        Me.btnDACTe.FromPane = 0
        Me.btnDACTe.Image = ""
        Me.btnDACTe.LinkTo = ""
        Me.btnDACTe.Location = New System.Drawing.Point(848, 284)
        Me.btnDACTe.Name = "btnDACTe"
        Me.btnDACTe.RightJustified = False
        Me.btnDACTe.Size = New System.Drawing.Size(110, 20)
        Me.btnDACTe.TabIndex = 210
        Me.btnDACTe.Text = "Visualizar DACT-e OS"
        Me.btnDACTe.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnDACTe.ToPane = 0
        Me.btnDACTe.UseVisualStyleBackColor = True
        Me.btnDACTe.WithEvents = True
        '
        'btnEnv
        '
        Me.btnEnv.AffectsFormMode = True
        Me.btnEnv.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnEnv.Caption = "Enviar SEFAZ"
        Me.btnEnv.ChooseFromListUID = ""
        Me.btnEnv.Description = ""
        Me.btnEnv.DisplayDesc = False
        Me.btnEnv.FontSize = -1
        Me.btnEnv.FromPane = 0
        Me.btnEnv.Image = ""
        Me.btnEnv.LinkTo = ""
        Me.btnEnv.Location = New System.Drawing.Point(848, 232)
        Me.btnEnv.Name = "btnEnv"
        Me.btnEnv.RightJustified = False
        Me.btnEnv.Size = New System.Drawing.Size(110, 20)
        Me.btnEnv.TabIndex = 209
        Me.btnEnv.Text = "Enviar SEFAZ"
        Me.btnEnv.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnEnv.ToPane = 0
        Me.btnEnv.UseVisualStyleBackColor = True
        Me.btnEnv.WithEvents = True
        '
        'lblOSZ
        '
        Me.lblOSZ.AffectsFormMode = True
        Me.lblOSZ.Caption = "Eventos e Mensagens da SEFAZ"
        Me.lblOSZ.Description = ""
        Me.lblOSZ.DisplayDesc = False
        Me.lblOSZ.FontSize = -1
        Me.lblOSZ.FromPane = 0
        Me.lblOSZ.Image = Nothing
        Me.lblOSZ.LinkTo = ""
        Me.lblOSZ.Location = New System.Drawing.Point(13, 232)
        Me.lblOSZ.Name = "lblOSZ"
        Me.lblOSZ.RightJustified = False
        Me.lblOSZ.Size = New System.Drawing.Size(793, 14)
        Me.lblOSZ.TabIndex = 208
        Me.lblOSZ.Text = "Eventos e Mensagens da SEFAZ"
        Me.lblOSZ.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOSZ.ToPane = 0
        Me.lblOSZ.WithEvents = False
        '
        'lbl14
        '
        Me.lbl14.AffectsFormMode = True
        Me.lbl14.Caption = "Tipo CT-e OS"
        Me.lbl14.Description = ""
        Me.lbl14.DisplayDesc = False
        Me.lbl14.FontSize = -1
        Me.lbl14.FromPane = 0
        Me.lbl14.Image = Nothing
        Me.lbl14.LinkTo = "txt14"
        Me.lbl14.Location = New System.Drawing.Point(264, 107)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.RightJustified = False
        Me.lbl14.Size = New System.Drawing.Size(81, 14)
        Me.lbl14.TabIndex = 207
        Me.lbl14.Text = "Tipo CT-e OS"
        Me.lbl14.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl14.ToPane = 0
        Me.lbl14.WithEvents = False
        '
        'txt14
        '
        Me.txt14.Active = False
        Me.txt14.AffectsFormMode = True
        Me.txt14.BackColor = -1
        Me.txt14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt14.DataSourceTableName = Nothing
        Me.txt14.DataSourceUID = Nothing
        Me.txt14.Description = ""
        Me.txt14.DisplayDesc = True
        Me.txt14.FontSize = -1
        Me.txt14.FromPane = 0
        Me.txt14.LenDataSource = 1
        Me.txt14.LinkTo = "lbl14"
        Me.txt14.Location = New System.Drawing.Point(351, 106)
        Me.txt14.Multiline = True
        Me.txt14.Name = "txt14"
        Me.txt14.RightJustified = False
        Me.txt14.ShowSearchIconOnGotFocus = False
        Me.txt14.Size = New System.Drawing.Size(102, 14)
        Me.txt14.TabIndex = 206
        Me.txt14.TabOrder = 6
        Me.txt14.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt14.ToPane = 1
        Me.txt14.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt14.WithEvents = True
        '
        'lbl11
        '
        Me.lbl11.AffectsFormMode = True
        Me.lbl11.Caption = "Forma emissão do CT-e OS"
        Me.lbl11.Description = ""
        Me.lbl11.DisplayDesc = False
        Me.lbl11.FontSize = -1
        Me.lbl11.FromPane = 0
        Me.lbl11.Image = Nothing
        Me.lbl11.LinkTo = "txt11"
        Me.lbl11.Location = New System.Drawing.Point(13, 106)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.RightJustified = False
        Me.lbl11.Size = New System.Drawing.Size(138, 14)
        Me.lbl11.TabIndex = 205
        Me.lbl11.Text = "Forma emissão do CT-e OS"
        Me.lbl11.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl11.ToPane = 0
        Me.lbl11.WithEvents = False
        '
        'txt11
        '
        Me.txt11.Active = False
        Me.txt11.AffectsFormMode = True
        Me.txt11.BackColor = -1
        Me.txt11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt11.DataSourceTableName = Nothing
        Me.txt11.DataSourceUID = Nothing
        Me.txt11.Description = ""
        Me.txt11.DisplayDesc = True
        Me.txt11.FontSize = -1
        Me.txt11.FromPane = 0
        Me.txt11.LenDataSource = 1
        Me.txt11.LinkTo = "lbl11"
        Me.txt11.Location = New System.Drawing.Point(158, 106)
        Me.txt11.Multiline = True
        Me.txt11.Name = "txt11"
        Me.txt11.RightJustified = False
        Me.txt11.ShowSearchIconOnGotFocus = False
        Me.txt11.Size = New System.Drawing.Size(104, 14)
        Me.txt11.TabIndex = 204
        Me.txt11.TabOrder = 5
        Me.txt11.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt11.ToPane = 1
        Me.txt11.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt11.WithEvents = False
        '
        'lbl55
        '
        Me.lbl55.AffectsFormMode = True
        Me.lbl55.Caption = "Funcionário emissor CT-e OS"
        Me.lbl55.Description = ""
        Me.lbl55.DisplayDesc = False
        Me.lbl55.FontSize = -1
        Me.lbl55.FromPane = 0
        Me.lbl55.Image = Nothing
        Me.lbl55.LinkTo = "txt55"
        Me.lbl55.Location = New System.Drawing.Point(463, 166)
        Me.lbl55.Name = "lbl55"
        Me.lbl55.RightJustified = False
        Me.lbl55.Size = New System.Drawing.Size(157, 14)
        Me.lbl55.TabIndex = 203
        Me.lbl55.Text = "Funcionário emissor CT-e OS"
        Me.lbl55.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl55.ToPane = 0
        Me.lbl55.WithEvents = False
        '
        'txt55
        '
        Me.txt55.Active = False
        Me.txt55.AffectsFormMode = True
        Me.txt55.BackColor = -1
        Me.txt55.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt55.DataSourceTableName = Nothing
        Me.txt55.DataSourceUID = Nothing
        Me.txt55.Description = ""
        Me.txt55.DisplayDesc = False
        Me.txt55.Enabled = False
        Me.txt55.FontSize = -1
        Me.txt55.FromPane = 0
        Me.txt55.LenDataSource = 20
        Me.txt55.LinkTo = "lbl55"
        Me.txt55.Location = New System.Drawing.Point(626, 166)
        Me.txt55.Multiline = True
        Me.txt55.Name = "txt55"
        Me.txt55.QuebraAutomaticaLinha = False
        Me.txt55.RightJustified = False
        Me.txt55.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt55.ShowSearchIconOnGotFocus = False
        Me.txt55.Size = New System.Drawing.Size(329, 14)
        Me.txt55.String = ""
        Me.txt55.SuppressZeros = False
        Me.txt55.TabIndex = 202
        Me.txt55.TabOrder = 27
        Me.txt55.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt55.ToPane = 1
        Me.txt55.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt55.Value = ""
        Me.txt55.WithEvents = False
        '
        'txt21
        '
        Me.txt21.Active = False
        Me.txt21.AffectsFormMode = True
        Me.txt21.BackColor = -1
        Me.txt21.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt21.DataSourceTableName = Nothing
        Me.txt21.DataSourceUID = Nothing
        Me.txt21.Description = ""
        Me.txt21.DisplayDesc = True
        Me.txt21.FontSize = -1
        Me.txt21.FromPane = 0
        Me.txt21.LenDataSource = 2
        Me.txt21.LinkTo = "lbl21"
        Me.txt21.Location = New System.Drawing.Point(158, 126)
        Me.txt21.Multiline = True
        Me.txt21.Name = "txt21"
        Me.txt21.RightJustified = False
        Me.txt21.ShowSearchIconOnGotFocus = False
        Me.txt21.Size = New System.Drawing.Size(104, 14)
        Me.txt21.TabIndex = 201
        Me.txt21.TabOrder = 7
        Me.txt21.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt21.ToPane = 1
        Me.txt21.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt21.WithEvents = True
        '
        'lbl15
        '
        Me.lbl15.AffectsFormMode = True
        Me.lbl15.Caption = "Software de emissão CT-e OS"
        Me.lbl15.Description = ""
        Me.lbl15.DisplayDesc = False
        Me.lbl15.FontSize = -1
        Me.lbl15.FromPane = 0
        Me.lbl15.Image = Nothing
        Me.lbl15.LinkTo = "txt15"
        Me.lbl15.Location = New System.Drawing.Point(463, 126)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.RightJustified = False
        Me.lbl15.Size = New System.Drawing.Size(157, 14)
        Me.lbl15.TabIndex = 200
        Me.lbl15.Text = "Software de emissão CT-e OS"
        Me.lbl15.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl15.ToPane = 0
        Me.lbl15.WithEvents = False
        '
        'txt15
        '
        Me.txt15.Active = False
        Me.txt15.AffectsFormMode = True
        Me.txt15.BackColor = -1
        Me.txt15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt15.DataSourceTableName = Nothing
        Me.txt15.DataSourceUID = Nothing
        Me.txt15.Description = ""
        Me.txt15.DisplayDesc = True
        Me.txt15.Enabled = False
        Me.txt15.FontSize = -1
        Me.txt15.FromPane = 0
        Me.txt15.LenDataSource = 1
        Me.txt15.LinkTo = "lbl15"
        Me.txt15.Location = New System.Drawing.Point(626, 126)
        Me.txt15.Multiline = True
        Me.txt15.Name = "txt15"
        Me.txt15.RightJustified = False
        Me.txt15.ShowSearchIconOnGotFocus = False
        Me.txt15.Size = New System.Drawing.Size(329, 14)
        Me.txt15.TabIndex = 199
        Me.txt15.TabOrder = 25
        Me.txt15.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt15.ToPane = 1
        Me.txt15.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt15.WithEvents = False
        '
        'lbl13
        '
        Me.lbl13.AffectsFormMode = True
        Me.lbl13.Caption = "Tipo do Ambiente"
        Me.lbl13.Description = ""
        Me.lbl13.DisplayDesc = False
        Me.lbl13.FontSize = -1
        Me.lbl13.FromPane = 0
        Me.lbl13.Image = Nothing
        Me.lbl13.LinkTo = "txt13"
        Me.lbl13.Location = New System.Drawing.Point(239, 86)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.RightJustified = False
        Me.lbl13.Size = New System.Drawing.Size(103, 14)
        Me.lbl13.TabIndex = 198
        Me.lbl13.Text = "Tipo do Ambiente"
        Me.lbl13.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl13.ToPane = 0
        Me.lbl13.WithEvents = False
        '
        'txt13
        '
        Me.txt13.Active = False
        Me.txt13.AffectsFormMode = True
        Me.txt13.BackColor = -1
        Me.txt13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt13.DataSourceTableName = Nothing
        Me.txt13.DataSourceUID = Nothing
        Me.txt13.Description = ""
        Me.txt13.DisplayDesc = True
        Me.txt13.FontSize = -1
        Me.txt13.FromPane = 0
        Me.txt13.LenDataSource = 1
        Me.txt13.LinkTo = "lbl13"
        Me.txt13.Location = New System.Drawing.Point(378, 86)
        Me.txt13.Multiline = True
        Me.txt13.Name = "txt13"
        Me.txt13.RightJustified = False
        Me.txt13.ShowSearchIconOnGotFocus = False
        Me.txt13.Size = New System.Drawing.Size(75, 14)
        Me.txt13.TabIndex = 197
        Me.txt13.TabOrder = 4
        Me.txt13.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt13.ToPane = 1
        Me.txt13.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt13.WithEvents = False
        '
        'lblCA
        '
        Me.lblCA.AffectsFormMode = True
        Me.lblCA.Caption = "Chave de Acesso "
        Me.lblCA.Description = ""
        Me.lblCA.DisplayDesc = False
        Me.lblCA.FontSize = -1
        Me.lblCA.FromPane = 0
        Me.lblCA.Image = Nothing
        Me.lblCA.LinkTo = "txtCA"
        Me.lblCA.Location = New System.Drawing.Point(13, 47)
        Me.lblCA.Name = "lblCA"
        Me.lblCA.RightJustified = False
        Me.lblCA.Size = New System.Drawing.Size(138, 14)
        Me.lblCA.TabIndex = 195
        Me.lblCA.Text = "Chave de Acesso "
        Me.lblCA.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblCA.ToPane = 0
        Me.lblCA.WithEvents = False
        '
        'txtCA
        '
        Me.txtCA.Active = False
        Me.txtCA.AffectsFormMode = True
        Me.txtCA.BackColor = -1
        Me.txtCA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCA.DataSourceTableName = Nothing
        Me.txtCA.DataSourceUID = Nothing
        Me.txtCA.Description = ""
        Me.txtCA.DisplayDesc = False
        Me.txtCA.FontSize = -1
        Me.txtCA.FromPane = 0
        Me.txtCA.LenDataSource = 44
        Me.txtCA.LinkTo = "lblCA"
        Me.txtCA.Location = New System.Drawing.Point(158, 47)
        Me.txtCA.Multiline = True
        Me.txtCA.Name = "txtCA"
        Me.txtCA.QuebraAutomaticaLinha = False
        Me.txtCA.RightJustified = False
        Me.txtCA.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtCA.ShowSearchIconOnGotFocus = False
        Me.txtCA.Size = New System.Drawing.Size(295, 14)
        Me.txtCA.String = ""
        Me.txtCA.SuppressZeros = False
        Me.txtCA.TabIndex = 196
        Me.txtCA.TabOrder = 0
        Me.txtCA.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtCA.ToPane = 1
        Me.txtCA.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtCA.Value = ""
        Me.txtCA.WithEvents = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Senha Chave de Acesso "
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(463, 47)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(157, 14)
        Me.lbl2.TabIndex = 160
        Me.lbl2.Text = "Senha Chave de Acesso "
        Me.lbl2.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl2.ToPane = 0
        Me.lbl2.WithEvents = False
        '
        'txt2
        '
        Me.txt2.Active = False
        Me.txt2.AffectsFormMode = True
        Me.txt2.BackColor = -1
        Me.txt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt2.DataSourceTableName = Nothing
        Me.txt2.DataSourceUID = Nothing
        Me.txt2.Description = ""
        Me.txt2.DisplayDesc = False
        Me.txt2.FontSize = -1
        Me.txt2.FromPane = 0
        Me.txt2.LenDataSource = 8
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(626, 47)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.ShowSearchIconOnGotFocus = False
        Me.txt2.Size = New System.Drawing.Size(85, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 161
        Me.txt2.TabOrder = 15
        Me.txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "CFOP"
        Me.lbl3.Description = ""
        Me.lbl3.DisplayDesc = False
        Me.lbl3.FontSize = -1
        Me.lbl3.FromPane = 0
        Me.lbl3.Image = Nothing
        Me.lbl3.LinkTo = "txt3"
        Me.lbl3.Location = New System.Drawing.Point(13, 186)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.RightJustified = False
        Me.lbl3.Size = New System.Drawing.Size(138, 14)
        Me.lbl3.TabIndex = 162
        Me.lbl3.Text = "CFOP"
        Me.lbl3.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl3.ToPane = 0
        Me.lbl3.WithEvents = False
        '
        'txt3
        '
        Me.txt3.Active = False
        Me.txt3.AffectsFormMode = True
        Me.txt3.BackColor = -1
        Me.txt3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt3.DataSourceTableName = Nothing
        Me.txt3.DataSourceUID = Nothing
        Me.txt3.Description = ""
        Me.txt3.DisplayDesc = False
        Me.txt3.FontSize = -1
        Me.txt3.FromPane = 0
        Me.txt3.LenDataSource = 4
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(158, 186)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.ShowSearchIconOnGotFocus = False
        Me.txt3.Size = New System.Drawing.Size(75, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 163
        Me.txt3.TabOrder = 13
        Me.txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt3.Value = ""
        Me.txt3.WithEvents = False
        '
        'lbl4
        '
        Me.lbl4.AffectsFormMode = True
        Me.lbl4.Caption = "Natureza da Operação"
        Me.lbl4.Description = ""
        Me.lbl4.DisplayDesc = False
        Me.lbl4.FontSize = -1
        Me.lbl4.FromPane = 0
        Me.lbl4.Image = Nothing
        Me.lbl4.LinkTo = "txt4"
        Me.lbl4.Location = New System.Drawing.Point(13, 206)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.RightJustified = False
        Me.lbl4.Size = New System.Drawing.Size(138, 14)
        Me.lbl4.TabIndex = 164
        Me.lbl4.Text = "Natureza da Operação"
        Me.lbl4.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl4.ToPane = 0
        Me.lbl4.WithEvents = False
        '
        'txt4
        '
        Me.txt4.Active = False
        Me.txt4.AffectsFormMode = True
        Me.txt4.BackColor = -1
        Me.txt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt4.DataSourceTableName = Nothing
        Me.txt4.DataSourceUID = Nothing
        Me.txt4.Description = ""
        Me.txt4.DisplayDesc = False
        Me.txt4.FontSize = -1
        Me.txt4.FromPane = 0
        Me.txt4.LenDataSource = 60
        Me.txt4.LinkTo = "lbl4"
        Me.txt4.Location = New System.Drawing.Point(158, 206)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.QuebraAutomaticaLinha = False
        Me.txt4.RightJustified = False
        Me.txt4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt4.ShowSearchIconOnGotFocus = False
        Me.txt4.Size = New System.Drawing.Size(295, 14)
        Me.txt4.String = ""
        Me.txt4.SuppressZeros = False
        Me.txt4.TabIndex = 165
        Me.txt4.TabOrder = 14
        Me.txt4.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt4.ToPane = 1
        Me.txt4.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt4.Value = ""
        Me.txt4.WithEvents = False
        '
        'lbl6
        '
        Me.lbl6.AffectsFormMode = True
        Me.lbl6.Caption = "Modelo do documento fiscal"
        Me.lbl6.Description = ""
        Me.lbl6.DisplayDesc = False
        Me.lbl6.FontSize = -1
        Me.lbl6.FromPane = 0
        Me.lbl6.Image = Nothing
        Me.lbl6.LinkTo = "txt6"
        Me.lbl6.Location = New System.Drawing.Point(13, 66)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.RightJustified = False
        Me.lbl6.Size = New System.Drawing.Size(138, 14)
        Me.lbl6.TabIndex = 166
        Me.lbl6.Text = "Modelo do documento fiscal"
        Me.lbl6.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl6.ToPane = 0
        Me.lbl6.WithEvents = False
        '
        'txt6
        '
        Me.txt6.Active = False
        Me.txt6.AffectsFormMode = True
        Me.txt6.BackColor = -1
        Me.txt6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt6.DataSourceTableName = Nothing
        Me.txt6.DataSourceUID = Nothing
        Me.txt6.Description = ""
        Me.txt6.DisplayDesc = False
        Me.txt6.Enabled = False
        Me.txt6.FontSize = -1
        Me.txt6.FromPane = 0
        Me.txt6.LenDataSource = 2
        Me.txt6.LinkTo = "lbl6"
        Me.txt6.Location = New System.Drawing.Point(158, 66)
        Me.txt6.Multiline = True
        Me.txt6.Name = "txt6"
        Me.txt6.QuebraAutomaticaLinha = False
        Me.txt6.RightJustified = False
        Me.txt6.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt6.ShowSearchIconOnGotFocus = False
        Me.txt6.Size = New System.Drawing.Size(75, 14)
        Me.txt6.String = ""
        Me.txt6.SuppressZeros = False
        Me.txt6.TabIndex = 167
        Me.txt6.TabOrder = 1
        Me.txt6.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt6.ToPane = 1
        Me.txt6.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt6.Value = ""
        Me.txt6.WithEvents = False
        '
        'lbl7
        '
        Me.lbl7.AffectsFormMode = True
        Me.lbl7.Caption = "Série CT-e OS"
        Me.lbl7.Description = ""
        Me.lbl7.DisplayDesc = False
        Me.lbl7.FontSize = -1
        Me.lbl7.FromPane = 0
        Me.lbl7.Image = Nothing
        Me.lbl7.LinkTo = "txt7"
        Me.lbl7.Location = New System.Drawing.Point(239, 66)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.RightJustified = False
        Me.lbl7.Size = New System.Drawing.Size(76, 14)
        Me.lbl7.TabIndex = 169
        Me.lbl7.Text = "Série CT-e OS"
        Me.lbl7.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl7.ToPane = 0
        Me.lbl7.WithEvents = False
        '
        'txt7
        '
        Me.txt7.Active = False
        Me.txt7.AffectsFormMode = True
        Me.txt7.BackColor = -1
        Me.txt7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt7.DataSourceTableName = Nothing
        Me.txt7.DataSourceUID = Nothing
        Me.txt7.Description = ""
        Me.txt7.DisplayDesc = False
        Me.txt7.Enabled = False
        Me.txt7.FontSize = -1
        Me.txt7.FromPane = 0
        Me.txt7.LenDataSource = 3
        Me.txt7.LinkTo = "lbl7"
        Me.txt7.Location = New System.Drawing.Point(378, 66)
        Me.txt7.Multiline = True
        Me.txt7.Name = "txt7"
        Me.txt7.QuebraAutomaticaLinha = False
        Me.txt7.RightJustified = False
        Me.txt7.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt7.ShowSearchIconOnGotFocus = False
        Me.txt7.Size = New System.Drawing.Size(75, 14)
        Me.txt7.String = ""
        Me.txt7.SuppressZeros = False
        Me.txt7.TabIndex = 168
        Me.txt7.TabOrder = 2
        Me.txt7.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt7.ToPane = 1
        Me.txt7.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt7.Value = ""
        Me.txt7.WithEvents = False
        '
        'lbl8
        '
        Me.lbl8.AffectsFormMode = True
        Me.lbl8.Caption = "Número do CT-e OS"
        Me.lbl8.Description = ""
        Me.lbl8.DisplayDesc = False
        Me.lbl8.FontSize = -1
        Me.lbl8.FromPane = 0
        Me.lbl8.Image = Nothing
        Me.lbl8.LinkTo = "txt8"
        Me.lbl8.Location = New System.Drawing.Point(13, 86)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.RightJustified = False
        Me.lbl8.Size = New System.Drawing.Size(138, 14)
        Me.lbl8.TabIndex = 171
        Me.lbl8.Text = "Número do CT-e OS"
        Me.lbl8.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl8.ToPane = 0
        Me.lbl8.WithEvents = False
        '
        'txt8
        '
        Me.txt8.Active = False
        Me.txt8.AffectsFormMode = True
        Me.txt8.BackColor = -1
        Me.txt8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt8.DataSourceTableName = Nothing
        Me.txt8.DataSourceUID = Nothing
        Me.txt8.Description = ""
        Me.txt8.DisplayDesc = False
        Me.txt8.Enabled = False
        Me.txt8.FontSize = -1
        Me.txt8.FromPane = 0
        Me.txt8.LenDataSource = 9
        Me.txt8.LinkTo = "lbl8"
        Me.txt8.Location = New System.Drawing.Point(158, 86)
        Me.txt8.Multiline = True
        Me.txt8.Name = "txt8"
        Me.txt8.QuebraAutomaticaLinha = False
        Me.txt8.RightJustified = False
        Me.txt8.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt8.ShowSearchIconOnGotFocus = False
        Me.txt8.Size = New System.Drawing.Size(75, 14)
        Me.txt8.String = ""
        Me.txt8.SuppressZeros = False
        Me.txt8.TabIndex = 170
        Me.txt8.TabOrder = 3
        Me.txt8.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt8.ToPane = 1
        Me.txt8.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt8.Value = ""
        Me.txt8.WithEvents = False
        '
        'lbld9
        '
        Me.lbld9.AffectsFormMode = True
        Me.lbld9.Caption = "Data emissão CT-e OS"
        Me.lbld9.Description = ""
        Me.lbld9.DisplayDesc = False
        Me.lbld9.FontSize = -1
        Me.lbld9.FromPane = 0
        Me.lbld9.Image = Nothing
        Me.lbld9.LinkTo = "txtd9"
        Me.lbld9.Location = New System.Drawing.Point(13, 166)
        Me.lbld9.Name = "lbld9"
        Me.lbld9.RightJustified = False
        Me.lbld9.Size = New System.Drawing.Size(138, 14)
        Me.lbld9.TabIndex = 175
        Me.lbld9.Text = "Data emissão CT-e OS"
        Me.lbld9.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbld9.ToPane = 0
        Me.lbld9.WithEvents = False
        '
        'txtd9
        '
        Me.txtd9.Active = False
        Me.txtd9.AffectsFormMode = True
        Me.txtd9.BackColor = -1
        Me.txtd9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtd9.DataSourceTableName = Nothing
        Me.txtd9.DataSourceUID = Nothing
        Me.txtd9.Description = ""
        Me.txtd9.DisplayDesc = False
        Me.txtd9.FontSize = -1
        Me.txtd9.FromPane = 0
        Me.txtd9.LenDataSource = 10
        Me.txtd9.LinkTo = "lbld9"
        Me.txtd9.Location = New System.Drawing.Point(158, 166)
        Me.txtd9.Multiline = True
        Me.txtd9.Name = "txtd9"
        Me.txtd9.QuebraAutomaticaLinha = False
        Me.txtd9.RightJustified = False
        Me.txtd9.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtd9.ShowSearchIconOnGotFocus = False
        Me.txtd9.Size = New System.Drawing.Size(75, 14)
        Me.txtd9.String = ""
        Me.txtd9.SuppressZeros = False
        Me.txtd9.TabIndex = 174
        Me.txtd9.TabOrder = 11
        Me.txtd9.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtd9.ToPane = 1
        Me.txtd9.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtd9.Value = ""
        Me.txtd9.WithEvents = False
        '
        'lblh9
        '
        Me.lblh9.AffectsFormMode = True
        Me.lblh9.Caption = "Hora emissão CT-e OS"
        Me.lblh9.Description = ""
        Me.lblh9.DisplayDesc = False
        Me.lblh9.FontSize = -1
        Me.lblh9.FromPane = 0
        Me.lblh9.Image = Nothing
        Me.lblh9.LinkTo = "txth9"
        Me.lblh9.Location = New System.Drawing.Point(264, 166)
        Me.lblh9.Name = "lblh9"
        Me.lblh9.RightJustified = False
        Me.lblh9.Size = New System.Drawing.Size(118, 14)
        Me.lblh9.TabIndex = 181
        Me.lblh9.Text = "Hora emissão CT-e OS"
        Me.lblh9.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblh9.ToPane = 0
        Me.lblh9.WithEvents = False
        '
        'txth9
        '
        Me.txth9.Active = False
        Me.txth9.AffectsFormMode = True
        Me.txth9.BackColor = -1
        Me.txth9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txth9.DataSourceTableName = Nothing
        Me.txth9.DataSourceUID = Nothing
        Me.txth9.Description = ""
        Me.txth9.DisplayDesc = False
        Me.txth9.FontSize = -1
        Me.txth9.FromPane = 0
        Me.txth9.LenDataSource = 10
        Me.txth9.LinkTo = "lblh9"
        Me.txth9.Location = New System.Drawing.Point(403, 166)
        Me.txth9.Multiline = True
        Me.txth9.Name = "txth9"
        Me.txth9.QuebraAutomaticaLinha = False
        Me.txth9.RightJustified = False
        Me.txth9.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txth9.ShowSearchIconOnGotFocus = False
        Me.txth9.Size = New System.Drawing.Size(50, 14)
        Me.txth9.String = ""
        Me.txth9.SuppressZeros = False
        Me.txth9.TabIndex = 180
        Me.txth9.TabOrder = 12
        Me.txth9.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txth9.ToPane = 1
        Me.txth9.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txth9.Value = ""
        Me.txth9.WithEvents = False
        '
        'lbl10
        '
        Me.lbl10.AffectsFormMode = True
        Me.lbl10.Caption = "Formato impressão DACTE"
        Me.lbl10.Description = ""
        Me.lbl10.DisplayDesc = False
        Me.lbl10.FontSize = -1
        Me.lbl10.FromPane = 0
        Me.lbl10.Image = Nothing
        Me.lbl10.LinkTo = "txt10"
        Me.lbl10.Location = New System.Drawing.Point(13, 146)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.RightJustified = False
        Me.lbl10.Size = New System.Drawing.Size(138, 14)
        Me.lbl10.TabIndex = 183
        Me.lbl10.Text = "Formato impressão DACTE"
        Me.lbl10.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl10.ToPane = 0
        Me.lbl10.WithEvents = False
        '
        'txt10
        '
        Me.txt10.Active = False
        Me.txt10.AffectsFormMode = True
        Me.txt10.BackColor = -1
        Me.txt10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt10.DataSourceTableName = Nothing
        Me.txt10.DataSourceUID = Nothing
        Me.txt10.Description = ""
        Me.txt10.DisplayDesc = True
        Me.txt10.FontSize = -1
        Me.txt10.FromPane = 0
        Me.txt10.LenDataSource = 1
        Me.txt10.LinkTo = "lbl10"
        Me.txt10.Location = New System.Drawing.Point(158, 146)
        Me.txt10.Multiline = True
        Me.txt10.Name = "txt10"
        Me.txt10.RightJustified = False
        Me.txt10.ShowSearchIconOnGotFocus = False
        Me.txt10.Size = New System.Drawing.Size(75, 14)
        Me.txt10.TabIndex = 182
        Me.txt10.TabOrder = 10
        Me.txt10.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt10.ToPane = 1
        Me.txt10.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt10.WithEvents = False
        '
        'lbl16
        '
        Me.lbl16.AffectsFormMode = True
        Me.lbl16.Caption = "Versão do processo de emissão"
        Me.lbl16.Description = ""
        Me.lbl16.DisplayDesc = False
        Me.lbl16.FontSize = -1
        Me.lbl16.FromPane = 0
        Me.lbl16.Image = Nothing
        Me.lbl16.LinkTo = "txt16"
        Me.lbl16.Location = New System.Drawing.Point(463, 146)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.RightJustified = False
        Me.lbl16.Size = New System.Drawing.Size(157, 14)
        Me.lbl16.TabIndex = 184
        Me.lbl16.Text = "Versão do processo de emissão"
        Me.lbl16.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl16.ToPane = 0
        Me.lbl16.WithEvents = False
        '
        'txt16
        '
        Me.txt16.Active = False
        Me.txt16.AffectsFormMode = True
        Me.txt16.BackColor = -1
        Me.txt16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt16.DataSourceTableName = Nothing
        Me.txt16.DataSourceUID = Nothing
        Me.txt16.Description = ""
        Me.txt16.DisplayDesc = False
        Me.txt16.Enabled = False
        Me.txt16.FontSize = -1
        Me.txt16.FromPane = 0
        Me.txt16.LenDataSource = 20
        Me.txt16.LinkTo = "lbl16"
        Me.txt16.Location = New System.Drawing.Point(626, 146)
        Me.txt16.Multiline = True
        Me.txt16.Name = "txt16"
        Me.txt16.QuebraAutomaticaLinha = False
        Me.txt16.RightJustified = False
        Me.txt16.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt16.ShowSearchIconOnGotFocus = False
        Me.txt16.Size = New System.Drawing.Size(329, 14)
        Me.txt16.String = ""
        Me.txt16.SuppressZeros = False
        Me.txt16.TabIndex = 185
        Me.txt16.TabOrder = 26
        Me.txt16.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt16.ToPane = 1
        Me.txt16.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt16.Value = ""
        Me.txt16.WithEvents = False
        '
        'lbl18
        '
        Me.lbl18.AffectsFormMode = True
        Me.lbl18.Caption = "Mun. envio CT-e OS (IBGE)"
        Me.lbl18.Description = ""
        Me.lbl18.DisplayDesc = False
        Me.lbl18.FontSize = -1
        Me.lbl18.FromPane = 0
        Me.lbl18.Image = Nothing
        Me.lbl18.LinkTo = "txt18"
        Me.lbl18.Location = New System.Drawing.Point(463, 66)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.RightJustified = False
        Me.lbl18.Size = New System.Drawing.Size(157, 14)
        Me.lbl18.TabIndex = 186
        Me.lbl18.Text = "Mun. envio CT-e OS (IBGE)"
        Me.lbl18.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl18.ToPane = 0
        Me.lbl18.WithEvents = False
        '
        'txt18
        '
        Me.txt18.Active = False
        Me.txt18.AffectsFormMode = True
        Me.txt18.BackColor = -1
        Me.txt18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt18.DataSourceTableName = Nothing
        Me.txt18.DataSourceUID = Nothing
        Me.txt18.Description = ""
        Me.txt18.DisplayDesc = False
        Me.txt18.Enabled = False
        Me.txt18.FontSize = -1
        Me.txt18.FromPane = 0
        Me.txt18.LenDataSource = 7
        Me.txt18.LinkTo = "lbl18"
        Me.txt18.Location = New System.Drawing.Point(626, 66)
        Me.txt18.Multiline = True
        Me.txt18.Name = "txt18"
        Me.txt18.QuebraAutomaticaLinha = False
        Me.txt18.RightJustified = False
        Me.txt18.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt18.ShowSearchIconOnGotFocus = False
        Me.txt18.Size = New System.Drawing.Size(85, 14)
        Me.txt18.String = ""
        Me.txt18.SuppressZeros = False
        Me.txt18.TabIndex = 187
        Me.txt18.TabOrder = 16
        Me.txt18.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt18.ToPane = 1
        Me.txt18.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt18.Value = ""
        Me.txt18.WithEvents = False
        '
        'lbl19
        '
        Me.lbl19.AffectsFormMode = True
        Me.lbl19.Caption = "Nome Mun. envio CT-e OS"
        Me.lbl19.Description = ""
        Me.lbl19.DisplayDesc = False
        Me.lbl19.FontSize = -1
        Me.lbl19.FromPane = 0
        Me.lbl19.Image = Nothing
        Me.lbl19.LinkTo = "txt19"
        Me.lbl19.Location = New System.Drawing.Point(463, 86)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.RightJustified = False
        Me.lbl19.Size = New System.Drawing.Size(157, 14)
        Me.lbl19.TabIndex = 189
        Me.lbl19.Text = "Nome Mun. envio CT-e OS"
        Me.lbl19.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl19.ToPane = 0
        Me.lbl19.WithEvents = False
        '
        'txt19
        '
        Me.txt19.Active = False
        Me.txt19.AffectsFormMode = True
        Me.txt19.BackColor = -1
        Me.txt19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt19.DataSourceTableName = Nothing
        Me.txt19.DataSourceUID = Nothing
        Me.txt19.Description = ""
        Me.txt19.DisplayDesc = False
        Me.txt19.Enabled = False
        Me.txt19.FontSize = -1
        Me.txt19.FromPane = 0
        Me.txt19.LenDataSource = 60
        Me.txt19.LinkTo = "lbl19"
        Me.txt19.Location = New System.Drawing.Point(626, 86)
        Me.txt19.Multiline = True
        Me.txt19.Name = "txt19"
        Me.txt19.QuebraAutomaticaLinha = False
        Me.txt19.RightJustified = False
        Me.txt19.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt19.ShowSearchIconOnGotFocus = False
        Me.txt19.Size = New System.Drawing.Size(241, 14)
        Me.txt19.String = ""
        Me.txt19.SuppressZeros = False
        Me.txt19.TabIndex = 188
        Me.txt19.TabOrder = 17
        Me.txt19.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt19.ToPane = 1
        Me.txt19.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt19.Value = ""
        Me.txt19.WithEvents = False
        '
        'lbl20
        '
        Me.lbl20.AffectsFormMode = True
        Me.lbl20.Caption = "UF de envio do CT-e OS"
        Me.lbl20.Description = ""
        Me.lbl20.DisplayDesc = False
        Me.lbl20.FontSize = -1
        Me.lbl20.FromPane = 0
        Me.lbl20.Image = Nothing
        Me.lbl20.LinkTo = "txt20"
        Me.lbl20.Location = New System.Drawing.Point(463, 106)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.RightJustified = False
        Me.lbl20.Size = New System.Drawing.Size(157, 14)
        Me.lbl20.TabIndex = 190
        Me.lbl20.Text = "UF de envio do CT-e OS"
        Me.lbl20.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl20.ToPane = 0
        Me.lbl20.WithEvents = False
        '
        'txt20
        '
        Me.txt20.Active = False
        Me.txt20.AffectsFormMode = True
        Me.txt20.BackColor = -1
        Me.txt20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt20.DataSourceTableName = Nothing
        Me.txt20.DataSourceUID = Nothing
        Me.txt20.Description = ""
        Me.txt20.DisplayDesc = False
        Me.txt20.Enabled = False
        Me.txt20.FontSize = -1
        Me.txt20.FromPane = 0
        Me.txt20.LenDataSource = 2
        Me.txt20.LinkTo = "lbl20"
        Me.txt20.Location = New System.Drawing.Point(626, 106)
        Me.txt20.Multiline = True
        Me.txt20.Name = "txt20"
        Me.txt20.QuebraAutomaticaLinha = False
        Me.txt20.RightJustified = False
        Me.txt20.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt20.ShowSearchIconOnGotFocus = False
        Me.txt20.Size = New System.Drawing.Size(85, 14)
        Me.txt20.String = ""
        Me.txt20.SuppressZeros = False
        Me.txt20.TabIndex = 191
        Me.txt20.TabOrder = 18
        Me.txt20.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt20.ToPane = 1
        Me.txt20.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt20.Value = ""
        Me.txt20.WithEvents = False
        '
        'lbl21
        '
        Me.lbl21.AffectsFormMode = True
        Me.lbl21.Caption = "Modal"
        Me.lbl21.Description = ""
        Me.lbl21.DisplayDesc = False
        Me.lbl21.FontSize = -1
        Me.lbl21.FromPane = 0
        Me.lbl21.Image = Nothing
        Me.lbl21.LinkTo = "txt21"
        Me.lbl21.Location = New System.Drawing.Point(13, 126)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.RightJustified = False
        Me.lbl21.Size = New System.Drawing.Size(138, 14)
        Me.lbl21.TabIndex = 192
        Me.lbl21.Text = "Modal"
        Me.lbl21.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl21.ToPane = 0
        Me.lbl21.WithEvents = False
        '
        'lbl22
        '
        Me.lbl22.AffectsFormMode = True
        Me.lbl22.Caption = "Tipo do Serviço"
        Me.lbl22.Description = ""
        Me.lbl22.DisplayDesc = False
        Me.lbl22.FontSize = -1
        Me.lbl22.FromPane = 0
        Me.lbl22.Image = Nothing
        Me.lbl22.LinkTo = "txt22"
        Me.lbl22.Location = New System.Drawing.Point(264, 127)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.RightJustified = False
        Me.lbl22.Size = New System.Drawing.Size(82, 14)
        Me.lbl22.TabIndex = 194
        Me.lbl22.Text = "Tipo do Serviço"
        Me.lbl22.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl22.ToPane = 0
        Me.lbl22.WithEvents = False
        '
        'txt22
        '
        Me.txt22.Active = False
        Me.txt22.AffectsFormMode = True
        Me.txt22.BackColor = -1
        Me.txt22.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt22.DataSourceTableName = Nothing
        Me.txt22.DataSourceUID = Nothing
        Me.txt22.Description = ""
        Me.txt22.DisplayDesc = True
        Me.txt22.FontSize = -1
        Me.txt22.FromPane = 0
        Me.txt22.LenDataSource = 1
        Me.txt22.LinkTo = "lbl22"
        Me.txt22.Location = New System.Drawing.Point(351, 126)
        Me.txt22.Multiline = True
        Me.txt22.Name = "txt22"
        Me.txt22.RightJustified = False
        Me.txt22.ShowSearchIconOnGotFocus = False
        Me.txt22.Size = New System.Drawing.Size(102, 14)
        Me.txt22.TabIndex = 193
        Me.txt22.TabOrder = 8
        Me.txt22.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt22.ToPane = 1
        Me.txt22.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt22.WithEvents = False
        '
        'btnDadComp
        '
        Me.btnDadComp.AffectsFormMode = True
        Me.btnDadComp.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnDadComp.Caption = "Dados Compl."
        Me.btnDadComp.ChooseFromListUID = ""
        Me.btnDadComp.Description = ""
        Me.btnDadComp.DisplayDesc = False
        Me.btnDadComp.FontSize = -1
        Me.btnDadComp.FromPane = 0
        Me.btnDadComp.Image = ""
        Me.btnDadComp.LinkTo = ""
        Me.btnDadComp.Location = New System.Drawing.Point(13, 14)
        Me.btnDadComp.Name = "btnDadComp"
        Me.btnDadComp.RightJustified = False
        Me.btnDadComp.Size = New System.Drawing.Size(110, 20)
        Me.btnDadComp.TabIndex = 219
        Me.btnDadComp.Text = "Dados Compl."
        Me.btnDadComp.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnDadComp.ToPane = 0
        Me.btnDadComp.UseVisualStyleBackColor = True
        Me.btnDadComp.WithEvents = True
        '
        'btnParNeg
        '
        Me.btnParNeg.AffectsFormMode = True
        Me.btnParNeg.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnParNeg.Caption = "Tomador"
        Me.btnParNeg.ChooseFromListUID = ""
        Me.btnParNeg.Description = ""
        Me.btnParNeg.DisplayDesc = False
        Me.btnParNeg.FontSize = -1
        Me.btnParNeg.FromPane = 0
        Me.btnParNeg.Image = ""
        Me.btnParNeg.LinkTo = ""
        Me.btnParNeg.Location = New System.Drawing.Point(129, 14)
        Me.btnParNeg.Name = "btnParNeg"
        Me.btnParNeg.RightJustified = False
        Me.btnParNeg.Size = New System.Drawing.Size(110, 20)
        Me.btnParNeg.TabIndex = 220
        Me.btnParNeg.Text = "Tomador"
        Me.btnParNeg.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnParNeg.ToPane = 0
        Me.btnParNeg.UseVisualStyleBackColor = True
        Me.btnParNeg.WithEvents = True
        '
        'btnServImp
        '
        Me.btnServImp.AffectsFormMode = True
        Me.btnServImp.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnServImp.Caption = "Serviços e Impostos"
        Me.btnServImp.ChooseFromListUID = ""
        Me.btnServImp.Description = ""
        Me.btnServImp.DisplayDesc = False
        Me.btnServImp.FontSize = -1
        Me.btnServImp.FromPane = 0
        Me.btnServImp.Image = ""
        Me.btnServImp.LinkTo = ""
        Me.btnServImp.Location = New System.Drawing.Point(245, 14)
        Me.btnServImp.Name = "btnServImp"
        Me.btnServImp.RightJustified = False
        Me.btnServImp.Size = New System.Drawing.Size(110, 20)
        Me.btnServImp.TabIndex = 222
        Me.btnServImp.Text = "Serviços e Impostos"
        Me.btnServImp.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnServImp.ToPane = 0
        Me.btnServImp.UseVisualStyleBackColor = True
        Me.btnServImp.WithEvents = True
        '
        'btnFinEmi
        '
        Me.btnFinEmi.AffectsFormMode = True
        Me.btnFinEmi.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnFinEmi.Caption = "Finalidade Emissão"
        Me.btnFinEmi.ChooseFromListUID = ""
        Me.btnFinEmi.Description = ""
        Me.btnFinEmi.DisplayDesc = False
        Me.btnFinEmi.FontSize = -1
        Me.btnFinEmi.FromPane = 0
        Me.btnFinEmi.Image = ""
        Me.btnFinEmi.LinkTo = ""
        Me.btnFinEmi.Location = New System.Drawing.Point(361, 14)
        Me.btnFinEmi.Name = "btnFinEmi"
        Me.btnFinEmi.RightJustified = False
        Me.btnFinEmi.Size = New System.Drawing.Size(110, 20)
        Me.btnFinEmi.TabIndex = 223
        Me.btnFinEmi.Text = "Finalidade Emissão"
        Me.btnFinEmi.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnFinEmi.ToPane = 0
        Me.btnFinEmi.UseVisualStyleBackColor = True
        Me.btnFinEmi.WithEvents = True
        '
        'btnModal
        '
        Me.btnModal.AffectsFormMode = True
        Me.btnModal.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnModal.Caption = "Modal Rodoviário"
        Me.btnModal.ChooseFromListUID = ""
        Me.btnModal.Description = ""
        Me.btnModal.DisplayDesc = False
        Me.btnModal.FontSize = -1
        Me.btnModal.FromPane = 0
        Me.btnModal.Image = ""
        Me.btnModal.LinkTo = ""
        Me.btnModal.Location = New System.Drawing.Point(714, 14)
        Me.btnModal.Name = "btnModal"
        Me.btnModal.RightJustified = False
        Me.btnModal.Size = New System.Drawing.Size(110, 20)
        Me.btnModal.TabIndex = 226
        Me.btnModal.Text = "Modal Rodoviário"
        Me.btnModal.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnModal.ToPane = 0
        Me.btnModal.UseVisualStyleBackColor = True
        Me.btnModal.WithEvents = True
        '
        'btnCont
        '
        Me.btnCont.AffectsFormMode = True
        Me.btnCont.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnCont.Caption = "Contingência"
        Me.btnCont.ChooseFromListUID = ""
        Me.btnCont.Description = ""
        Me.btnCont.DisplayDesc = False
        Me.btnCont.FontSize = -1
        Me.btnCont.FromPane = 0
        Me.btnCont.Image = ""
        Me.btnCont.LinkTo = ""
        Me.btnCont.Location = New System.Drawing.Point(848, 362)
        Me.btnCont.Name = "btnCont"
        Me.btnCont.RightJustified = False
        Me.btnCont.Size = New System.Drawing.Size(110, 20)
        Me.btnCont.TabIndex = 227
        Me.btnCont.Text = "Contingência"
        Me.btnCont.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnCont.ToPane = 0
        Me.btnCont.UseVisualStyleBackColor = True
        Me.btnCont.WithEvents = True
        '
        'btnCCe
        '
        Me.btnCCe.AffectsFormMode = True
        Me.btnCCe.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnCCe.Caption = "Observações e CC-e"
        Me.btnCCe.ChooseFromListUID = ""
        Me.btnCCe.Description = ""
        Me.btnCCe.DisplayDesc = False
        Me.btnCCe.FontSize = -1
        Me.btnCCe.FromPane = 0
        Me.btnCCe.Image = ""
        Me.btnCCe.LinkTo = ""
        Me.btnCCe.Location = New System.Drawing.Point(477, 14)
        Me.btnCCe.Name = "btnCCe"
        Me.btnCCe.RightJustified = False
        Me.btnCCe.Size = New System.Drawing.Size(115, 20)
        Me.btnCCe.TabIndex = 228
        Me.btnCCe.Text = "Observações e CC-e"
        Me.btnCCe.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnCCe.ToPane = 0
        Me.btnCCe.UseVisualStyleBackColor = True
        Me.btnCCe.WithEvents = True
        '
        'btnAutori
        '
        Me.btnAutori.AffectsFormMode = True
        Me.btnAutori.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        Me.btnAutori.Caption = "Autorizações"
        Me.btnAutori.ChooseFromListUID = ""
        Me.btnAutori.Description = ""
        Me.btnAutori.DisplayDesc = False
        Me.btnAutori.FontSize = -1
        Me.btnAutori.FromPane = 0
        Me.btnAutori.Image = ""
        Me.btnAutori.LinkTo = ""
        Me.btnAutori.Location = New System.Drawing.Point(598, 14)
        Me.btnAutori.Name = "btnAutori"
        Me.btnAutori.RightJustified = False
        Me.btnAutori.Size = New System.Drawing.Size(110, 20)
        Me.btnAutori.TabIndex = 229
        Me.btnAutori.Text = "Autorizações"
        Me.btnAutori.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnAutori.ToPane = 0
        Me.btnAutori.UseVisualStyleBackColor = True
        Me.btnAutori.WithEvents = True
        '
        'lblCrt
        '
        Me.lblCrt.AffectsFormMode = True
        Me.lblCrt.Caption = "CRT"
        Me.lblCrt.Description = ""
        Me.lblCrt.DisplayDesc = False
        Me.lblCrt.FontSize = -1
        Me.lblCrt.FromPane = 0
        Me.lblCrt.Image = Nothing
        Me.lblCrt.LinkTo = "txtCrt"
        Me.lblCrt.Location = New System.Drawing.Point(264, 186)
        Me.lblCrt.Name = "lblCrt"
        Me.lblCrt.RightJustified = False
        Me.lblCrt.Size = New System.Drawing.Size(82, 14)
        Me.lblCrt.TabIndex = 231
        Me.lblCrt.Text = "CRT"
        Me.lblCrt.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblCrt.ToPane = 0
        Me.lblCrt.WithEvents = False
        '
        'txtCrt
        '
        Me.txtCrt.Active = False
        Me.txtCrt.AffectsFormMode = True
        Me.txtCrt.BackColor = -1
        Me.txtCrt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCrt.DataSourceTableName = Nothing
        Me.txtCrt.DataSourceUID = Nothing
        Me.txtCrt.Description = ""
        Me.txtCrt.DisplayDesc = True
        Me.txtCrt.FontSize = -1
        Me.txtCrt.FromPane = 0
        Me.txtCrt.LenDataSource = 1
        Me.txtCrt.LinkTo = "lblCrt"
        Me.txtCrt.Location = New System.Drawing.Point(349, 186)
        Me.txtCrt.Multiline = True
        Me.txtCrt.Name = "txtCrt"
        Me.txtCrt.RightJustified = False
        Me.txtCrt.ShowSearchIconOnGotFocus = False
        Me.txtCrt.Size = New System.Drawing.Size(104, 14)
        Me.txtCrt.TabIndex = 230
        Me.txtCrt.TabOrder = 8
        Me.txtCrt.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtCrt.ToPane = 1
        Me.txtCrt.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtCrt.WithEvents = False
        '
        'lblVer
        '
        Me.lblVer.AffectsFormMode = True
        Me.lblVer.Caption = "Versão CT-e OS"
        Me.lblVer.Description = ""
        Me.lblVer.DisplayDesc = False
        Me.lblVer.FontSize = -1
        Me.lblVer.FromPane = 0
        Me.lblVer.Image = Nothing
        Me.lblVer.LinkTo = "txtVer"
        Me.lblVer.Location = New System.Drawing.Point(761, 47)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.RightJustified = False
        Me.lblVer.Size = New System.Drawing.Size(85, 14)
        Me.lblVer.TabIndex = 233
        Me.lblVer.Text = "Versão CT-e OS"
        Me.lblVer.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblVer.ToPane = 0
        Me.lblVer.WithEvents = False
        '
        'txtVer
        '
        Me.txtVer.Active = False
        Me.txtVer.AffectsFormMode = True
        Me.txtVer.BackColor = -1
        Me.txtVer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVer.DataSourceTableName = Nothing
        Me.txtVer.DataSourceUID = Nothing
        Me.txtVer.Description = ""
        Me.txtVer.DisplayDesc = True
        Me.txtVer.FontSize = -1
        Me.txtVer.FromPane = 0
        Me.txtVer.LenDataSource = 1
        Me.txtVer.LinkTo = "lblVer"
        Me.txtVer.Location = New System.Drawing.Point(851, 47)
        Me.txtVer.Multiline = True
        Me.txtVer.Name = "txtVer"
        Me.txtVer.RightJustified = False
        Me.txtVer.ShowSearchIconOnGotFocus = False
        Me.txtVer.Size = New System.Drawing.Size(104, 14)
        Me.txtVer.TabIndex = 232
        Me.txtVer.TabOrder = 8
        Me.txtVer.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtVer.ToPane = 1
        Me.txtVer.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtVer.WithEvents = False
        '
        'LORLEZAFrmCTeOSIde
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.txtVer)
        Me.Controls.Add(Me.lblCrt)
        Me.Controls.Add(Me.txtCrt)
        Me.Controls.Add(Me.btnAutori)
        Me.Controls.Add(Me.btnCCe)
        Me.Controls.Add(Me.btnCont)
        Me.Controls.Add(Me.btnModal)
        Me.Controls.Add(Me.btnFinEmi)
        Me.Controls.Add(Me.btnServImp)
        Me.Controls.Add(Me.btnParNeg)
        Me.Controls.Add(Me.btnDadComp)
        Me.Controls.Add(Me.btnDup)
        Me.Controls.Add(Me.btnXml)
        Me.Controls.Add(Me.btnEnvPN)
        Me.Controls.Add(Me.btnDACTe)
        Me.Controls.Add(Me.btnEnv)
        Me.Controls.Add(Me.lblOSZ)
        Me.Controls.Add(Me.lbl14)
        Me.Controls.Add(Me.txt14)
        Me.Controls.Add(Me.lbl11)
        Me.Controls.Add(Me.txt11)
        Me.Controls.Add(Me.lbl55)
        Me.Controls.Add(Me.txt55)
        Me.Controls.Add(Me.txt21)
        Me.Controls.Add(Me.lbl15)
        Me.Controls.Add(Me.txt15)
        Me.Controls.Add(Me.lbl13)
        Me.Controls.Add(Me.txt13)
        Me.Controls.Add(Me.lblCA)
        Me.Controls.Add(Me.txtCA)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.lbl8)
        Me.Controls.Add(Me.txt8)
        Me.Controls.Add(Me.lbld9)
        Me.Controls.Add(Me.txtd9)
        Me.Controls.Add(Me.lblh9)
        Me.Controls.Add(Me.txth9)
        Me.Controls.Add(Me.lbl10)
        Me.Controls.Add(Me.txt10)
        Me.Controls.Add(Me.lbl16)
        Me.Controls.Add(Me.txt16)
        Me.Controls.Add(Me.lbl18)
        Me.Controls.Add(Me.txt18)
        Me.Controls.Add(Me.lbl19)
        Me.Controls.Add(Me.txt19)
        Me.Controls.Add(Me.lbl20)
        Me.Controls.Add(Me.txt20)
        Me.Controls.Add(Me.lbl21)
        Me.Controls.Add(Me.lbl22)
        Me.Controls.Add(Me.txt22)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "LORLEZAFrmCTeOSIde"
        Me.Size = New System.Drawing.Size(982, 418)
        Me.Title = "Identificação do CT-e OS"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
