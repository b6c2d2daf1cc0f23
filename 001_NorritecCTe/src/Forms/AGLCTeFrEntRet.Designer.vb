Namespace Forms
Partial Class AGLCTeFrEntRet
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblPC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl70 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt70 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl71 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt71 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl72 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt72 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblFC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblRet = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl29 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt29 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl30 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt30 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblObsPD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl60 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt60 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl61 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt61 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl62 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt62 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl63 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt63 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl64 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt64 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl65 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt65 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblFC2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.SuspendLayout()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 387)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.WithEvents = True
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
        Me.btnUP.Location = New System.Drawing.Point(12, 387)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
        '
        'lblPC
        '
        Me.lblPC.AffectsFormMode = True
        Me.lblPC.Caption = "Passagens"
        Me.lblPC.Description = ""
        Me.lblPC.DisplayDesc = False
        Me.lblPC.FontSize = -1
        Me.lblPC.FromPane = 0
        Me.lblPC.Image = Nothing
        Me.lblPC.LinkTo = ""
        Me.lblPC.Location = New System.Drawing.Point(10, 171)
        Me.lblPC.Name = "lblPC"
        Me.lblPC.RightJustified = False
        Me.lblPC.Size = New System.Drawing.Size(136, 14)
        Me.lblPC.TabIndex = 173
        Me.lblPC.Text = "Passagens"
        Me.lblPC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblPC.ToPane = 0
        Me.lblPC.WithEvents = False
        '
        'lbl70
        '
        Me.lbl70.AffectsFormMode = True
        Me.lbl70.Caption = "Origem"
        Me.lbl70.Description = ""
        Me.lbl70.DisplayDesc = False
        Me.lbl70.FontSize = -1
        Me.lbl70.FromPane = 0
        Me.lbl70.Image = Nothing
        Me.lbl70.LinkTo = "txt70"
        Me.lbl70.Location = New System.Drawing.Point(10, 149)
        Me.lbl70.Name = "lbl70"
        Me.lbl70.RightJustified = False
        Me.lbl70.Size = New System.Drawing.Size(136, 14)
        Me.lbl70.TabIndex = 168
        Me.lbl70.Text = "Origem"
        Me.lbl70.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl70.ToPane = 0
        Me.lbl70.WithEvents = False
        '
        'txt70
        '
        Me.txt70.Active = False
        Me.txt70.AffectsFormMode = True
        Me.txt70.BackColor = -1
        Me.txt70.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt70.DataSourceTableName = Nothing
        Me.txt70.DataSourceUID = Nothing
        Me.txt70.Description = ""
        Me.txt70.DisplayDesc = False
        Me.txt70.FontSize = -1
        Me.txt70.FromPane = 0
        Me.txt70.LenDataSource = 60
        Me.txt70.LinkTo = "lbl70"
        Me.txt70.Location = New System.Drawing.Point(152, 149)
        Me.txt70.Multiline = True
        Me.txt70.Name = "txt70"
        Me.txt70.QuebraAutomaticaLinha = False
        Me.txt70.RightJustified = False
        Me.txt70.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt70.ShowSearchIconOnGotFocus = False
        Me.txt70.Size = New System.Drawing.Size(120, 14)
        Me.txt70.String = ""
        Me.txt70.SuppressZeros = False
        Me.txt70.TabIndex = 167
        Me.txt70.TabOrder = 7
        Me.txt70.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt70.ToPane = 1
        Me.txt70.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt70.Value = ""
        Me.txt70.WithEvents = False
        '
        'lbl71
        '
        Me.lbl71.AffectsFormMode = True
        Me.lbl71.Caption = "Destino"
        Me.lbl71.Description = ""
        Me.lbl71.DisplayDesc = False
        Me.lbl71.FontSize = -1
        Me.lbl71.FromPane = 0
        Me.lbl71.Image = Nothing
        Me.lbl71.LinkTo = "txt71"
        Me.lbl71.Location = New System.Drawing.Point(278, 149)
        Me.lbl71.Name = "lbl71"
        Me.lbl71.RightJustified = False
        Me.lbl71.Size = New System.Drawing.Size(100, 14)
        Me.lbl71.TabIndex = 170
        Me.lbl71.Text = "Destino"
        Me.lbl71.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl71.ToPane = 0
        Me.lbl71.WithEvents = False
        '
        'txt71
        '
        Me.txt71.Active = False
        Me.txt71.AffectsFormMode = True
        Me.txt71.BackColor = -1
        Me.txt71.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt71.DataSourceTableName = Nothing
        Me.txt71.DataSourceUID = Nothing
        Me.txt71.Description = ""
        Me.txt71.DisplayDesc = False
        Me.txt71.FontSize = -1
        Me.txt71.FromPane = 0
        Me.txt71.LenDataSource = 60
        Me.txt71.LinkTo = "lbl71"
        Me.txt71.Location = New System.Drawing.Point(384, 149)
        Me.txt71.Multiline = True
        Me.txt71.Name = "txt71"
        Me.txt71.QuebraAutomaticaLinha = False
        Me.txt71.RightJustified = False
        Me.txt71.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt71.ShowSearchIconOnGotFocus = False
        Me.txt71.Size = New System.Drawing.Size(120, 14)
        Me.txt71.String = ""
        Me.txt71.SuppressZeros = False
        Me.txt71.TabIndex = 169
        Me.txt71.TabOrder = 8
        Me.txt71.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt71.ToPane = 1
        Me.txt71.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt71.Value = ""
        Me.txt71.WithEvents = False
        '
        'lbl72
        '
        Me.lbl72.AffectsFormMode = True
        Me.lbl72.Caption = "Código da Rota de Entrega"
        Me.lbl72.Description = ""
        Me.lbl72.DisplayDesc = False
        Me.lbl72.FontSize = -1
        Me.lbl72.FromPane = 0
        Me.lbl72.Image = Nothing
        Me.lbl72.LinkTo = "txt72"
        Me.lbl72.Location = New System.Drawing.Point(10, 129)
        Me.lbl72.Name = "lbl72"
        Me.lbl72.RightJustified = False
        Me.lbl72.Size = New System.Drawing.Size(136, 14)
        Me.lbl72.TabIndex = 172
        Me.lbl72.Text = "Código da Rota de Entrega"
        Me.lbl72.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl72.ToPane = 0
        Me.lbl72.WithEvents = False
        '
        'txt72
        '
        Me.txt72.Active = False
        Me.txt72.AffectsFormMode = True
        Me.txt72.BackColor = -1
        Me.txt72.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt72.DataSourceTableName = Nothing
        Me.txt72.DataSourceUID = Nothing
        Me.txt72.Description = ""
        Me.txt72.DisplayDesc = False
        Me.txt72.FontSize = -1
        Me.txt72.FromPane = 0
        Me.txt72.LenDataSource = 10
        Me.txt72.LinkTo = "lbl72"
        Me.txt72.Location = New System.Drawing.Point(152, 129)
        Me.txt72.Multiline = True
        Me.txt72.Name = "txt72"
        Me.txt72.QuebraAutomaticaLinha = False
        Me.txt72.RightJustified = False
        Me.txt72.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt72.ShowSearchIconOnGotFocus = False
        Me.txt72.Size = New System.Drawing.Size(120, 14)
        Me.txt72.String = ""
        Me.txt72.SuppressZeros = False
        Me.txt72.TabIndex = 171
        Me.txt72.TabOrder = 6
        Me.txt72.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt72.ToPane = 1
        Me.txt72.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt72.Value = ""
        Me.txt72.WithEvents = False
        '
        'lblFC
        '
        Me.lblFC.AffectsFormMode = True
        Me.lblFC.Caption = "Previsão de fluxo de carga - Preencher os campos Origem, Destino e Passagem com a Sigla ou código interno "
        Me.lblFC.Description = ""
        Me.lblFC.DisplayDesc = False
        Me.lblFC.FontSize = -1
        Me.lblFC.FromPane = 0
        Me.lblFC.Image = Nothing
        Me.lblFC.LinkTo = ""
        Me.lblFC.Location = New System.Drawing.Point(10, 95)
        Me.lblFC.Name = "lblFC"
        Me.lblFC.RightJustified = False
        Me.lblFC.Size = New System.Drawing.Size(494, 14)
        Me.lblFC.TabIndex = 166
        Me.lblFC.Text = "Previsão de fluxo de carga - Preencher os campos Origem, Destino e Passagem com a Sigla ou código interno "
        Me.lblFC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblFC.ToPane = 0
        Me.lblFC.WithEvents = False
        '
        'lblRet
        '
        Me.lblRet.AffectsFormMode = True
        Me.lblRet.Caption = "Retira"
        Me.lblRet.Description = ""
        Me.lblRet.DisplayDesc = False
        Me.lblRet.FontSize = -1
        Me.lblRet.FromPane = 0
        Me.lblRet.Image = Nothing
        Me.lblRet.LinkTo = ""
        Me.lblRet.Location = New System.Drawing.Point(14, 316)
        Me.lblRet.Name = "lblRet"
        Me.lblRet.RightJustified = False
        Me.lblRet.Size = New System.Drawing.Size(416, 14)
        Me.lblRet.TabIndex = 165
        Me.lblRet.Text = "Retira"
        Me.lblRet.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblRet.ToPane = 0
        Me.lblRet.WithEvents = False
        '
        'lbl29
        '
        Me.lbl29.AffectsFormMode = True
        Me.lbl29.Caption = "Recebedor retira no Aeroporto, Filial, Porto ou Estação de Destino?"
        Me.lbl29.Description = "Recebedor retira no Aeroporto, Filial, Porto ou Estação de Destino?"
        Me.lbl29.DisplayDesc = True
        Me.lbl29.FontSize = -1
        Me.lbl29.FromPane = 0
        Me.lbl29.Image = Nothing
        Me.lbl29.LinkTo = "txt29"
        Me.lbl29.Location = New System.Drawing.Point(14, 337)
        Me.lbl29.Name = "lbl29"
        Me.lbl29.RightJustified = False
        Me.lbl29.Size = New System.Drawing.Size(339, 14)
        Me.lbl29.TabIndex = 161
        Me.lbl29.Text = "Recebedor retira no Aeroporto, Filial, Porto ou Estação de Destino?"
        Me.lbl29.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl29.ToPane = 0
        Me.lbl29.WithEvents = False
        '
        'txt29
        '
        Me.txt29.Active = False
        Me.txt29.AffectsFormMode = True
        Me.txt29.BackColor = -1
        CType(Me.txt29, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt29.DataSourceTableName = Nothing
        Me.txt29.DataSourceUID = Nothing
        Me.txt29.Description = "Recebedor retira no Aeroporto, Filial, Porto ou Estação de Destino?"
        Me.txt29.DisplayDesc = True
        Me.txt29.FontSize = -1
        Me.txt29.FromPane = 0
        Me.txt29.LenDataSource = 1
        Me.txt29.LinkTo = "lbl29"
        Me.txt29.Location = New System.Drawing.Point(359, 337)
        CType(Me.txt29, System.Windows.Forms.TextBox).Multiline = True
        Me.txt29.Name = "txt29"
        Me.txt29.RightJustified = False
        Me.txt29.ShowSearchIconOnGotFocus = False
        Me.txt29.Size = New System.Drawing.Size(45, 14)
        Me.txt29.TabIndex = 162
        Me.txt29.TabOrder = 9
        Me.txt29.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt29.ToPane = 1
        Me.txt29.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt29.WithEvents = False
        '
        'lbl30
        '
        Me.lbl30.AffectsFormMode = True
        Me.lbl30.Caption = "Detalhes do retira"
        Me.lbl30.Description = ""
        Me.lbl30.DisplayDesc = False
        Me.lbl30.FontSize = -1
        Me.lbl30.FromPane = 0
        Me.lbl30.Image = Nothing
        Me.lbl30.LinkTo = "txt30"
        Me.lbl30.Location = New System.Drawing.Point(14, 357)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.RightJustified = False
        Me.lbl30.Size = New System.Drawing.Size(102, 14)
        Me.lbl30.TabIndex = 164
        Me.lbl30.Text = "Detalhes do retira"
        Me.lbl30.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl30.ToPane = 0
        Me.lbl30.WithEvents = False
        '
        'txt30
        '
        Me.txt30.Active = False
        Me.txt30.AffectsFormMode = True
        Me.txt30.BackColor = -1
        Me.txt30.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt30.DataSourceTableName = Nothing
        Me.txt30.DataSourceUID = Nothing
        Me.txt30.Description = ""
        Me.txt30.DisplayDesc = False
        Me.txt30.FontSize = -1
        Me.txt30.FromPane = 0
        Me.txt30.LenDataSource = 160
        Me.txt30.LinkTo = "lbl30"
        Me.txt30.Location = New System.Drawing.Point(152, 357)
        Me.txt30.Multiline = True
        Me.txt30.Name = "txt30"
        Me.txt30.QuebraAutomaticaLinha = False
        Me.txt30.RightJustified = False
        Me.txt30.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt30.ShowSearchIconOnGotFocus = False
        Me.txt30.Size = New System.Drawing.Size(252, 14)
        Me.txt30.String = ""
        Me.txt30.SuppressZeros = False
        Me.txt30.TabIndex = 163
        Me.txt30.TabOrder = 10
        Me.txt30.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt30.ToPane = 1
        Me.txt30.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt30.Value = ""
        Me.txt30.WithEvents = False
        '
        'lblObsPD
        '
        Me.lblObsPD.AffectsFormMode = True
        Me.lblObsPD.Caption = "Previsão de entrega"
        Me.lblObsPD.Description = ""
        Me.lblObsPD.DisplayDesc = False
        Me.lblObsPD.FontSize = -1
        Me.lblObsPD.FromPane = 0
        Me.lblObsPD.Image = Nothing
        Me.lblObsPD.LinkTo = ""
        Me.lblObsPD.Location = New System.Drawing.Point(10, 15)
        Me.lblObsPD.Name = "lblObsPD"
        Me.lblObsPD.RightJustified = False
        Me.lblObsPD.Size = New System.Drawing.Size(445, 14)
        Me.lblObsPD.TabIndex = 160
        Me.lblObsPD.Text = "Previsão de entrega"
        Me.lblObsPD.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblObsPD.ToPane = 0
        Me.lblObsPD.WithEvents = False
        '
        'lbl60
        '
        Me.lbl60.AffectsFormMode = True
        Me.lbl60.Caption = "Previsão de data"
        Me.lbl60.Description = ""
        Me.lbl60.DisplayDesc = False
        Me.lbl60.FontSize = -1
        Me.lbl60.FromPane = 0
        Me.lbl60.Image = Nothing
        Me.lbl60.LinkTo = "txt60"
        Me.lbl60.Location = New System.Drawing.Point(10, 38)
        Me.lbl60.Name = "lbl60"
        Me.lbl60.RightJustified = False
        Me.lbl60.Size = New System.Drawing.Size(136, 14)
        Me.lbl60.TabIndex = 149
        Me.lbl60.Text = "Previsão de data"
        Me.lbl60.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl60.ToPane = 0
        Me.lbl60.WithEvents = False
        '
        'txt60
        '
        Me.txt60.Active = False
        Me.txt60.AffectsFormMode = True
        Me.txt60.BackColor = -1
        CType(Me.txt60, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt60.DataSourceTableName = Nothing
        Me.txt60.DataSourceUID = Nothing
        Me.txt60.Description = ""
        Me.txt60.DisplayDesc = True
        Me.txt60.FontSize = -1
        Me.txt60.FromPane = 0
        Me.txt60.LenDataSource = 1
        Me.txt60.LinkTo = "lbl60"
        Me.txt60.Location = New System.Drawing.Point(152, 38)
        CType(Me.txt60, System.Windows.Forms.TextBox).Multiline = True
        Me.txt60.Name = "txt60"
        Me.txt60.RightJustified = False
        Me.txt60.ShowSearchIconOnGotFocus = False
        Me.txt60.Size = New System.Drawing.Size(120, 14)
        Me.txt60.TabIndex = 148
        Me.txt60.TabOrder = 0
        Me.txt60.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt60.ToPane = 1
        Me.txt60.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt60.WithEvents = True
        '
        'lbl61
        '
        Me.lbl61.AffectsFormMode = True
        Me.lbl61.Caption = "Data 1"
        Me.lbl61.Description = ""
        Me.lbl61.DisplayDesc = False
        Me.lbl61.FontSize = -1
        Me.lbl61.FromPane = 0
        Me.lbl61.Image = Nothing
        Me.lbl61.LinkTo = "txt61"
        Me.lbl61.Location = New System.Drawing.Point(10, 58)
        Me.lbl61.Name = "lbl61"
        Me.lbl61.RightJustified = False
        Me.lbl61.Size = New System.Drawing.Size(136, 14)
        Me.lbl61.TabIndex = 151
        Me.lbl61.Text = "Data 1"
        Me.lbl61.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl61.ToPane = 0
        Me.lbl61.WithEvents = False
        '
        'txt61
        '
        Me.txt61.Active = False
        Me.txt61.AffectsFormMode = True
        Me.txt61.BackColor = -1
        Me.txt61.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt61.DataSourceTableName = Nothing
        Me.txt61.DataSourceUID = Nothing
        Me.txt61.Description = ""
        Me.txt61.DisplayDesc = False
        Me.txt61.FontSize = -1
        Me.txt61.FromPane = 0
        Me.txt61.LenDataSource = 10
        Me.txt61.LinkTo = "lbl61"
        Me.txt61.Location = New System.Drawing.Point(152, 58)
        Me.txt61.Multiline = True
        Me.txt61.Name = "txt61"
        Me.txt61.QuebraAutomaticaLinha = False
        Me.txt61.RightJustified = False
        Me.txt61.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt61.ShowSearchIconOnGotFocus = False
        Me.txt61.Size = New System.Drawing.Size(75, 14)
        Me.txt61.String = ""
        Me.txt61.SuppressZeros = False
        Me.txt61.TabIndex = 150
        Me.txt61.TabOrder = 1
        Me.txt61.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt61.ToPane = 1
        Me.txt61.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt61.Value = ""
        Me.txt61.WithEvents = False
        '
        'lbl62
        '
        Me.lbl62.AffectsFormMode = True
        Me.lbl62.Caption = "Data 2"
        Me.lbl62.Description = ""
        Me.lbl62.DisplayDesc = False
        Me.lbl62.FontSize = -1
        Me.lbl62.FromPane = 0
        Me.lbl62.Image = Nothing
        Me.lbl62.LinkTo = "txt62"
        Me.lbl62.Location = New System.Drawing.Point(10, 78)
        Me.lbl62.Name = "lbl62"
        Me.lbl62.RightJustified = False
        Me.lbl62.Size = New System.Drawing.Size(136, 14)
        Me.lbl62.TabIndex = 153
        Me.lbl62.Text = "Data 2"
        Me.lbl62.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl62.ToPane = 0
        Me.lbl62.WithEvents = False
        '
        'txt62
        '
        Me.txt62.Active = False
        Me.txt62.AffectsFormMode = True
        Me.txt62.BackColor = -1
        Me.txt62.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt62.DataSourceTableName = Nothing
        Me.txt62.DataSourceUID = Nothing
        Me.txt62.Description = ""
        Me.txt62.DisplayDesc = False
        Me.txt62.FontSize = -1
        Me.txt62.FromPane = 0
        Me.txt62.LenDataSource = 10
        Me.txt62.LinkTo = "lbl62"
        Me.txt62.Location = New System.Drawing.Point(152, 78)
        Me.txt62.Multiline = True
        Me.txt62.Name = "txt62"
        Me.txt62.QuebraAutomaticaLinha = False
        Me.txt62.RightJustified = False
        Me.txt62.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt62.ShowSearchIconOnGotFocus = False
        Me.txt62.Size = New System.Drawing.Size(75, 14)
        Me.txt62.String = ""
        Me.txt62.SuppressZeros = False
        Me.txt62.TabIndex = 152
        Me.txt62.TabOrder = 2
        Me.txt62.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt62.ToPane = 1
        Me.txt62.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt62.Value = ""
        Me.txt62.WithEvents = False
        '
        'lbl63
        '
        Me.lbl63.AffectsFormMode = True
        Me.lbl63.Caption = "Previsão de horário"
        Me.lbl63.Description = ""
        Me.lbl63.DisplayDesc = False
        Me.lbl63.FontSize = -1
        Me.lbl63.FromPane = 0
        Me.lbl63.Image = Nothing
        Me.lbl63.LinkTo = "txt63"
        Me.lbl63.Location = New System.Drawing.Point(278, 38)
        Me.lbl63.Name = "lbl63"
        Me.lbl63.RightJustified = False
        Me.lbl63.Size = New System.Drawing.Size(100, 14)
        Me.lbl63.TabIndex = 155
        Me.lbl63.Text = "Previsão de horário"
        Me.lbl63.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl63.ToPane = 0
        Me.lbl63.WithEvents = False
        '
        'txt63
        '
        Me.txt63.Active = False
        Me.txt63.AffectsFormMode = True
        Me.txt63.BackColor = -1
        CType(Me.txt63, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt63.DataSourceTableName = Nothing
        Me.txt63.DataSourceUID = Nothing
        Me.txt63.Description = ""
        Me.txt63.DisplayDesc = True
        Me.txt63.FontSize = -1
        Me.txt63.FromPane = 0
        Me.txt63.LenDataSource = 1
        Me.txt63.LinkTo = "lbl63"
        Me.txt63.Location = New System.Drawing.Point(384, 38)
        CType(Me.txt63, System.Windows.Forms.TextBox).Multiline = True
        Me.txt63.Name = "txt63"
        Me.txt63.RightJustified = False
        Me.txt63.ShowSearchIconOnGotFocus = False
        Me.txt63.Size = New System.Drawing.Size(120, 14)
        Me.txt63.TabIndex = 154
        Me.txt63.TabOrder = 3
        Me.txt63.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt63.ToPane = 1
        Me.txt63.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt63.WithEvents = True
        '
        'lbl64
        '
        Me.lbl64.AffectsFormMode = True
        Me.lbl64.Caption = "Hora 1"
        Me.lbl64.Description = ""
        Me.lbl64.DisplayDesc = False
        Me.lbl64.FontSize = -1
        Me.lbl64.FromPane = 0
        Me.lbl64.Image = Nothing
        Me.lbl64.LinkTo = "txt64"
        Me.lbl64.Location = New System.Drawing.Point(278, 58)
        Me.lbl64.Name = "lbl64"
        Me.lbl64.RightJustified = False
        Me.lbl64.Size = New System.Drawing.Size(100, 14)
        Me.lbl64.TabIndex = 157
        Me.lbl64.Text = "Hora 1"
        Me.lbl64.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl64.ToPane = 0
        Me.lbl64.WithEvents = False
        '
        'txt64
        '
        Me.txt64.Active = False
        Me.txt64.AffectsFormMode = True
        Me.txt64.BackColor = -1
        Me.txt64.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt64.DataSourceTableName = Nothing
        Me.txt64.DataSourceUID = Nothing
        Me.txt64.Description = ""
        Me.txt64.DisplayDesc = False
        Me.txt64.FontSize = -1
        Me.txt64.FromPane = 0
        Me.txt64.LenDataSource = 10
        Me.txt64.LinkTo = "lbl64"
        Me.txt64.Location = New System.Drawing.Point(384, 58)
        Me.txt64.Multiline = True
        Me.txt64.Name = "txt64"
        Me.txt64.QuebraAutomaticaLinha = False
        Me.txt64.RightJustified = False
        Me.txt64.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt64.ShowSearchIconOnGotFocus = False
        Me.txt64.Size = New System.Drawing.Size(50, 14)
        Me.txt64.String = ""
        Me.txt64.SuppressZeros = False
        Me.txt64.TabIndex = 156
        Me.txt64.TabOrder = 4
        Me.txt64.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt64.ToPane = 1
        Me.txt64.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt64.Value = ""
        Me.txt64.WithEvents = False
        '
        'lbl65
        '
        Me.lbl65.AffectsFormMode = True
        Me.lbl65.Caption = "Hora 2"
        Me.lbl65.Description = ""
        Me.lbl65.DisplayDesc = False
        Me.lbl65.FontSize = -1
        Me.lbl65.FromPane = 0
        Me.lbl65.Image = Nothing
        Me.lbl65.LinkTo = "txt65"
        Me.lbl65.Location = New System.Drawing.Point(278, 78)
        Me.lbl65.Name = "lbl65"
        Me.lbl65.RightJustified = False
        Me.lbl65.Size = New System.Drawing.Size(100, 14)
        Me.lbl65.TabIndex = 159
        Me.lbl65.Text = "Hora 2"
        Me.lbl65.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl65.ToPane = 0
        Me.lbl65.WithEvents = False
        '
        'txt65
        '
        Me.txt65.Active = False
        Me.txt65.AffectsFormMode = True
        Me.txt65.BackColor = -1
        Me.txt65.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt65.DataSourceTableName = Nothing
        Me.txt65.DataSourceUID = Nothing
        Me.txt65.Description = ""
        Me.txt65.DisplayDesc = False
        Me.txt65.FontSize = -1
        Me.txt65.FromPane = 0
        Me.txt65.LenDataSource = 10
        Me.txt65.LinkTo = "lbl65"
        Me.txt65.Location = New System.Drawing.Point(384, 78)
        Me.txt65.Multiline = True
        Me.txt65.Name = "txt65"
        Me.txt65.QuebraAutomaticaLinha = False
        Me.txt65.RightJustified = False
        Me.txt65.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt65.ShowSearchIconOnGotFocus = False
        Me.txt65.Size = New System.Drawing.Size(50, 14)
        Me.txt65.String = ""
        Me.txt65.SuppressZeros = False
        Me.txt65.TabIndex = 158
        Me.txt65.TabOrder = 5
        Me.txt65.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt65.ToPane = 1
        Me.txt65.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt65.Value = ""
        Me.txt65.WithEvents = False
        '
        'lblFC2
        '
        Me.lblFC2.AffectsFormMode = True
        Me.lblFC2.Caption = "da Filial/Porto/Estação/Aeroporto Origem"
        Me.lblFC2.Description = ""
        Me.lblFC2.DisplayDesc = False
        Me.lblFC2.FontSize = -1
        Me.lblFC2.FromPane = 0
        Me.lblFC2.Image = Nothing
        Me.lblFC2.LinkTo = ""
        Me.lblFC2.Location = New System.Drawing.Point(9, 112)
        Me.lblFC2.Name = "lblFC2"
        Me.lblFC2.RightJustified = False
        Me.lblFC2.Size = New System.Drawing.Size(494, 14)
        Me.lblFC2.TabIndex = 174
        Me.lblFC2.Text = "da Filial/Porto/Estação/Aeroporto Origem"
        Me.lblFC2.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblFC2.ToPane = 0
        Me.lblFC2.WithEvents = False
        '
        'AGLCTeFrEntRet
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblFC2)
        Me.Controls.Add(Me.lblPC)
        Me.Controls.Add(Me.lbl70)
        Me.Controls.Add(Me.txt70)
        Me.Controls.Add(Me.lbl71)
        Me.Controls.Add(Me.txt71)
        Me.Controls.Add(Me.lbl72)
        Me.Controls.Add(Me.txt72)
        Me.Controls.Add(Me.lblFC)
        Me.Controls.Add(Me.lblRet)
        Me.Controls.Add(Me.lbl29)
        Me.Controls.Add(Me.txt29)
        Me.Controls.Add(Me.lbl30)
        Me.Controls.Add(Me.txt30)
        Me.Controls.Add(Me.lblObsPD)
        Me.Controls.Add(Me.lbl60)
        Me.Controls.Add(Me.txt60)
        Me.Controls.Add(Me.lbl61)
        Me.Controls.Add(Me.txt61)
        Me.Controls.Add(Me.lbl62)
        Me.Controls.Add(Me.txt62)
        Me.Controls.Add(Me.lbl63)
        Me.Controls.Add(Me.txt63)
        Me.Controls.Add(Me.lbl64)
        Me.Controls.Add(Me.txt64)
        Me.Controls.Add(Me.lbl65)
        Me.Controls.Add(Me.txt65)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrEntRet"
        Me.Size = New System.Drawing.Size(528, 422)
        Me.Title = "Entrega Retira"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblPC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl70 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt70 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl71 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt71 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl72 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt72 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblFC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblRet As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl29 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt29 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl30 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt30 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblObsPD As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl60 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt60 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl61 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt61 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl62 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt62 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl63 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt63 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl64 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt64 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl65 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt65 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblFC2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
