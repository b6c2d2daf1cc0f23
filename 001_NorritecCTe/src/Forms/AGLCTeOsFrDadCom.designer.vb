Namespace Forms
Partial Class AGLCTeOsFrDadCom
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnZTerP = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnZIniP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl23 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt23 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl24 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt24 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl25 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt25 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl26 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt26 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl27 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt27 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl28 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt28 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnMDC = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnMOC = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl53 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt53 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl54 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt54 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl56 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt56 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl57 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt57 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblInPe = New B1.Forms.Adapters.StaticTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 222)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.[WithEvents] = True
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
        Me.btnUP.Location = New System.Drawing.Point(12, 222)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.[WithEvents] = True
        '
        'btnZTerP
        '
        Me.btnZTerP.AffectsFormMode = True
        Me.btnZTerP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnZTerP.Caption = "?"
        Me.btnZTerP.ChooseFromListUID = ""
        Me.btnZTerP.Description = ""
        Me.btnZTerP.DisplayDesc = False
        Me.btnZTerP.FontSize = -1
        Me.btnZTerP.FromPane = 0
        Me.btnZTerP.Image = ""
        Me.btnZTerP.LinkTo = ""
        Me.btnZTerP.Location = New System.Drawing.Point(287, 132)
        Me.btnZTerP.Name = "btnZTerP"
        Me.btnZTerP.RightJustified = False
        Me.btnZTerP.Size = New System.Drawing.Size(26, 16)
        Me.btnZTerP.TabIndex = 146
        Me.btnZTerP.Text = "?"
        Me.btnZTerP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnZTerP.ToPane = 0
        Me.btnZTerP.UseVisualStyleBackColor = True
        Me.btnZTerP.[WithEvents] = True
        '
        'btnZIniP
        '
        Me.btnZIniP.AffectsFormMode = True
        Me.btnZIniP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnZIniP.Caption = "?"
        Me.btnZIniP.ChooseFromListUID = ""
        Me.btnZIniP.Description = ""
        Me.btnZIniP.DisplayDesc = False
        Me.btnZIniP.FontSize = -1
        Me.btnZIniP.FromPane = 0
        Me.btnZIniP.Image = ""
        Me.btnZIniP.LinkTo = ""
        Me.btnZIniP.Location = New System.Drawing.Point(287, 52)
        Me.btnZIniP.Name = "btnZIniP"
        Me.btnZIniP.RightJustified = False
        Me.btnZIniP.Size = New System.Drawing.Size(26, 16)
        Me.btnZIniP.TabIndex = 145
        Me.btnZIniP.Text = "?"
        Me.btnZIniP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnZIniP.ToPane = 0
        Me.btnZIniP.UseVisualStyleBackColor = True
        Me.btnZIniP.[WithEvents] = True
        '
        'lbl23
        '
        Me.lbl23.AffectsFormMode = True
        Me.lbl23.Caption = "Mun. início prestação (IBGE)"
        Me.lbl23.Description = ""
        Me.lbl23.DisplayDesc = False
        Me.lbl23.FontSize = -1
        Me.lbl23.FromPane = 0
        Me.lbl23.Image = Nothing
        Me.lbl23.LinkTo = "txt23"
        Me.lbl23.Location = New System.Drawing.Point(10, 54)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.RightJustified = False
        Me.lbl23.Size = New System.Drawing.Size(194, 14)
        Me.lbl23.TabIndex = 143
        Me.lbl23.Text = "Mun. início prestação (IBGE)"
        Me.lbl23.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl23.ToPane = 0
        Me.lbl23.[WithEvents] = False
        '
        'txt23
        '
        Me.txt23.Active = False
        Me.txt23.AffectsFormMode = True
        Me.txt23.BackColor = -1
        Me.txt23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt23.DataSourceTableName = Nothing
        Me.txt23.DataSourceUID = Nothing
        Me.txt23.Description = ""
        Me.txt23.DisplayDesc = False
        Me.txt23.Enabled = False
        Me.txt23.FontSize = -1
        Me.txt23.FromPane = 0
        Me.txt23.LenDataSource = 7
        Me.txt23.LinkTo = "lbl23"
        Me.txt23.Location = New System.Drawing.Point(211, 54)
        Me.txt23.Multiline = True
        Me.txt23.Name = "txt23"
        Me.txt23.QuebraAutomaticaLinha = False
        Me.txt23.RightJustified = False
        Me.txt23.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt23.ShowSearchIconOnGotFocus = False
        Me.txt23.Size = New System.Drawing.Size(70, 14)
        Me.txt23.String = ""
        Me.txt23.SuppressZeros = False
        Me.txt23.TabIndex = 144
        Me.txt23.TabOrder = 2
        Me.txt23.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt23.ToPane = 1
        Me.txt23.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt23.Value = ""
        Me.txt23.[WithEvents] = False
        '
        'lbl24
        '
        Me.lbl24.AffectsFormMode = True
        Me.lbl24.Caption = "Nome do Mun. início prestação"
        Me.lbl24.Description = ""
        Me.lbl24.DisplayDesc = False
        Me.lbl24.FontSize = -1
        Me.lbl24.FromPane = 0
        Me.lbl24.Image = Nothing
        Me.lbl24.LinkTo = "txt24"
        Me.lbl24.Location = New System.Drawing.Point(10, 74)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.RightJustified = False
        Me.lbl24.Size = New System.Drawing.Size(194, 14)
        Me.lbl24.TabIndex = 133
        Me.lbl24.Text = "Nome do Mun. início prestação"
        Me.lbl24.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl24.ToPane = 0
        Me.lbl24.[WithEvents] = False
        '
        'txt24
        '
        Me.txt24.Active = False
        Me.txt24.AffectsFormMode = True
        Me.txt24.BackColor = -1
        Me.txt24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt24.DataSourceTableName = Nothing
        Me.txt24.DataSourceUID = Nothing
        Me.txt24.Description = ""
        Me.txt24.DisplayDesc = False
        Me.txt24.Enabled = False
        Me.txt24.FontSize = -1
        Me.txt24.FromPane = 0
        Me.txt24.LenDataSource = 60
        Me.txt24.LinkTo = "lbl24"
        Me.txt24.Location = New System.Drawing.Point(211, 74)
        Me.txt24.Multiline = True
        Me.txt24.Name = "txt24"
        Me.txt24.QuebraAutomaticaLinha = False
        Me.txt24.RightJustified = False
        Me.txt24.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt24.ShowSearchIconOnGotFocus = False
        Me.txt24.Size = New System.Drawing.Size(241, 14)
        Me.txt24.String = ""
        Me.txt24.SuppressZeros = False
        Me.txt24.TabIndex = 134
        Me.txt24.TabOrder = 3
        Me.txt24.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt24.ToPane = 1
        Me.txt24.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt24.Value = ""
        Me.txt24.[WithEvents] = False
        '
        'lbl25
        '
        Me.lbl25.AffectsFormMode = True
        Me.lbl25.Caption = "UF do início da prestação"
        Me.lbl25.Description = ""
        Me.lbl25.DisplayDesc = False
        Me.lbl25.FontSize = -1
        Me.lbl25.FromPane = 0
        Me.lbl25.Image = Nothing
        Me.lbl25.LinkTo = "txt25"
        Me.lbl25.Location = New System.Drawing.Point(10, 94)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.RightJustified = False
        Me.lbl25.Size = New System.Drawing.Size(194, 14)
        Me.lbl25.TabIndex = 135
        Me.lbl25.Text = "UF do início da prestação"
        Me.lbl25.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl25.ToPane = 0
        Me.lbl25.[WithEvents] = False
        '
        'txt25
        '
        Me.txt25.Active = False
        Me.txt25.AffectsFormMode = True
        Me.txt25.BackColor = -1
        Me.txt25.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt25.DataSourceTableName = Nothing
        Me.txt25.DataSourceUID = Nothing
        Me.txt25.Description = ""
        Me.txt25.DisplayDesc = False
        Me.txt25.Enabled = False
        Me.txt25.FontSize = -1
        Me.txt25.FromPane = 0
        Me.txt25.LenDataSource = 2
        Me.txt25.LinkTo = "lbl25"
        Me.txt25.Location = New System.Drawing.Point(211, 94)
        Me.txt25.Multiline = True
        Me.txt25.Name = "txt25"
        Me.txt25.QuebraAutomaticaLinha = False
        Me.txt25.RightJustified = False
        Me.txt25.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt25.ShowSearchIconOnGotFocus = False
        Me.txt25.Size = New System.Drawing.Size(50, 14)
        Me.txt25.String = ""
        Me.txt25.SuppressZeros = False
        Me.txt25.TabIndex = 136
        Me.txt25.TabOrder = 4
        Me.txt25.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt25.ToPane = 1
        Me.txt25.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt25.Value = ""
        Me.txt25.[WithEvents] = False
        '
        'lbl26
        '
        Me.lbl26.AffectsFormMode = True
        Me.lbl26.Caption = "Mun. término prestação (IBGE)"
        Me.lbl26.Description = ""
        Me.lbl26.DisplayDesc = False
        Me.lbl26.FontSize = -1
        Me.lbl26.FromPane = 0
        Me.lbl26.Image = Nothing
        Me.lbl26.LinkTo = "txt26"
        Me.lbl26.Location = New System.Drawing.Point(10, 134)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.RightJustified = False
        Me.lbl26.Size = New System.Drawing.Size(194, 14)
        Me.lbl26.TabIndex = 137
        Me.lbl26.Text = "Mun. término prestação (IBGE)"
        Me.lbl26.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl26.ToPane = 0
        Me.lbl26.[WithEvents] = False
        '
        'txt26
        '
        Me.txt26.Active = False
        Me.txt26.AffectsFormMode = True
        Me.txt26.BackColor = -1
        Me.txt26.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt26.DataSourceTableName = Nothing
        Me.txt26.DataSourceUID = Nothing
        Me.txt26.Description = ""
        Me.txt26.DisplayDesc = False
        Me.txt26.Enabled = False
        Me.txt26.FontSize = -1
        Me.txt26.FromPane = 0
        Me.txt26.LenDataSource = 7
        Me.txt26.LinkTo = "lbl26"
        Me.txt26.Location = New System.Drawing.Point(211, 134)
        Me.txt26.Multiline = True
        Me.txt26.Name = "txt26"
        Me.txt26.QuebraAutomaticaLinha = False
        Me.txt26.RightJustified = False
        Me.txt26.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt26.ShowSearchIconOnGotFocus = False
        Me.txt26.Size = New System.Drawing.Size(70, 14)
        Me.txt26.String = ""
        Me.txt26.SuppressZeros = False
        Me.txt26.TabIndex = 138
        Me.txt26.TabOrder = 6
        Me.txt26.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt26.ToPane = 1
        Me.txt26.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt26.Value = ""
        Me.txt26.[WithEvents] = False
        '
        'lbl27
        '
        Me.lbl27.AffectsFormMode = True
        Me.lbl27.Caption = "Nome Mun. término prestação"
        Me.lbl27.Description = ""
        Me.lbl27.DisplayDesc = False
        Me.lbl27.FontSize = -1
        Me.lbl27.FromPane = 0
        Me.lbl27.Image = Nothing
        Me.lbl27.LinkTo = "txt27"
        Me.lbl27.Location = New System.Drawing.Point(10, 154)
        Me.lbl27.Name = "lbl27"
        Me.lbl27.RightJustified = False
        Me.lbl27.Size = New System.Drawing.Size(194, 14)
        Me.lbl27.TabIndex = 140
        Me.lbl27.Text = "Nome Mun. término prestação"
        Me.lbl27.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl27.ToPane = 0
        Me.lbl27.[WithEvents] = False
        '
        'txt27
        '
        Me.txt27.Active = False
        Me.txt27.AffectsFormMode = True
        Me.txt27.BackColor = -1
        Me.txt27.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt27.DataSourceTableName = Nothing
        Me.txt27.DataSourceUID = Nothing
        Me.txt27.Description = ""
        Me.txt27.DisplayDesc = False
        Me.txt27.Enabled = False
        Me.txt27.FontSize = -1
        Me.txt27.FromPane = 0
        Me.txt27.LenDataSource = 60
        Me.txt27.LinkTo = "lbl27"
        Me.txt27.Location = New System.Drawing.Point(211, 154)
        Me.txt27.Multiline = True
        Me.txt27.Name = "txt27"
        Me.txt27.QuebraAutomaticaLinha = False
        Me.txt27.RightJustified = False
        Me.txt27.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt27.ShowSearchIconOnGotFocus = False
        Me.txt27.Size = New System.Drawing.Size(241, 14)
        Me.txt27.String = ""
        Me.txt27.SuppressZeros = False
        Me.txt27.TabIndex = 139
        Me.txt27.TabOrder = 7
        Me.txt27.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt27.ToPane = 1
        Me.txt27.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt27.Value = ""
        Me.txt27.[WithEvents] = False
        '
        'lbl28
        '
        Me.lbl28.AffectsFormMode = True
        Me.lbl28.Caption = "UF do término da prestação"
        Me.lbl28.Description = ""
        Me.lbl28.DisplayDesc = False
        Me.lbl28.FontSize = -1
        Me.lbl28.FromPane = 0
        Me.lbl28.Image = Nothing
        Me.lbl28.LinkTo = "txt28"
        Me.lbl28.Location = New System.Drawing.Point(10, 174)
        Me.lbl28.Name = "lbl28"
        Me.lbl28.RightJustified = False
        Me.lbl28.Size = New System.Drawing.Size(194, 14)
        Me.lbl28.TabIndex = 142
        Me.lbl28.Text = "UF do término da prestação"
        Me.lbl28.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl28.ToPane = 0
        Me.lbl28.[WithEvents] = False
        '
        'txt28
        '
        Me.txt28.Active = False
        Me.txt28.AffectsFormMode = True
        Me.txt28.BackColor = -1
        Me.txt28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt28.DataSourceTableName = Nothing
        Me.txt28.DataSourceUID = Nothing
        Me.txt28.Description = ""
        Me.txt28.DisplayDesc = False
        Me.txt28.Enabled = False
        Me.txt28.FontSize = -1
        Me.txt28.FromPane = 0
        Me.txt28.LenDataSource = 2
        Me.txt28.LinkTo = "lbl28"
        Me.txt28.Location = New System.Drawing.Point(211, 174)
        Me.txt28.Multiline = True
        Me.txt28.Name = "txt28"
        Me.txt28.QuebraAutomaticaLinha = False
        Me.txt28.RightJustified = False
        Me.txt28.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt28.ShowSearchIconOnGotFocus = False
        Me.txt28.Size = New System.Drawing.Size(50, 14)
        Me.txt28.String = ""
        Me.txt28.SuppressZeros = False
        Me.txt28.TabIndex = 141
        Me.txt28.TabOrder = 8
        Me.txt28.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt28.ToPane = 1
        Me.txt28.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt28.Value = ""
        Me.txt28.[WithEvents] = False
        '
        'btnMDC
        '
        Me.btnMDC.AffectsFormMode = True
        Me.btnMDC.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMDC.Caption = "?"
        Me.btnMDC.ChooseFromListUID = ""
        Me.btnMDC.Description = ""
        Me.btnMDC.DisplayDesc = False
        Me.btnMDC.FontSize = -1
        Me.btnMDC.FromPane = 0
        Me.btnMDC.Image = ""
        Me.btnMDC.LinkTo = ""
        Me.btnMDC.Location = New System.Drawing.Point(287, 192)
        Me.btnMDC.Name = "btnMDC"
        Me.btnMDC.RightJustified = False
        Me.btnMDC.Size = New System.Drawing.Size(26, 16)
        Me.btnMDC.TabIndex = 132
        Me.btnMDC.Text = "?"
        Me.btnMDC.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnMDC.ToPane = 0
        Me.btnMDC.UseVisualStyleBackColor = True
        Me.btnMDC.[WithEvents] = True
        '
        'btnMOC
        '
        Me.btnMOC.AffectsFormMode = True
        Me.btnMOC.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMOC.Caption = "?"
        Me.btnMOC.ChooseFromListUID = ""
        Me.btnMOC.Description = ""
        Me.btnMOC.DisplayDesc = False
        Me.btnMOC.FontSize = -1
        Me.btnMOC.FromPane = 0
        Me.btnMOC.Image = ""
        Me.btnMOC.LinkTo = ""
        Me.btnMOC.Location = New System.Drawing.Point(287, 110)
        Me.btnMOC.Name = "btnMOC"
        Me.btnMOC.RightJustified = False
        Me.btnMOC.Size = New System.Drawing.Size(26, 16)
        Me.btnMOC.TabIndex = 131
        Me.btnMOC.Text = "?"
        Me.btnMOC.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnMOC.ToPane = 0
        Me.btnMOC.UseVisualStyleBackColor = True
        Me.btnMOC.[WithEvents] = True
        '
        'lbl53
        '
        Me.lbl53.AffectsFormMode = True
        Me.lbl53.Caption = "Característica adicional do transporte"
        Me.lbl53.Description = ""
        Me.lbl53.DisplayDesc = False
        Me.lbl53.FontSize = -1
        Me.lbl53.FromPane = 0
        Me.lbl53.Image = Nothing
        Me.lbl53.LinkTo = "txt53"
        Me.lbl53.Location = New System.Drawing.Point(10, 35)
        Me.lbl53.Name = "lbl53"
        Me.lbl53.RightJustified = False
        Me.lbl53.Size = New System.Drawing.Size(194, 14)
        Me.lbl53.TabIndex = 124
        Me.lbl53.Text = "Característica adicional do transporte"
        Me.lbl53.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl53.ToPane = 0
        Me.lbl53.[WithEvents] = False
        '
        'txt53
        '
        Me.txt53.Active = False
        Me.txt53.AffectsFormMode = True
        Me.txt53.BackColor = -1
        Me.txt53.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt53.DataSourceTableName = Nothing
        Me.txt53.DataSourceUID = Nothing
        Me.txt53.Description = ""
        Me.txt53.DisplayDesc = False
        Me.txt53.FontSize = -1
        Me.txt53.FromPane = 0
        Me.txt53.LenDataSource = 15
        Me.txt53.LinkTo = "lbl53"
        Me.txt53.Location = New System.Drawing.Point(211, 35)
        Me.txt53.Multiline = True
        Me.txt53.Name = "txt53"
        Me.txt53.QuebraAutomaticaLinha = False
        Me.txt53.RightJustified = False
        Me.txt53.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt53.ShowSearchIconOnGotFocus = False
        Me.txt53.Size = New System.Drawing.Size(195, 14)
        Me.txt53.String = ""
        Me.txt53.SuppressZeros = False
        Me.txt53.TabIndex = 123
        Me.txt53.TabOrder = 1
        Me.txt53.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt53.ToPane = 1
        Me.txt53.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt53.Value = ""
        Me.txt53.[WithEvents] = False
        '
        'lbl54
        '
        Me.lbl54.AffectsFormMode = True
        Me.lbl54.Caption = "Característica adicional do serviço"
        Me.lbl54.Description = ""
        Me.lbl54.DisplayDesc = False
        Me.lbl54.FontSize = -1
        Me.lbl54.FromPane = 0
        Me.lbl54.Image = Nothing
        Me.lbl54.LinkTo = "txt54"
        Me.lbl54.Location = New System.Drawing.Point(10, 15)
        Me.lbl54.Name = "lbl54"
        Me.lbl54.RightJustified = False
        Me.lbl54.Size = New System.Drawing.Size(194, 14)
        Me.lbl54.TabIndex = 126
        Me.lbl54.Text = "Característica adicional do serviço"
        Me.lbl54.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl54.ToPane = 0
        Me.lbl54.[WithEvents] = False
        '
        'txt54
        '
        Me.txt54.Active = False
        Me.txt54.AffectsFormMode = True
        Me.txt54.BackColor = -1
        Me.txt54.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt54.DataSourceTableName = Nothing
        Me.txt54.DataSourceUID = Nothing
        Me.txt54.Description = ""
        Me.txt54.DisplayDesc = False
        Me.txt54.FontSize = -1
        Me.txt54.FromPane = 0
        Me.txt54.LenDataSource = 30
        Me.txt54.LinkTo = "lbl54"
        Me.txt54.Location = New System.Drawing.Point(211, 15)
        Me.txt54.Multiline = True
        Me.txt54.Name = "txt54"
        Me.txt54.QuebraAutomaticaLinha = False
        Me.txt54.RightJustified = False
        Me.txt54.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt54.ShowSearchIconOnGotFocus = False
        Me.txt54.Size = New System.Drawing.Size(241, 14)
        Me.txt54.String = ""
        Me.txt54.SuppressZeros = False
        Me.txt54.TabIndex = 125
        Me.txt54.TabOrder = 0
        Me.txt54.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt54.ToPane = 1
        Me.txt54.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt54.Value = ""
        Me.txt54.[WithEvents] = False
        '
        'lbl56
        '
        Me.lbl56.AffectsFormMode = True
        Me.lbl56.Caption = "Município origem p/ efeito cálculo frete"
        Me.lbl56.Description = ""
        Me.lbl56.DisplayDesc = False
        Me.lbl56.FontSize = -1
        Me.lbl56.FromPane = 0
        Me.lbl56.Image = Nothing
        Me.lbl56.LinkTo = "txt56"
        Me.lbl56.Location = New System.Drawing.Point(10, 114)
        Me.lbl56.Name = "lbl56"
        Me.lbl56.RightJustified = False
        Me.lbl56.Size = New System.Drawing.Size(194, 14)
        Me.lbl56.TabIndex = 128
        Me.lbl56.Text = "Município origem p/ efeito cálculo frete"
        Me.lbl56.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl56.ToPane = 0
        Me.lbl56.[WithEvents] = False
        '
        'txt56
        '
        Me.txt56.Active = False
        Me.txt56.AffectsFormMode = True
        Me.txt56.BackColor = -1
        Me.txt56.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt56.DataSourceTableName = Nothing
        Me.txt56.DataSourceUID = Nothing
        Me.txt56.Description = ""
        Me.txt56.DisplayDesc = False
        Me.txt56.FontSize = -1
        Me.txt56.FromPane = 0
        Me.txt56.LenDataSource = 40
        Me.txt56.LinkTo = "lbl56"
        Me.txt56.Location = New System.Drawing.Point(211, 114)
        Me.txt56.Multiline = True
        Me.txt56.Name = "txt56"
        Me.txt56.QuebraAutomaticaLinha = False
        Me.txt56.RightJustified = False
        Me.txt56.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt56.ShowSearchIconOnGotFocus = False
        Me.txt56.Size = New System.Drawing.Size(70, 14)
        Me.txt56.String = ""
        Me.txt56.SuppressZeros = False
        Me.txt56.TabIndex = 127
        Me.txt56.TabOrder = 5
        Me.txt56.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt56.ToPane = 1
        Me.txt56.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt56.Value = ""
        Me.txt56.[WithEvents] = False
        '
        'lbl57
        '
        Me.lbl57.AffectsFormMode = True
        Me.lbl57.Caption = "Município destino p/ efeito cálculo frete"
        Me.lbl57.Description = ""
        Me.lbl57.DisplayDesc = False
        Me.lbl57.FontSize = -1
        Me.lbl57.FromPane = 0
        Me.lbl57.Image = Nothing
        Me.lbl57.LinkTo = "txt57"
        Me.lbl57.Location = New System.Drawing.Point(10, 194)
        Me.lbl57.Name = "lbl57"
        Me.lbl57.RightJustified = False
        Me.lbl57.Size = New System.Drawing.Size(195, 14)
        Me.lbl57.TabIndex = 130
        Me.lbl57.Text = "Município destino p/ efeito cálculo frete"
        Me.lbl57.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl57.ToPane = 0
        Me.lbl57.[WithEvents] = False
        '
        'txt57
        '
        Me.txt57.Active = False
        Me.txt57.AffectsFormMode = True
        Me.txt57.BackColor = -1
        Me.txt57.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt57.DataSourceTableName = Nothing
        Me.txt57.DataSourceUID = Nothing
        Me.txt57.Description = ""
        Me.txt57.DisplayDesc = False
        Me.txt57.FontSize = -1
        Me.txt57.FromPane = 0
        Me.txt57.LenDataSource = 40
        Me.txt57.LinkTo = "lbl57"
        Me.txt57.Location = New System.Drawing.Point(211, 194)
        Me.txt57.Multiline = True
        Me.txt57.Name = "txt57"
        Me.txt57.QuebraAutomaticaLinha = False
        Me.txt57.RightJustified = False
        Me.txt57.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt57.ShowSearchIconOnGotFocus = False
        Me.txt57.Size = New System.Drawing.Size(70, 14)
        Me.txt57.String = ""
        Me.txt57.SuppressZeros = False
        Me.txt57.TabIndex = 129
        Me.txt57.TabOrder = 9
        Me.txt57.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt57.ToPane = 1
        Me.txt57.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt57.Value = ""
        Me.txt57.[WithEvents] = False
        '
        'lblInPe
        '
        Me.lblInPe.AffectsFormMode = True
        Me.lblInPe.Caption = "Informações do Percurso"
        Me.lblInPe.Description = ""
        Me.lblInPe.DisplayDesc = False
        Me.lblInPe.FontSize = -1
        Me.lblInPe.FromPane = 0
        Me.lblInPe.Image = Nothing
        Me.lblInPe.LinkTo = ""
        Me.lblInPe.Location = New System.Drawing.Point(466, 13)
        Me.lblInPe.Name = "lblInPe"
        Me.lblInPe.RightJustified = False
        Me.lblInPe.Size = New System.Drawing.Size(125, 14)
        Me.lblInPe.TabIndex = 148
        Me.lblInPe.Text = "Informações do Percurso"
        Me.lblInPe.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblInPe.ToPane = 0
        Me.lblInPe.[WithEvents] = False
        '
        'AGLCTeOsFrDadCom
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblInPe)
        Me.Controls.Add(Me.btnZTerP)
        Me.Controls.Add(Me.btnZIniP)
        Me.Controls.Add(Me.lbl23)
        Me.Controls.Add(Me.txt23)
        Me.Controls.Add(Me.lbl24)
        Me.Controls.Add(Me.txt24)
        Me.Controls.Add(Me.lbl25)
        Me.Controls.Add(Me.txt25)
        Me.Controls.Add(Me.lbl26)
        Me.Controls.Add(Me.txt26)
        Me.Controls.Add(Me.lbl27)
        Me.Controls.Add(Me.txt27)
        Me.Controls.Add(Me.lbl28)
        Me.Controls.Add(Me.txt28)
        Me.Controls.Add(Me.btnMDC)
        Me.Controls.Add(Me.btnMOC)
        Me.Controls.Add(Me.lbl53)
        Me.Controls.Add(Me.txt53)
        Me.Controls.Add(Me.lbl54)
        Me.Controls.Add(Me.txt54)
        Me.Controls.Add(Me.lbl56)
        Me.Controls.Add(Me.txt56)
        Me.Controls.Add(Me.lbl57)
        Me.Controls.Add(Me.txt57)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeOsFrDadCom"
        Me.Size = New System.Drawing.Size(616, 257)
        Me.Title = "Dados Complementares"
        Me.[WithEvents] = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnZTerP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnZIniP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl23 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt23 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl24 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt24 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl25 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt25 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl26 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt26 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl27 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt27 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl28 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt28 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnMDC As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnMOC As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl53 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt53 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl54 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt54 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl56 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt56 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl57 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt57 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblInPe As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
