Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponentPart4()

        '
        'txt85
        '
        Me.txt85.LenDataSource = 14
        Me.txt85.LinkTo = "lbl85"
        Me.txt85.Location = New System.Drawing.Point(182, 148)
        Me.txt85.Multiline = True
        Me.txt85.Name = "txt85"
        Me.txt85.QuebraAutomaticaLinha = False
        Me.txt85.RightJustified = False
        Me.txt85.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt85.ShowSearchIconOnGotFocus = False
        Me.txt85.Size = New System.Drawing.Size(137, 14)
        Me.txt85.String = ""
        Me.txt85.SuppressZeros = False
        Me.txt85.TabIndex = 147
        Me.txt85.TabOrder = 7
        Me.txt85.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt85.ToPane = 1
        Me.txt85.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt85.Value = ""
        Me.txt85.WithEvents = False
        '
        'lbl86
        '
        Me.lbl86.AffectsFormMode = True
        Me.lbl86.Caption = "Endereço de email"
        Me.lbl86.Description = ""
        Me.lbl86.DisplayDesc = False
        Me.lbl86.FontSize = -1
        Me.lbl86.FromPane = 0
        Me.lbl86.Image = Nothing
        Me.lbl86.LinkTo = "txt86"
        Me.lbl86.Location = New System.Drawing.Point(7, 168)
        Me.lbl86.Name = "lbl86"
        Me.lbl86.RightJustified = False
        Me.lbl86.Size = New System.Drawing.Size(160, 14)
        Me.lbl86.TabIndex = 150
        Me.lbl86.Text = "Endereço de email"
        Me.lbl86.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl86.ToPane = 0
        Me.lbl86.WithEvents = False
        '
        'txt86
        '
        Me.txt86.Active = False
        Me.txt86.AffectsFormMode = True
        Me.txt86.BackColor = -1
        Me.txt86.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt86.DataSourceTableName = Nothing
        Me.txt86.DataSourceUID = Nothing
        Me.txt86.Description = ""
        Me.txt86.DisplayDesc = False
        Me.txt86.FontSize = -1
        Me.txt86.FromPane = 0
        Me.txt86.LenDataSource = 60
        Me.txt86.LinkTo = "lbl86"
        Me.txt86.Location = New System.Drawing.Point(182, 168)
        Me.txt86.Multiline = True
        Me.txt86.Name = "txt86"
        Me.txt86.QuebraAutomaticaLinha = False
        Me.txt86.RightJustified = False
        Me.txt86.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt86.ShowSearchIconOnGotFocus = False
        Me.txt86.Size = New System.Drawing.Size(241, 14)
        Me.txt86.String = ""
        Me.txt86.SuppressZeros = False
        Me.txt86.TabIndex = 149
        Me.txt86.TabOrder = 8
        Me.txt86.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt86.ToPane = 1
        Me.txt86.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt86.Value = ""
        Me.txt86.WithEvents = False
        '
        'lbl87
        '
        Me.lbl87.AffectsFormMode = True
        Me.lbl87.Caption = "Logradouro"
        Me.lbl87.Description = ""
        Me.lbl87.DisplayDesc = False
        Me.lbl87.FontSize = -1
        Me.lbl87.FromPane = 0
        Me.lbl87.Image = Nothing
        Me.lbl87.LinkTo = "txt87"
        Me.lbl87.Location = New System.Drawing.Point(495, 28)
        Me.lbl87.Name = "lbl87"
        Me.lbl87.RightJustified = False
        Me.lbl87.Size = New System.Drawing.Size(160, 14)
        Me.lbl87.TabIndex = 152
        Me.lbl87.Text = "Logradouro"
        Me.lbl87.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl87.ToPane = 0
        Me.lbl87.WithEvents = False
        '
        'lbl88
        '
        Me.lbl88.AffectsFormMode = True
        Me.lbl88.Caption = "Número"
        Me.lbl88.Description = ""
        Me.lbl88.DisplayDesc = False
        Me.lbl88.FontSize = -1
        Me.lbl88.FromPane = 0
        Me.lbl88.Image = Nothing
        Me.lbl88.LinkTo = "txt88"
        Me.lbl88.Location = New System.Drawing.Point(495, 48)
        Me.lbl88.Name = "lbl88"
        Me.lbl88.RightJustified = False
        Me.lbl88.Size = New System.Drawing.Size(160, 14)
        Me.lbl88.TabIndex = 154
        Me.lbl88.Text = "Número"
        Me.lbl88.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl88.ToPane = 0
        Me.lbl88.WithEvents = False
        '
        'lbl89
        '
        Me.lbl89.AffectsFormMode = True
        Me.lbl89.Caption = "Complemento"
        Me.lbl89.Description = ""
        Me.lbl89.DisplayDesc = False
        Me.lbl89.FontSize = -1
        Me.lbl89.FromPane = 0
        Me.lbl89.Image = Nothing
        Me.lbl89.LinkTo = "txt89"
        Me.lbl89.Location = New System.Drawing.Point(495, 68)
        Me.lbl89.Name = "lbl89"
        Me.lbl89.RightJustified = False
        Me.lbl89.Size = New System.Drawing.Size(160, 14)
        Me.lbl89.TabIndex = 156
        Me.lbl89.Text = "Complemento"
        Me.lbl89.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl89.ToPane = 0
        Me.lbl89.WithEvents = False
        '
        'lbl90
        '
        Me.lbl90.AffectsFormMode = True
        Me.lbl90.Caption = "Bairro"
        Me.lbl90.Description = ""
        Me.lbl90.DisplayDesc = False
        Me.lbl90.FontSize = -1
        Me.lbl90.FromPane = 0
        Me.lbl90.Image = Nothing
        Me.lbl90.LinkTo = "txt90"
        Me.lbl90.Location = New System.Drawing.Point(495, 88)
        Me.lbl90.Name = "lbl90"
        Me.lbl90.RightJustified = False
        Me.lbl90.Size = New System.Drawing.Size(160, 14)
        Me.lbl90.TabIndex = 158
        Me.lbl90.Text = "Bairro"
        Me.lbl90.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl90.ToPane = 0
        Me.lbl90.WithEvents = False
        '
        'lbl91
        '
        Me.lbl91.AffectsFormMode = True
        Me.lbl91.Caption = "Município (IBGE)"
        Me.lbl91.Description = ""
        Me.lbl91.DisplayDesc = False
        Me.lbl91.FontSize = -1
        Me.lbl91.FromPane = 0
        Me.lbl91.Image = Nothing
        Me.lbl91.LinkTo = "txt91"
        Me.lbl91.Location = New System.Drawing.Point(495, 128)
        Me.lbl91.Name = "lbl91"
        Me.lbl91.RightJustified = False
        Me.lbl91.Size = New System.Drawing.Size(160, 14)
        Me.lbl91.TabIndex = 160
        Me.lbl91.Text = "Município (IBGE)"
        Me.lbl91.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl91.ToPane = 0
        Me.lbl91.WithEvents = False
        '
        'lbl92
        '
        Me.lbl92.AffectsFormMode = True
        Me.lbl92.Caption = "Nome do município"
        Me.lbl92.Description = ""
        Me.lbl92.DisplayDesc = False
        Me.lbl92.FontSize = -1
        Me.lbl92.FromPane = 0
        Me.lbl92.Image = Nothing
        Me.lbl92.LinkTo = "txt92"
        Me.lbl92.Location = New System.Drawing.Point(495, 148)
        Me.lbl92.Name = "lbl92"
        Me.lbl92.RightJustified = False
        Me.lbl92.Size = New System.Drawing.Size(160, 14)
        Me.lbl92.TabIndex = 162
        Me.lbl92.Text = "Nome do município"
        Me.lbl92.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl92.ToPane = 0
        Me.lbl92.WithEvents = False
        '
        'lbl93
        '
        Me.lbl93.AffectsFormMode = True
        Me.lbl93.Caption = "CEP"
        Me.lbl93.Description = ""
        Me.lbl93.DisplayDesc = False
        Me.lbl93.FontSize = -1
        Me.lbl93.FromPane = 0
        Me.lbl93.Image = Nothing
        Me.lbl93.LinkTo = "txt93"
        Me.lbl93.Location = New System.Drawing.Point(495, 108)
        Me.lbl93.Name = "lbl93"
        Me.lbl93.RightJustified = False
        Me.lbl93.Size = New System.Drawing.Size(160, 14)
        Me.lbl93.TabIndex = 164
        Me.lbl93.Text = "CEP"
        Me.lbl93.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl93.ToPane = 0
        Me.lbl93.WithEvents = False
        '
        'lbl94
        '
        Me.lbl94.AffectsFormMode = True
        Me.lbl94.Caption = "UF"
        Me.lbl94.Description = ""
        Me.lbl94.DisplayDesc = False
        Me.lbl94.FontSize = -1
        Me.lbl94.FromPane = 0
        Me.lbl94.Image = Nothing
        Me.lbl94.LinkTo = "txt94"
        Me.lbl94.Location = New System.Drawing.Point(495, 168)
        Me.lbl94.Name = "lbl94"
        Me.lbl94.RightJustified = False
        Me.lbl94.Size = New System.Drawing.Size(160, 14)
        Me.lbl94.TabIndex = 166
        Me.lbl94.Text = "UF"
        Me.lbl94.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl94.ToPane = 0
        Me.lbl94.WithEvents = False
        '
        'lbl95
        '
        Me.lbl95.AffectsFormMode = True
        Me.lbl95.Caption = "Código do país (BACEN)"
        Me.lbl95.Description = ""
        Me.lbl95.DisplayDesc = False
        Me.lbl95.FontSize = -1
        Me.lbl95.FromPane = 0
        Me.lbl95.Image = Nothing
        Me.lbl95.LinkTo = "txt95"
        Me.lbl95.Location = New System.Drawing.Point(495, 188)
        Me.lbl95.Name = "lbl95"
        Me.lbl95.RightJustified = False
        Me.lbl95.Size = New System.Drawing.Size(160, 14)
        Me.lbl95.TabIndex = 168
        Me.lbl95.Text = "Código do país (BACEN)"
        Me.lbl95.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl95.ToPane = 0
        Me.lbl95.WithEvents = False
        '
        'lbl96
        '
        Me.lbl96.AffectsFormMode = True
        Me.lbl96.Caption = "Nome do país"
        Me.lbl96.Description = ""
        Me.lbl96.DisplayDesc = False
        Me.lbl96.FontSize = -1
        Me.lbl96.FromPane = 0
        Me.lbl96.Image = Nothing
        Me.lbl96.LinkTo = "txt96"
        Me.lbl96.Location = New System.Drawing.Point(495, 208)
        Me.lbl96.Name = "lbl96"
        Me.lbl96.RightJustified = False
        Me.lbl96.Size = New System.Drawing.Size(160, 14)
        Me.lbl96.TabIndex = 170
        Me.lbl96.Text = "Nome do país"
        Me.lbl96.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl96.ToPane = 0
        Me.lbl96.WithEvents = False
        '
        'txt87
        '
        Me.txt87.Active = False
        Me.txt87.AffectsFormMode = True
        Me.txt87.BackColor = -1
        Me.txt87.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt87.DataSourceTableName = Nothing
        Me.txt87.DataSourceUID = Nothing
        Me.txt87.Description = ""
        Me.txt87.DisplayDesc = False
        Me.txt87.FontSize = -1
        Me.txt87.FromPane = 0
        Me.txt87.LenDataSource = 254
        Me.txt87.LinkTo = "lbl87"
        Me.txt87.Location = New System.Drawing.Point(670, 28)
        Me.txt87.Multiline = True
        Me.txt87.Name = "txt87"
        Me.txt87.QuebraAutomaticaLinha = False
        Me.txt87.RightJustified = False
        Me.txt87.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt87.ShowSearchIconOnGotFocus = False
        Me.txt87.Size = New System.Drawing.Size(241, 14)
        Me.txt87.String = ""
        Me.txt87.SuppressZeros = False
        Me.txt87.TabIndex = 151
        Me.txt87.TabOrder = 9
        Me.txt87.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt87.ToPane = 1
        Me.txt87.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt87.Value = ""
        Me.txt87.WithEvents = False
        '
        'txt88
        '
        Me.txt88.Active = False
        Me.txt88.AffectsFormMode = True
        Me.txt88.BackColor = -1
        Me.txt88.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt88.DataSourceTableName = Nothing
        Me.txt88.DataSourceUID = Nothing
        Me.txt88.Description = ""
        Me.txt88.DisplayDesc = False
        Me.txt88.FontSize = -1
        Me.txt88.FromPane = 0
        Me.txt88.LenDataSource = 60
        Me.txt88.LinkTo = "lbl88"
        Me.txt88.Location = New System.Drawing.Point(670, 48)
        Me.txt88.Multiline = True
        Me.txt88.Name = "txt88"
        Me.txt88.QuebraAutomaticaLinha = False
        Me.txt88.RightJustified = False
        Me.txt88.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt88.ShowSearchIconOnGotFocus = False
        Me.txt88.Size = New System.Drawing.Size(137, 14)
        Me.txt88.String = ""
        Me.txt88.SuppressZeros = False
        Me.txt88.TabIndex = 153
        Me.txt88.TabOrder = 10
        Me.txt88.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt88.ToPane = 1
        Me.txt88.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt88.Value = ""
        Me.txt88.WithEvents = False
        '
        'txt89
        '
        Me.txt89.Active = False
        Me.txt89.AffectsFormMode = True
        Me.txt89.BackColor = -1
        Me.txt89.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt89.DataSourceTableName = Nothing
        Me.txt89.DataSourceUID = Nothing
        Me.txt89.Description = ""
        Me.txt89.DisplayDesc = False
        Me.txt89.FontSize = -1
        Me.txt89.FromPane = 0
        Me.txt89.LenDataSource = 60
        Me.txt89.LinkTo = "lbl89"
        Me.txt89.Location = New System.Drawing.Point(670, 68)
        Me.txt89.Multiline = True
        Me.txt89.Name = "txt89"
        Me.txt89.QuebraAutomaticaLinha = False
        Me.txt89.RightJustified = False
        Me.txt89.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt89.ShowSearchIconOnGotFocus = False
        Me.txt89.Size = New System.Drawing.Size(137, 14)
        Me.txt89.String = ""
        Me.txt89.SuppressZeros = False
        Me.txt89.TabIndex = 155
        Me.txt89.TabOrder = 11
        Me.txt89.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt89.ToPane = 1
        Me.txt89.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt89.Value = ""
        Me.txt89.WithEvents = False
        '
        'txt90
        '
        Me.txt90.Active = False
        Me.txt90.AffectsFormMode = True
        Me.txt90.BackColor = -1
        Me.txt90.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt90.DataSourceTableName = Nothing
        Me.txt90.DataSourceUID = Nothing
        Me.txt90.Description = ""
        Me.txt90.DisplayDesc = False
        Me.txt90.FontSize = -1
        Me.txt90.FromPane = 0
        Me.txt90.LenDataSource = 60
        Me.txt90.LinkTo = "lbl90"
        Me.txt90.Location = New System.Drawing.Point(670, 88)
        Me.txt90.Multiline = True
        Me.txt90.Name = "txt90"
        Me.txt90.QuebraAutomaticaLinha = False
        Me.txt90.RightJustified = False
        Me.txt90.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt90.ShowSearchIconOnGotFocus = False
        Me.txt90.Size = New System.Drawing.Size(241, 14)
        Me.txt90.String = ""
        Me.txt90.SuppressZeros = False
        Me.txt90.TabIndex = 157
        Me.txt90.TabOrder = 12
        Me.txt90.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt90.ToPane = 1
        Me.txt90.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt90.Value = ""
        Me.txt90.WithEvents = False
        '
        'txt91
        '
        Me.txt91.Active = False
        Me.txt91.AffectsFormMode = True
        Me.txt91.BackColor = -1
        Me.txt91.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt91.DataSourceTableName = Nothing
        Me.txt91.DataSourceUID = Nothing
        Me.txt91.Description = ""
        Me.txt91.DisplayDesc = False
        Me.txt91.Enabled = False
        Me.txt91.FontSize = -1
        Me.txt91.FromPane = 0
        Me.txt91.LenDataSource = 7
        Me.txt91.LinkTo = "lbl91"
        Me.txt91.Location = New System.Drawing.Point(670, 128)
        Me.txt91.Multiline = True
        Me.txt91.Name = "txt91"
        Me.txt91.QuebraAutomaticaLinha = False
        Me.txt91.RightJustified = False
        Me.txt91.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt91.ShowSearchIconOnGotFocus = False
        Me.txt91.Size = New System.Drawing.Size(137, 14)
        Me.txt91.String = ""
        Me.txt91.SuppressZeros = False
        Me.txt91.TabIndex = 159
        Me.txt91.TabOrder = 14
        Me.txt91.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt91.ToPane = 1
        Me.txt91.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt91.Value = ""
        Me.txt91.WithEvents = False
        '
        'txt92
        '
        Me.txt92.Active = False
        Me.txt92.AffectsFormMode = True
        Me.txt92.BackColor = -1
        Me.txt92.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt92.DataSourceTableName = Nothing
        Me.txt92.DataSourceUID = Nothing
        Me.txt92.Description = ""
        Me.txt92.DisplayDesc = False
        Me.txt92.Enabled = False
        Me.txt92.FontSize = -1
        Me.txt92.FromPane = 0
        Me.txt92.LenDataSource = 60
        Me.txt92.LinkTo = "lbl92"
        Me.txt92.Location = New System.Drawing.Point(670, 148)
        Me.txt92.Multiline = True
        Me.txt92.Name = "txt92"
        Me.txt92.QuebraAutomaticaLinha = False
        Me.txt92.RightJustified = False
        Me.txt92.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt92.ShowSearchIconOnGotFocus = False
        Me.txt92.Size = New System.Drawing.Size(241, 14)
        Me.txt92.String = ""
        Me.txt92.SuppressZeros = False
        Me.txt92.TabIndex = 161
        Me.txt92.TabOrder = 15
        Me.txt92.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt92.ToPane = 1
        Me.txt92.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt92.Value = ""
        Me.txt92.WithEvents = False
        '
        'txt93
        '
        Me.txt93.Active = False
        Me.txt93.AffectsFormMode = True
        Me.txt93.BackColor = -1
        Me.txt93.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt93.DataSourceTableName = Nothing
        Me.txt93.DataSourceUID = Nothing
        Me.txt93.Description = ""
        Me.txt93.DisplayDesc = False
        Me.txt93.FontSize = -1
        Me.txt93.FromPane = 0
        Me.txt93.LenDataSource = 8
        Me.txt93.LinkTo = "lbl93"
        Me.txt93.Location = New System.Drawing.Point(670, 108)
        Me.txt93.Multiline = True
        Me.txt93.Name = "txt93"
        Me.txt93.QuebraAutomaticaLinha = False
        Me.txt93.RightJustified = False
        Me.txt93.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt93.ShowSearchIconOnGotFocus = False
        Me.txt93.Size = New System.Drawing.Size(137, 14)
        Me.txt93.String = ""
        Me.txt93.SuppressZeros = False
        Me.txt93.TabIndex = 163
        Me.txt93.TabOrder = 13
        Me.txt93.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt93.ToPane = 1
        Me.txt93.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt93.Value = ""
        Me.txt93.WithEvents = False
        '
        'txt94
        '
        Me.txt94.Active = False
        Me.txt94.AffectsFormMode = True
        Me.txt94.BackColor = -1
        Me.txt94.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt94.DataSourceTableName = Nothing
        Me.txt94.DataSourceUID = Nothing
        Me.txt94.Description = ""
        Me.txt94.DisplayDesc = False
        Me.txt94.Enabled = False
        Me.txt94.FontSize = -1
        Me.txt94.FromPane = 0
        Me.txt94.LenDataSource = 2
        Me.txt94.LinkTo = "lbl94"
        Me.txt94.Location = New System.Drawing.Point(670, 168)
        Me.txt94.Multiline = True
        Me.txt94.Name = "txt94"
        Me.txt94.QuebraAutomaticaLinha = False
        Me.txt94.RightJustified = False
        Me.txt94.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt94.ShowSearchIconOnGotFocus = False
        Me.txt94.Size = New System.Drawing.Size(137, 14)
        Me.txt94.String = ""
        Me.txt94.SuppressZeros = False
        Me.txt94.TabIndex = 165
        Me.txt94.TabOrder = 16
        Me.txt94.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt94.ToPane = 1
        Me.txt94.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt94.Value = ""
        Me.txt94.WithEvents = False
        '
        'txt95
        '
        Me.txt95.Active = False
        Me.txt95.AffectsFormMode = True
        Me.txt95.BackColor = -1
        Me.txt95.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt95.DataSourceTableName = Nothing
        Me.txt95.DataSourceUID = Nothing
        Me.txt95.Description = ""
        Me.txt95.DisplayDesc = False
        Me.txt95.Enabled = False
        Me.txt95.FontSize = -1
        Me.txt95.FromPane = 0
        Me.txt95.LenDataSource = 4
        Me.txt95.LinkTo = "lbl95"
        Me.txt95.Location = New System.Drawing.Point(670, 188)
        Me.txt95.Multiline = True
        Me.txt95.Name = "txt95"
        Me.txt95.QuebraAutomaticaLinha = False
        Me.txt95.RightJustified = False
        Me.txt95.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt95.ShowSearchIconOnGotFocus = False
        Me.txt95.Size = New System.Drawing.Size(137, 14)
        Me.txt95.String = ""
        Me.txt95.SuppressZeros = False
        Me.txt95.TabIndex = 167
        Me.txt95.TabOrder = 17
        Me.txt95.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt95.ToPane = 1
        Me.txt95.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt95.Value = ""
        Me.txt95.WithEvents = False
        '
        'txt96
        '
        Me.txt96.Active = False
        Me.txt96.AffectsFormMode = True
        Me.txt96.BackColor = -1
        Me.txt96.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt96.DataSourceTableName = Nothing
        Me.txt96.DataSourceUID = Nothing
        Me.txt96.Description = ""
        Me.txt96.DisplayDesc = False
        Me.txt96.Enabled = False
        Me.txt96.FontSize = -1
        Me.txt96.FromPane = 0
        Me.txt96.LenDataSource = 60
        Me.txt96.LinkTo = "lbl96"
        Me.txt96.Location = New System.Drawing.Point(670, 208)
        Me.txt96.Multiline = True
        Me.txt96.Name = "txt96"
        Me.txt96.QuebraAutomaticaLinha = False
        Me.txt96.RightJustified = False
        Me.txt96.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt96.ShowSearchIconOnGotFocus = False
        Me.txt96.Size = New System.Drawing.Size(241, 14)
        Me.txt96.String = ""
        Me.txt96.SuppressZeros = False
        Me.txt96.TabIndex = 169
        Me.txt96.TabOrder = 18
        Me.txt96.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt96.ToPane = 1
        Me.txt96.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt96.Value = ""
        Me.txt96.WithEvents = False

        '
        'tabPNEx
        '
        Me.tabPNEx.Controls.Add(Me.btnEndExp)
        Me.tabPNEx.Controls.Add(Me.lblPNE)
        Me.tabPNEx.Controls.Add(Me.txtPNE)
        Me.tabPNEx.Controls.Add(Me.btnMEXP)
        Me.tabPNEx.Controls.Add(Me.lbl126)
        Me.tabPNEx.Controls.Add(Me.txt126)
        Me.tabPNEx.Controls.Add(Me.lbl127)
        Me.tabPNEx.Controls.Add(Me.txt127)
        Me.tabPNEx.Controls.Add(Me.lbl128)
        Me.tabPNEx.Controls.Add(Me.txt128)
        Me.tabPNEx.Controls.Add(Me.lbl129)
        Me.tabPNEx.Controls.Add(Me.txt129)
        Me.tabPNEx.Controls.Add(Me.lbl130)
        Me.tabPNEx.Controls.Add(Me.txt130)
        Me.tabPNEx.Controls.Add(Me.lbl140)
        Me.tabPNEx.Controls.Add(Me.txt140)
        Me.tabPNEx.Controls.Add(Me.lbl141)
        Me.tabPNEx.Controls.Add(Me.txt141)
        Me.tabPNEx.Controls.Add(Me.lbl142)
        Me.tabPNEx.Controls.Add(Me.txt142)
        Me.tabPNEx.Controls.Add(Me.lbl143)
        Me.tabPNEx.Controls.Add(Me.txt143)
        Me.tabPNEx.Controls.Add(Me.lbl144)
        Me.tabPNEx.Controls.Add(Me.txt144)

        Me.tabPNEx.Controls.Add(Me.lbl120)
        Me.tabPNEx.Controls.Add(Me.txt120)
        Me.tabPNEx.Controls.Add(Me.lbl121)
        Me.tabPNEx.Controls.Add(Me.txt121)
        Me.tabPNEx.Controls.Add(Me.lbl122)
        Me.tabPNEx.Controls.Add(Me.txt122)
        Me.tabPNEx.Controls.Add(Me.lbl123)
        Me.tabPNEx.Controls.Add(Me.txt123)
        Me.tabPNEx.Controls.Add(Me.lbl124)
        Me.tabPNEx.Controls.Add(Me.txt124)
        Me.tabPNEx.Controls.Add(Me.lbl125)
        Me.tabPNEx.Controls.Add(Me.txt125)
        Me.tabPNEx.Controls.Add(Me.lblExp)
        Me.tabPNEx.Controls.Add(Me.txtExp)
        Me.tabPNEx.Location = New System.Drawing.Point(4, 22)
        Me.tabPNEx.Name = "tabPNEx"
        Me.tabPNEx.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPNEx.Size = New System.Drawing.Size(923, 394)
        Me.tabPNEx.TabIndex = 2
        Me.tabPNEx.Text = "Expedidor"
        Me.tabPNEx.UseVisualStyleBackColor = True


        '
        'btnEndExp
        '
        Me.btnEndExp.AffectsFormMode = True
        Me.btnEndExp.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEndExp.Caption = "Copiar PN e Endereço da NF"
        Me.btnEndExp.ChooseFromListUID = ""
        Me.btnEndExp.Description = ""
        Me.btnEndExp.DisplayDesc = False
        Me.btnEndExp.FontSize = -1
        Me.btnEndExp.FromPane = 0
        Me.btnEndExp.Image = ""
        Me.btnEndExp.LinkTo = ""
        Me.btnEndExp.Location = New System.Drawing.Point(325, 27)
        Me.btnEndExp.Name = "btnEndExp"
        Me.btnEndExp.RightJustified = False
        Me.btnEndExp.Size = New System.Drawing.Size(155, 16)
        Me.btnEndExp.TabIndex = 176
        Me.btnEndExp.Text = "Copiar PN e Endereço da NF"
        Me.btnEndExp.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.btnEndExp.ToPane = 0
        Me.btnEndExp.UseVisualStyleBackColor = True
        Me.btnEndExp.WithEvents = True
        '
        'lblPNE
        '
        Me.lblPNE.AffectsFormMode = True
        Me.lblPNE.Caption = "Parceiro de negócio"
        Me.lblPNE.Description = ""
        Me.lblPNE.DisplayDesc = False
        Me.lblPNE.FontSize = -1
        Me.lblPNE.FromPane = 0
        Me.lblPNE.Image = Nothing
        Me.lblPNE.LinkTo = "txtPNE"
        Me.lblPNE.Location = New System.Drawing.Point(7, 28)
        Me.lblPNE.Name = "lblPNE"
        Me.lblPNE.RightJustified = False
        Me.lblPNE.Size = New System.Drawing.Size(160, 14)
        Me.lblPNE.TabIndex = 175
        Me.lblPNE.Text = "Parceiro de negócio"
        Me.lblPNE.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lblPNE.ToPane = 0
        Me.lblPNE.WithEvents = False
        '
        'txtPNE
        '
        Me.txtPNE.Active = False
        Me.txtPNE.AffectsFormMode = True
        Me.txtPNE.BackColor = -1
        Me.txtPNE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPNE.DataSourceTableName = Nothing
        Me.txtPNE.DataSourceUID = Nothing
        Me.txtPNE.Description = ""
        Me.txtPNE.DisplayDesc = False
        Me.txtPNE.FontSize = -1
        Me.txtPNE.FromPane = 0
        Me.txtPNE.LenDataSource = 30
        Me.txtPNE.LinkTo = "lblPNE"
        Me.txtPNE.Location = New System.Drawing.Point(182, 28)
        Me.txtPNE.Multiline = True
        Me.txtPNE.Name = "txtPNE"
        Me.txtPNE.QuebraAutomaticaLinha = False
        Me.txtPNE.RightJustified = False
        Me.txtPNE.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPNE.ShowSearchIconOnGotFocus = False
        Me.txtPNE.Size = New System.Drawing.Size(137, 14)
        Me.txtPNE.String = ""
        Me.txtPNE.SuppressZeros = False
        Me.txtPNE.TabIndex = 174
        Me.txtPNE.TabOrder = 1
        Me.txtPNE.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txtPNE.ToPane = 1
        Me.txtPNE.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtPNE.Value = ""
        Me.txtPNE.WithEvents = False
        '
        'btnMEXP
        '
        Me.btnMEXP.AffectsFormMode = True
        Me.btnMEXP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMEXP.Caption = "?"
        Me.btnMEXP.ChooseFromListUID = ""
        Me.btnMEXP.Description = ""
        Me.btnMEXP.DisplayDesc = False
        Me.btnMEXP.FontSize = -1
        Me.btnMEXP.FromPane = 0
        Me.btnMEXP.Image = ""
        Me.btnMEXP.LinkTo = ""
        Me.btnMEXP.Location = New System.Drawing.Point(813, 126)
        Me.btnMEXP.Name = "btnMEXP"
        Me.btnMEXP.RightJustified = False
        Me.btnMEXP.Size = New System.Drawing.Size(26, 16)
        Me.btnMEXP.TabIndex = 173
        Me.btnMEXP.Text = "?"
        Me.btnMEXP.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.btnMEXP.ToPane = 0
        Me.btnMEXP.UseVisualStyleBackColor = True
        Me.btnMEXP.WithEvents = True
        '
        'lbl126
        '
        Me.lbl126.AffectsFormMode = True
        Me.lbl126.Caption = "Logradouro"
        Me.lbl126.Description = ""
        Me.lbl126.DisplayDesc = False
        Me.lbl126.FontSize = -1
        Me.lbl126.FromPane = 0
        Me.lbl126.Image = Nothing
        Me.lbl126.LinkTo = "txt126"
        Me.lbl126.Location = New System.Drawing.Point(495, 28)
        Me.lbl126.Name = "lbl126"
        Me.lbl126.RightJustified = False
        Me.lbl126.Size = New System.Drawing.Size(160, 14)
        Me.lbl126.TabIndex = 154
        Me.lbl126.Text = "Logradouro"
        Me.lbl126.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl126.ToPane = 0
        Me.lbl126.WithEvents = False
        '
        'txt126
        '
        Me.txt126.Active = False
        Me.txt126.AffectsFormMode = True
        Me.txt126.BackColor = -1
        Me.txt126.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt126.DataSourceTableName = Nothing
        Me.txt126.DataSourceUID = Nothing
        Me.txt126.Description = ""
        Me.txt126.DisplayDesc = False
        Me.txt126.FontSize = -1
        Me.txt126.FromPane = 0
        Me.txt126.LenDataSource = 254
        Me.txt126.LinkTo = "lbl126"
        Me.txt126.Location = New System.Drawing.Point(670, 28)
        Me.txt126.Multiline = True
        Me.txt126.Name = "txt126"
        Me.txt126.QuebraAutomaticaLinha = False
        Me.txt126.RightJustified = False
        Me.txt126.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt126.ShowSearchIconOnGotFocus = False
        Me.txt126.Size = New System.Drawing.Size(241, 14)
        Me.txt126.String = ""
        Me.txt126.SuppressZeros = False
        Me.txt126.TabIndex = 153
        Me.txt126.TabOrder = 8
        Me.txt126.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt126.ToPane = 1
        Me.txt126.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt126.Value = ""
        Me.txt126.WithEvents = False
        '
        'lbl127
        '
        Me.lbl127.AffectsFormMode = True
        Me.lbl127.Caption = "Número"
        Me.lbl127.Description = ""
        Me.lbl127.DisplayDesc = False
        Me.lbl127.FontSize = -1
        Me.lbl127.FromPane = 0
        Me.lbl127.Image = Nothing
        Me.lbl127.LinkTo = "txt127"
        Me.lbl127.Location = New System.Drawing.Point(495, 48)
        Me.lbl127.Name = "lbl127"
        Me.lbl127.RightJustified = False
        Me.lbl127.Size = New System.Drawing.Size(160, 14)
        Me.lbl127.TabIndex = 156
        Me.lbl127.Text = "Número"
        Me.lbl127.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl127.ToPane = 0
        Me.lbl127.WithEvents = False
        '
        'txt127
        '
        Me.txt127.Active = False
        Me.txt127.AffectsFormMode = True
        Me.txt127.BackColor = -1
        Me.txt127.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt127.DataSourceTableName = Nothing
        Me.txt127.DataSourceUID = Nothing
        Me.txt127.Description = ""
        Me.txt127.DisplayDesc = False
        Me.txt127.FontSize = -1
        Me.txt127.FromPane = 0
        Me.txt127.LenDataSource = 60
        Me.txt127.LinkTo = "lbl127"
        Me.txt127.Location = New System.Drawing.Point(670, 48)
        Me.txt127.Multiline = True
        Me.txt127.Name = "txt127"
        Me.txt127.QuebraAutomaticaLinha = False
        Me.txt127.RightJustified = False
        Me.txt127.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt127.ShowSearchIconOnGotFocus = False
        Me.txt127.Size = New System.Drawing.Size(137, 14)
        Me.txt127.String = ""
        Me.txt127.SuppressZeros = False
        Me.txt127.TabIndex = 155
        Me.txt127.TabOrder = 9
        Me.txt127.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt127.ToPane = 1
        Me.txt127.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt127.Value = ""
        Me.txt127.WithEvents = False
        '
        'lbl128
        '
        Me.lbl128.AffectsFormMode = True
        Me.lbl128.Caption = "Complemento"
        Me.lbl128.Description = ""
        Me.lbl128.DisplayDesc = False
        Me.lbl128.FontSize = -1
        Me.lbl128.FromPane = 0
        Me.lbl128.Image = Nothing
        Me.lbl128.LinkTo = "txt128"
        Me.lbl128.Location = New System.Drawing.Point(495, 68)
        Me.lbl128.Name = "lbl128"
        Me.lbl128.RightJustified = False
        Me.lbl128.Size = New System.Drawing.Size(160, 14)
        Me.lbl128.TabIndex = 158
        Me.lbl128.Text = "Complemento"
        Me.lbl128.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl128.ToPane = 0
        Me.lbl128.WithEvents = False
        '
        'txt128
        '
        Me.txt128.Active = False
        Me.txt128.AffectsFormMode = True
        Me.txt128.BackColor = -1
        Me.txt128.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt128.DataSourceTableName = Nothing
        Me.txt128.DataSourceUID = Nothing
        Me.txt128.Description = ""
        Me.txt128.DisplayDesc = False
        Me.txt128.FontSize = -1
        Me.txt128.FromPane = 0
        Me.txt128.LenDataSource = 60
        Me.txt128.LinkTo = "lbl128"
        Me.txt128.Location = New System.Drawing.Point(670, 68)
        Me.txt128.Multiline = True
        Me.txt128.Name = "txt128"
        Me.txt128.QuebraAutomaticaLinha = False
        Me.txt128.RightJustified = False
        Me.txt128.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt128.ShowSearchIconOnGotFocus = False
        Me.txt128.Size = New System.Drawing.Size(137, 14)
        Me.txt128.String = ""
        Me.txt128.SuppressZeros = False
        Me.txt128.TabIndex = 157
        Me.txt128.TabOrder = 10
        Me.txt128.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt128.ToPane = 1
        Me.txt128.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt128.Value = ""
        Me.txt128.WithEvents = False
        '
        'lbl129
        '
        Me.lbl129.AffectsFormMode = True
        Me.lbl129.Caption = "Bairro"
        Me.lbl129.Description = ""
        Me.lbl129.DisplayDesc = False
        Me.lbl129.FontSize = -1
        Me.lbl129.FromPane = 0
        Me.lbl129.Image = Nothing
        Me.lbl129.LinkTo = "txt129"
        Me.lbl129.Location = New System.Drawing.Point(495, 88)
        Me.lbl129.Name = "lbl129"
        Me.lbl129.RightJustified = False
        Me.lbl129.Size = New System.Drawing.Size(160, 14)
        Me.lbl129.TabIndex = 160
        Me.lbl129.Text = "Bairro"
        Me.lbl129.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl129.ToPane = 0
        Me.lbl129.WithEvents = False
        '
        'txt129
        '
        Me.txt129.Active = False
        Me.txt129.AffectsFormMode = True
        Me.txt129.BackColor = -1
        Me.txt129.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt129.DataSourceTableName = Nothing
        Me.txt129.DataSourceUID = Nothing
        Me.txt129.Description = ""
        Me.txt129.DisplayDesc = False
        Me.txt129.FontSize = -1
        Me.txt129.FromPane = 0
        Me.txt129.LenDataSource = 60
        Me.txt129.LinkTo = "lbl129"
        Me.txt129.Location = New System.Drawing.Point(670, 88)
        Me.txt129.Multiline = True
        Me.txt129.Name = "txt129"
        Me.txt129.QuebraAutomaticaLinha = False
        Me.txt129.RightJustified = False
        Me.txt129.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt129.ShowSearchIconOnGotFocus = False
        Me.txt129.Size = New System.Drawing.Size(241, 14)
        Me.txt129.String = ""
        Me.txt129.SuppressZeros = False
        Me.txt129.TabIndex = 159
        Me.txt129.TabOrder = 11
        Me.txt129.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt129.ToPane = 1
        Me.txt129.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt129.Value = ""
        Me.txt129.WithEvents = False
        '
        'lbl130
        '
        Me.lbl130.AffectsFormMode = True
        Me.lbl130.Caption = "Município (IBGE)"
        Me.lbl130.Description = ""
        Me.lbl130.DisplayDesc = False
        Me.lbl130.FontSize = -1
        Me.lbl130.FromPane = 0
        Me.lbl130.Image = Nothing
        Me.lbl130.LinkTo = "txt130"
        Me.lbl130.Location = New System.Drawing.Point(495, 128)
        Me.lbl130.Name = "lbl130"
        Me.lbl130.RightJustified = False
        Me.lbl130.Size = New System.Drawing.Size(160, 14)
        Me.lbl130.TabIndex = 162
        Me.lbl130.Text = "Município (IBGE)"
        Me.lbl130.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl130.ToPane = 0
        Me.lbl130.WithEvents = False
        '
        'txt130
        '
        Me.txt130.Active = False
        Me.txt130.AffectsFormMode = True
        Me.txt130.BackColor = -1
        Me.txt130.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt130.DataSourceTableName = Nothing
        Me.txt130.DataSourceUID = Nothing
        Me.txt130.Description = ""
        Me.txt130.DisplayDesc = False
        Me.txt130.Enabled = False
        Me.txt130.FontSize = -1
        Me.txt130.FromPane = 0
        Me.txt130.LenDataSource = 7
        Me.txt130.LinkTo = "lbl130"
        Me.txt130.Location = New System.Drawing.Point(670, 128)
        Me.txt130.Multiline = True
        Me.txt130.Name = "txt130"
        Me.txt130.QuebraAutomaticaLinha = False
        Me.txt130.RightJustified = False
        Me.txt130.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt130.ShowSearchIconOnGotFocus = False
        Me.txt130.Size = New System.Drawing.Size(137, 14)
        Me.txt130.String = ""
        Me.txt130.SuppressZeros = False
        Me.txt130.TabIndex = 161
        Me.txt130.TabOrder = 13
        Me.txt130.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt130.ToPane = 1
        Me.txt130.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt130.Value = ""
        Me.txt130.WithEvents = False
        '
        'lbl140
        '
        Me.lbl140.AffectsFormMode = True
        Me.lbl140.Caption = "Nome do município"
        Me.lbl140.Description = ""
        Me.lbl140.DisplayDesc = False
        Me.lbl140.FontSize = -1
        Me.lbl140.FromPane = 0
        Me.lbl140.Image = Nothing
        Me.lbl140.LinkTo = "txt140"
        Me.lbl140.Location = New System.Drawing.Point(495, 148)
        Me.lbl140.Name = "lbl140"
        Me.lbl140.RightJustified = False
        Me.lbl140.Size = New System.Drawing.Size(160, 14)
        Me.lbl140.TabIndex = 164
        Me.lbl140.Text = "Nome do município"
        Me.lbl140.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl140.ToPane = 0
        Me.lbl140.WithEvents = False
        '
        'txt140
        '
        Me.txt140.Active = False
        Me.txt140.AffectsFormMode = True
        Me.txt140.BackColor = -1
        Me.txt140.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt140.DataSourceTableName = Nothing
        Me.txt140.DataSourceUID = Nothing
        Me.txt140.Description = ""
        Me.txt140.DisplayDesc = False
        Me.txt140.Enabled = False
        Me.txt140.FontSize = -1
        Me.txt140.FromPane = 0
        Me.txt140.LenDataSource = 60
        Me.txt140.LinkTo = "lbl140"
        Me.txt140.Location = New System.Drawing.Point(670, 148)
        Me.txt140.Multiline = True
        Me.txt140.Name = "txt140"
        Me.txt140.QuebraAutomaticaLinha = False
        Me.txt140.RightJustified = False
        Me.txt140.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt140.ShowSearchIconOnGotFocus = False
        Me.txt140.Size = New System.Drawing.Size(241, 14)
        Me.txt140.String = ""
        Me.txt140.SuppressZeros = False
        Me.txt140.TabIndex = 163
        Me.txt140.TabOrder = 14
        Me.txt140.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt140.ToPane = 1
        Me.txt140.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt140.Value = ""
        Me.txt140.WithEvents = False
        '
        'lbl141
        '
        Me.lbl141.AffectsFormMode = True
        Me.lbl141.Caption = "CEP"
        Me.lbl141.Description = ""
        Me.lbl141.DisplayDesc = False
        Me.lbl141.FontSize = -1
        Me.lbl141.FromPane = 0
        Me.lbl141.Image = Nothing
        Me.lbl141.LinkTo = "txt141"
        Me.lbl141.Location = New System.Drawing.Point(495, 108)
        Me.lbl141.Name = "lbl141"
        Me.lbl141.RightJustified = False
        Me.lbl141.Size = New System.Drawing.Size(160, 14)
        Me.lbl141.TabIndex = 166
        Me.lbl141.Text = "CEP"
        Me.lbl141.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl141.ToPane = 0
        Me.lbl141.WithEvents = False
        '
        'txt141
        '
        Me.txt141.Active = False
        Me.txt141.AffectsFormMode = True
        Me.txt141.BackColor = -1
        Me.txt141.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt141.DataSourceTableName = Nothing
        Me.txt141.DataSourceUID = Nothing
        Me.txt141.Description = ""
        Me.txt141.DisplayDesc = False
        Me.txt141.FontSize = -1
        Me.txt141.FromPane = 0
        Me.txt141.LenDataSource = 8
        Me.txt141.LinkTo = "lbl141"
        Me.txt141.Location = New System.Drawing.Point(670, 108)
        Me.txt141.Multiline = True
        Me.txt141.Name = "txt141"
        Me.txt141.QuebraAutomaticaLinha = False
        Me.txt141.RightJustified = False
        Me.txt141.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt141.ShowSearchIconOnGotFocus = False
        Me.txt141.Size = New System.Drawing.Size(137, 14)
        Me.txt141.String = ""
        Me.txt141.SuppressZeros = False
        Me.txt141.TabIndex = 165
        Me.txt141.TabOrder = 12
        Me.txt141.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt141.ToPane = 1
        Me.txt141.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt141.Value = ""
        Me.txt141.WithEvents = False
        '
        'lbl142
        '
        Me.lbl142.AffectsFormMode = True
        Me.lbl142.Caption = "UF"
        Me.lbl142.Description = ""
        Me.lbl142.DisplayDesc = False
        Me.lbl142.FontSize = -1
        Me.lbl142.FromPane = 0
        Me.lbl142.Image = Nothing
        Me.lbl142.LinkTo = "txt142"
        Me.lbl142.Location = New System.Drawing.Point(495, 168)
        Me.lbl142.Name = "lbl142"
        Me.lbl142.RightJustified = False
        Me.lbl142.Size = New System.Drawing.Size(160, 14)
        Me.lbl142.TabIndex = 168
        Me.lbl142.Text = "UF"
        Me.lbl142.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl142.ToPane = 0
        Me.lbl142.WithEvents = False
        '
        'txt142
        '
        Me.txt142.Active = False
        Me.txt142.AffectsFormMode = True
        Me.txt142.BackColor = -1
        Me.txt142.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt142.DataSourceTableName = Nothing
        Me.txt142.DataSourceUID = Nothing
        Me.txt142.Description = ""
        Me.txt142.DisplayDesc = False
        Me.txt142.Enabled = False
        Me.txt142.FontSize = -1
        Me.txt142.FromPane = 0
        Me.txt142.LenDataSource = 2
        Me.txt142.LinkTo = "lbl142"
        Me.txt142.Location = New System.Drawing.Point(670, 168)
        Me.txt142.Multiline = True
        Me.txt142.Name = "txt142"
        Me.txt142.QuebraAutomaticaLinha = False
        Me.txt142.RightJustified = False
        Me.txt142.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt142.ShowSearchIconOnGotFocus = False
        Me.txt142.Size = New System.Drawing.Size(137, 14)
        Me.txt142.String = ""
        Me.txt142.SuppressZeros = False
        Me.txt142.TabIndex = 167
        Me.txt142.TabOrder = 15
        Me.txt142.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt142.ToPane = 1
        Me.txt142.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt142.Value = ""
        Me.txt142.WithEvents = False
        '
        'lbl143
        '
        Me.lbl143.AffectsFormMode = True
        Me.lbl143.Caption = "Código do país (BACEN)"
        Me.lbl143.Description = ""
        Me.lbl143.DisplayDesc = False
        Me.lbl143.FontSize = -1
        Me.lbl143.FromPane = 0
        Me.lbl143.Image = Nothing
        Me.lbl143.LinkTo = "txt143"
        Me.lbl143.Location = New System.Drawing.Point(495, 188)
        Me.lbl143.Name = "lbl143"
        Me.lbl143.RightJustified = False
        Me.lbl143.Size = New System.Drawing.Size(160, 14)
        Me.lbl143.TabIndex = 170
        Me.lbl143.Text = "Código do país (BACEN)"
        Me.lbl143.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl143.ToPane = 0
        Me.lbl143.WithEvents = False
        '
        'txt143
        '
        Me.txt143.Active = False
        Me.txt143.AffectsFormMode = True
        Me.txt143.BackColor = -1
        Me.txt143.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt143.DataSourceTableName = Nothing
        Me.txt143.DataSourceUID = Nothing
        Me.txt143.Description = ""
        Me.txt143.DisplayDesc = False
        Me.txt143.Enabled = False
        Me.txt143.FontSize = -1
        Me.txt143.FromPane = 0
        Me.txt143.LenDataSource = 4
        Me.txt143.LinkTo = "lbl143"
        Me.txt143.Location = New System.Drawing.Point(670, 188)
        Me.txt143.Multiline = True
        Me.txt143.Name = "txt143"
        Me.txt143.QuebraAutomaticaLinha = False
        Me.txt143.RightJustified = False
        Me.txt143.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt143.ShowSearchIconOnGotFocus = False
        Me.txt143.Size = New System.Drawing.Size(137, 14)
        Me.txt143.String = ""
        Me.txt143.SuppressZeros = False
        Me.txt143.TabIndex = 169
        Me.txt143.TabOrder = 16
        Me.txt143.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt143.ToPane = 1
        Me.txt143.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt143.Value = ""
        Me.txt143.WithEvents = False
        '
        'lbl144
        '
        Me.lbl144.AffectsFormMode = True
        Me.lbl144.Caption = "Nome do país"
        Me.lbl144.Description = ""
        Me.lbl144.DisplayDesc = False
        Me.lbl144.FontSize = -1
        Me.lbl144.FromPane = 0
        Me.lbl144.Image = Nothing
        Me.lbl144.LinkTo = "txt144"
        Me.lbl144.Location = New System.Drawing.Point(495, 208)
        Me.lbl144.Name = "lbl144"
        Me.lbl144.RightJustified = False
        Me.lbl144.Size = New System.Drawing.Size(160, 14)
        Me.lbl144.TabIndex = 172
        Me.lbl144.Text = "Nome do país"
        Me.lbl144.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl144.ToPane = 0
        Me.lbl144.WithEvents = False
        '
        'txt144
        '
        Me.txt144.Active = False
        Me.txt144.AffectsFormMode = True
        Me.txt144.BackColor = -1
        Me.txt144.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt144.DataSourceTableName = Nothing
        Me.txt144.DataSourceUID = Nothing
        Me.txt144.Description = ""
        Me.txt144.DisplayDesc = False
        Me.txt144.Enabled = False
        Me.txt144.FontSize = -1
        Me.txt144.FromPane = 0
        Me.txt144.LenDataSource = 60
        Me.txt144.LinkTo = "lbl144"
        Me.txt144.Location = New System.Drawing.Point(670, 208)
        Me.txt144.Multiline = True
        Me.txt144.Name = "txt144"
        Me.txt144.QuebraAutomaticaLinha = False
        Me.txt144.RightJustified = False
        Me.txt144.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt144.ShowSearchIconOnGotFocus = False
        Me.txt144.Size = New System.Drawing.Size(241, 14)
        Me.txt144.String = ""
        Me.txt144.SuppressZeros = False
        Me.txt144.TabIndex = 171
        Me.txt144.TabOrder = 17
        Me.txt144.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt144.ToPane = 1
        Me.txt144.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt144.Value = ""
        Me.txt144.WithEvents = False

        '
        'lbl120
        '
        Me.lbl120.AffectsFormMode = True
        Me.lbl120.Caption = "CNPJ"
        Me.lbl120.Description = ""
        Me.lbl120.DisplayDesc = False
        Me.lbl120.FontSize = -1
        Me.lbl120.FromPane = 0
        Me.lbl120.Image = Nothing
        Me.lbl120.LinkTo = "txt120"
        Me.lbl120.Location = New System.Drawing.Point(7, 48)
        Me.lbl120.Name = "lbl120"
        Me.lbl120.RightJustified = False
        Me.lbl120.Size = New System.Drawing.Size(160, 14)
        Me.lbl120.TabIndex = 142
        Me.lbl120.Text = "CNPJ"
        Me.lbl120.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl120.ToPane = 0
        Me.lbl120.WithEvents = False
        '
        'txt120
        '
        Me.txt120.Active = False
        Me.txt120.AffectsFormMode = True
        Me.txt120.BackColor = -1
        Me.txt120.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt120.DataSourceTableName = Nothing
        Me.txt120.DataSourceUID = Nothing
        Me.txt120.Description = ""
        Me.txt120.DisplayDesc = False
        Me.txt120.FontSize = -1
        Me.txt120.FromPane = 0
        Me.txt120.LenDataSource = 14
        Me.txt120.LinkTo = "lbl120"
        Me.txt120.Location = New System.Drawing.Point(182, 48)
        Me.txt120.Multiline = True
        Me.txt120.Name = "txt120"
        Me.txt120.QuebraAutomaticaLinha = False
        Me.txt120.RightJustified = False
        Me.txt120.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt120.ShowSearchIconOnGotFocus = False
        Me.txt120.Size = New System.Drawing.Size(137, 14)
        Me.txt120.String = ""
        Me.txt120.SuppressZeros = False
        Me.txt120.TabIndex = 141
        Me.txt120.TabOrder = 2
        Me.txt120.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt120.ToPane = 1
        Me.txt120.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt120.Value = ""
        Me.txt120.WithEvents = False
        '
        'lbl121
        '
        Me.lbl121.AffectsFormMode = True
        Me.lbl121.Caption = "CPF"
        Me.lbl121.Description = ""
        Me.lbl121.DisplayDesc = False
        Me.lbl121.FontSize = -1
        Me.lbl121.FromPane = 0
        Me.lbl121.Image = Nothing
        Me.lbl121.LinkTo = "txt121"
        Me.lbl121.Location = New System.Drawing.Point(7, 68)
        Me.lbl121.Name = "lbl121"
        Me.lbl121.RightJustified = False
        Me.lbl121.Size = New System.Drawing.Size(160, 14)
        Me.lbl121.TabIndex = 144
        Me.lbl121.Text = "CPF"
        Me.lbl121.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl121.ToPane = 0
        Me.lbl121.WithEvents = False
        '
        'txt121
        '
        Me.txt121.Active = False
        Me.txt121.AffectsFormMode = True
        Me.txt121.BackColor = -1
        Me.txt121.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt121.DataSourceTableName = Nothing
        Me.txt121.DataSourceUID = Nothing
        Me.txt121.Description = ""
        Me.txt121.DisplayDesc = False
        Me.txt121.FontSize = -1
        Me.txt121.FromPane = 0
        Me.txt121.LenDataSource = 11
        Me.txt121.LinkTo = "lbl121"
        Me.txt121.Location = New System.Drawing.Point(182, 68)
        Me.txt121.Multiline = True
        Me.txt121.Name = "txt121"
        Me.txt121.QuebraAutomaticaLinha = False
        Me.txt121.RightJustified = False
        Me.txt121.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt121.ShowSearchIconOnGotFocus = False
        Me.txt121.Size = New System.Drawing.Size(137, 14)
        Me.txt121.String = ""
        Me.txt121.SuppressZeros = False
        Me.txt121.TabIndex = 143
        Me.txt121.TabOrder = 3
        Me.txt121.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt121.ToPane = 1
        Me.txt121.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt121.Value = ""
        Me.txt121.WithEvents = False
        '
        'lbl122
        '
        Me.lbl122.AffectsFormMode = True
        Me.lbl122.Caption = "Inscrição Estadual"
        Me.lbl122.Description = ""
        Me.lbl122.DisplayDesc = False
        Me.lbl122.FontSize = -1
        Me.lbl122.FromPane = 0
        Me.lbl122.Image = Nothing
        Me.lbl122.LinkTo = "txt122"
        Me.lbl122.Location = New System.Drawing.Point(7, 88)
        Me.lbl122.Name = "lbl122"
        Me.lbl122.RightJustified = False
        Me.lbl122.Size = New System.Drawing.Size(160, 14)
        Me.lbl122.TabIndex = 146
        Me.lbl122.Text = "Inscrição Estadual"
        Me.lbl122.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl122.ToPane = 0
        Me.lbl122.WithEvents = False
        '
        'txt122
        '
        Me.txt122.Active = False
        Me.txt122.AffectsFormMode = True
        Me.txt122.BackColor = -1
        Me.txt122.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt122.DataSourceTableName = Nothing
        Me.txt122.DataSourceUID = Nothing
        Me.txt122.Description = ""
        Me.txt122.DisplayDesc = False
        Me.txt122.FontSize = -1
        Me.txt122.FromPane = 0
        Me.txt122.LenDataSource = 14
        Me.txt122.LinkTo = "lbl122"
        Me.txt122.Location = New System.Drawing.Point(182, 88)
        Me.txt122.Multiline = True
        Me.txt122.Name = "txt122"
        Me.txt122.QuebraAutomaticaLinha = False
        Me.txt122.RightJustified = False
        Me.txt122.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt122.ShowSearchIconOnGotFocus = False
        Me.txt122.Size = New System.Drawing.Size(137, 14)
        Me.txt122.String = ""
        Me.txt122.SuppressZeros = False
        Me.txt122.TabIndex = 145
        Me.txt122.TabOrder = 4
        Me.txt122.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt122.ToPane = 1
        Me.txt122.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt122.Value = ""
        Me.txt122.WithEvents = False
        '
        'lbl123
        '
        Me.lbl123.AffectsFormMode = True
        Me.lbl123.Caption = "Razão Social ou Nome"
        Me.lbl123.Description = ""
        Me.lbl123.DisplayDesc = False
        Me.lbl123.FontSize = -1
        Me.lbl123.FromPane = 0
        Me.lbl123.Image = Nothing
        Me.lbl123.LinkTo = "txt123"
        Me.lbl123.Location = New System.Drawing.Point(7, 108)
        Me.lbl123.Name = "lbl123"
        Me.lbl123.RightJustified = False
        Me.lbl123.Size = New System.Drawing.Size(160, 14)
        Me.lbl123.TabIndex = 148
        Me.lbl123.Text = "Razão Social ou Nome"
        Me.lbl123.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl123.ToPane = 0
        Me.lbl123.WithEvents = False
        '
        'txt123
        '
        Me.txt123.Active = False
        Me.txt123.AffectsFormMode = True
        Me.txt123.BackColor = -1
        Me.txt123.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt123.DataSourceTableName = Nothing
        Me.txt123.DataSourceUID = Nothing
        Me.txt123.Description = ""
        Me.txt123.DisplayDesc = False
        Me.txt123.FontSize = -1
        Me.txt123.FromPane = 0
        Me.txt123.LenDataSource = 60
        Me.txt123.LinkTo = "lbl123"
        Me.txt123.Location = New System.Drawing.Point(182, 108)
        Me.txt123.Multiline = True
        Me.txt123.Name = "txt123"
        Me.txt123.QuebraAutomaticaLinha = False
        Me.txt123.RightJustified = False
        Me.txt123.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt123.ShowSearchIconOnGotFocus = False
        Me.txt123.Size = New System.Drawing.Size(241, 14)
        Me.txt123.String = ""
        Me.txt123.SuppressZeros = False
        Me.txt123.TabIndex = 147
        Me.txt123.TabOrder = 5
        Me.txt123.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt123.ToPane = 1
        Me.txt123.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt123.Value = ""
        Me.txt123.WithEvents = False
        '
        'lbl124
        '
        Me.lbl124.AffectsFormMode = True
        Me.lbl124.Caption = "Telefone (99)99999999"
        Me.lbl124.Description = ""
        Me.lbl124.DisplayDesc = False
        Me.lbl124.FontSize = -1
        Me.lbl124.FromPane = 0
        Me.lbl124.Image = Nothing
        Me.lbl124.LinkTo = "txt124"
        Me.lbl124.Location = New System.Drawing.Point(7, 128)
        Me.lbl124.Name = "lbl124"
        Me.lbl124.RightJustified = False
        Me.lbl124.Size = New System.Drawing.Size(160, 14)
        Me.lbl124.TabIndex = 150
        Me.lbl124.Text = "Telefone (99)99999999"
        Me.lbl124.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl124.ToPane = 0
        Me.lbl124.WithEvents = False
        '
        'txt124
        '
        Me.txt124.Active = False
        Me.txt124.AffectsFormMode = True
        Me.txt124.BackColor = -1
        Me.txt124.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt124.DataSourceTableName = Nothing
        Me.txt124.DataSourceUID = Nothing
        Me.txt124.Description = ""
        Me.txt124.DisplayDesc = False
        Me.txt124.FontSize = -1
        Me.txt124.FromPane = 0
        Me.txt124.LenDataSource = 14
        Me.txt124.LinkTo = "lbl124"
        Me.txt124.Location = New System.Drawing.Point(182, 128)
        Me.txt124.Multiline = True
        Me.txt124.Name = "txt124"
        Me.txt124.QuebraAutomaticaLinha = False
        Me.txt124.RightJustified = False
        Me.txt124.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt124.ShowSearchIconOnGotFocus = False
        Me.txt124.Size = New System.Drawing.Size(137, 14)
        Me.txt124.String = ""
        Me.txt124.SuppressZeros = False
        Me.txt124.TabIndex = 149
        Me.txt124.TabOrder = 6
        Me.txt124.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt124.ToPane = 1
        Me.txt124.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt124.Value = ""
        Me.txt124.WithEvents = False
        '
        'lbl125
        '
        Me.lbl125.AffectsFormMode = True
        Me.lbl125.Caption = "Endereço de email"
        Me.lbl125.Description = ""
        Me.lbl125.DisplayDesc = False
        Me.lbl125.FontSize = -1
        Me.lbl125.FromPane = 0
        Me.lbl125.Image = Nothing
        Me.lbl125.LinkTo = "txt125"
        Me.lbl125.Location = New System.Drawing.Point(7, 148)
        Me.lbl125.Name = "lbl125"
        Me.lbl125.RightJustified = False
        Me.lbl125.Size = New System.Drawing.Size(160, 14)
        Me.lbl125.TabIndex = 152
        Me.lbl125.Text = "Endereço de email"
        Me.lbl125.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.lbl125.ToPane = 0
        Me.lbl125.WithEvents = False
        '
        'txt125
        '
        Me.txt125.Active = False
        Me.txt125.AffectsFormMode = True
        Me.txt125.BackColor = -1
        Me.txt125.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt125.DataSourceTableName = Nothing
        Me.txt125.DataSourceUID = Nothing
        Me.txt125.Description = ""
        Me.txt125.DisplayDesc = False
        Me.txt125.FontSize = -1
        Me.txt125.FromPane = 0
        Me.txt125.LenDataSource = 60
        Me.txt125.LinkTo = "lbl125"
        Me.txt125.Location = New System.Drawing.Point(182, 148)
        Me.txt125.Multiline = True
        Me.txt125.Name = "txt125"
        Me.txt125.QuebraAutomaticaLinha = False
        Me.txt125.RightJustified = False
        Me.txt125.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt125.ShowSearchIconOnGotFocus = False
        Me.txt125.Size = New System.Drawing.Size(241, 14)
        Me.txt125.String = ""
        Me.txt125.SuppressZeros = False
        Me.txt125.TabIndex = 151
        Me.txt125.TabOrder = 7
        Me.txt125.TextStyle = SAPbouiCOM.BoTextStyle.ts_MESSAGE
        Me.txt125.ToPane = 1
        Me.txt125.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt125.Value = ""
        Me.txt125.WithEvents = False
        '
        'lblExp
        '
        Me.lblExp.AffectsFormMode = True
        Me.lblExp.Caption = "* Expedidor da carga"
        Me.lblExp.Description = ""
        Me.lblExp.DisplayDesc = False
        Me.lblExp.FontSize = -1
        Me.lblExp.FromPane = 0
        Me.lblExp.Image = Nothing
        Me.lblExp.LinkTo = "txtExp"
        Me.lblExp.Location = New System.Drawing.Point(6, 8)
        Me.lblExp.Name = "lblExp"
        Me.lblExp.RightJustified = False
        Me.lblExp.Size = New System.Drawing.Size(160, 14)
        Me.lblExp.TabIndex = 140
        Me.lblExp.Text = "* Expedidor da carga"
        Me.lblExp.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblExp.ToPane = 0
        Me.lblExp.WithEvents = False
        '
        'txtExp
        '
        Me.txtExp.Active = False
        Me.txtExp.AffectsFormMode = True
        Me.txtExp.BackColor = -1
        CType(Me.txtExp, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtExp.DataSourceTableName = Nothing
        Me.txtExp.DataSourceUID = Nothing
        Me.txtExp.Description = ""
        Me.txtExp.DisplayDesc = True
        Me.txtExp.FontSize = -1
        Me.txtExp.FromPane = 0
        Me.txtExp.LenDataSource = 1
        Me.txtExp.LinkTo = "lblExp"
        Me.txtExp.Location = New System.Drawing.Point(182, 8)
        CType(Me.txtExp, System.Windows.Forms.TextBox).Multiline = True
        Me.txtExp.Name = "txtExp"
        Me.txtExp.RightJustified = False
        Me.txtExp.ShowSearchIconOnGotFocus = False
        Me.txtExp.Size = New System.Drawing.Size(241, 14)


    End Sub

End Class
End Namespace
