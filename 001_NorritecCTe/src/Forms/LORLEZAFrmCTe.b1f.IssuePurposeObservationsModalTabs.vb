Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponentPart8()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(LORLEZAFrmCTe))
        Me.lbl403.DisplayDesc = False
        Me.lbl403.FontSize = -1
        Me.lbl403.FromPane = 0
        Me.lbl403.Image = Nothing
        Me.lbl403.LinkTo = "txt403"
        Me.lbl403.Location = New System.Drawing.Point(194, 166)
        Me.lbl403.Name = "lbl403"
        Me.lbl403.RightJustified = False
        Me.lbl403.Size = New System.Drawing.Size(160, 14)
        Me.lbl403.TabIndex = 21
        Me.lbl403.Text = "CNPJ"
        Me.lbl403.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl403.ToPane = 0
        Me.lbl403.WithEvents = False
        '
        'txt403
        '
        Me.txt403.Active = False
        Me.txt403.AffectsFormMode = True
        Me.txt403.BackColor = -1
        Me.txt403.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt403.DataSourceTableName = Nothing
        Me.txt403.DataSourceUID = Nothing
        Me.txt403.Description = ""
        Me.txt403.DisplayDesc = False
        Me.txt403.FontSize = -1
        Me.txt403.FromPane = 0
        Me.txt403.LenDataSource = 14
        Me.txt403.LinkTo = "lbl403"
        Me.txt403.Location = New System.Drawing.Point(369, 166)
        Me.txt403.Multiline = True
        Me.txt403.Name = "txt403"
        Me.txt403.QuebraAutomaticaLinha = False
        Me.txt403.RightJustified = False
        Me.txt403.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt403.ShowSearchIconOnGotFocus = False
        Me.txt403.Size = New System.Drawing.Size(120, 14)
        Me.txt403.String = ""
        Me.txt403.SuppressZeros = False
        Me.txt403.TabIndex = 22
        Me.txt403.TabOrder = 5
        Me.txt403.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt403.ToPane = 1
        Me.txt403.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt403.Value = ""
        Me.txt403.WithEvents = False
        '
        'lbl404
        '
        Me.lbl404.AffectsFormMode = True
        Me.lbl404.Caption = "CPF"
        Me.lbl404.Description = ""
        Me.lbl404.DisplayDesc = False
        Me.lbl404.FontSize = -1
        Me.lbl404.FromPane = 0
        Me.lbl404.Image = Nothing
        Me.lbl404.LinkTo = "txt404"
        Me.lbl404.Location = New System.Drawing.Point(194, 186)
        Me.lbl404.Name = "lbl404"
        Me.lbl404.RightJustified = False
        Me.lbl404.Size = New System.Drawing.Size(160, 14)
        Me.lbl404.TabIndex = 23
        Me.lbl404.Text = "CPF"
        Me.lbl404.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl404.ToPane = 0
        Me.lbl404.WithEvents = False
        '
        'txt404
        '
        Me.txt404.Active = False
        Me.txt404.AffectsFormMode = True
        Me.txt404.BackColor = -1
        Me.txt404.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt404.DataSourceTableName = Nothing
        Me.txt404.DataSourceUID = Nothing
        Me.txt404.Description = ""
        Me.txt404.DisplayDesc = False
        Me.txt404.FontSize = -1
        Me.txt404.FromPane = 0
        Me.txt404.LenDataSource = 11
        Me.txt404.LinkTo = "lbl404"
        Me.txt404.Location = New System.Drawing.Point(369, 186)
        Me.txt404.Multiline = True
        Me.txt404.Name = "txt404"
        Me.txt404.QuebraAutomaticaLinha = False
        Me.txt404.RightJustified = False
        Me.txt404.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt404.ShowSearchIconOnGotFocus = False
        Me.txt404.Size = New System.Drawing.Size(120, 14)
        Me.txt404.String = ""
        Me.txt404.SuppressZeros = False
        Me.txt404.TabIndex = 24
        Me.txt404.TabOrder = 6
        Me.txt404.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt404.ToPane = 1
        Me.txt404.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt404.Value = ""
        Me.txt404.WithEvents = False
        '
        'lbl405
        '
        Me.lbl405.AffectsFormMode = True
        Me.lbl405.Caption = "Modelo do Documento Fiscal"
        Me.lbl405.Description = ""
        Me.lbl405.DisplayDesc = False
        Me.lbl405.FontSize = -1
        Me.lbl405.FromPane = 0
        Me.lbl405.Image = Nothing
        Me.lbl405.LinkTo = "txt405"
        Me.lbl405.Location = New System.Drawing.Point(194, 206)
        Me.lbl405.Name = "lbl405"
        Me.lbl405.RightJustified = False
        Me.lbl405.Size = New System.Drawing.Size(160, 14)
        Me.lbl405.TabIndex = 25
        Me.lbl405.Text = "Modelo do Documento Fiscal"
        Me.lbl405.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl405.ToPane = 0
        Me.lbl405.WithEvents = False
        '
        'txt405
        '
        Me.txt405.Active = False
        Me.txt405.AffectsFormMode = True
        Me.txt405.BackColor = -1
        Me.txt405.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt405.DataSourceTableName = Nothing
        Me.txt405.DataSourceUID = Nothing
        Me.txt405.Description = ""
        Me.txt405.DisplayDesc = False
        Me.txt405.FontSize = -1
        Me.txt405.FromPane = 0
        Me.txt405.LenDataSource = 2
        Me.txt405.LinkTo = "lbl405"
        Me.txt405.Location = New System.Drawing.Point(369, 206)
        Me.txt405.Multiline = True
        Me.txt405.Name = "txt405"
        Me.txt405.QuebraAutomaticaLinha = False
        Me.txt405.RightJustified = False
        Me.txt405.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt405.ShowSearchIconOnGotFocus = False
        Me.txt405.Size = New System.Drawing.Size(69, 14)
        Me.txt405.String = ""
        Me.txt405.SuppressZeros = False
        Me.txt405.TabIndex = 26
        Me.txt405.TabOrder = 7
        Me.txt405.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt405.ToPane = 1
        Me.txt405.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt405.Value = ""
        Me.txt405.WithEvents = False
        '
        'lbl406
        '
        Me.lbl406.AffectsFormMode = True
        Me.lbl406.Caption = "Serie do documento fiscal"
        Me.lbl406.Description = ""
        Me.lbl406.DisplayDesc = False
        Me.lbl406.FontSize = -1
        Me.lbl406.FromPane = 0
        Me.lbl406.Image = Nothing
        Me.lbl406.LinkTo = "txt406"
        Me.lbl406.Location = New System.Drawing.Point(194, 226)
        Me.lbl406.Name = "lbl406"
        Me.lbl406.RightJustified = False
        Me.lbl406.Size = New System.Drawing.Size(160, 14)
        Me.lbl406.TabIndex = 28
        Me.lbl406.Text = "Serie do documento fiscal"
        Me.lbl406.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl406.ToPane = 0
        Me.lbl406.WithEvents = False
        '
        'txt406
        '
        Me.txt406.Active = False
        Me.txt406.AffectsFormMode = True
        Me.txt406.BackColor = -1
        Me.txt406.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt406.DataSourceTableName = Nothing
        Me.txt406.DataSourceUID = Nothing
        Me.txt406.Description = ""
        Me.txt406.DisplayDesc = False
        Me.txt406.FontSize = -1
        Me.txt406.FromPane = 0
        Me.txt406.LenDataSource = 3
        Me.txt406.LinkTo = "lbl406"
        Me.txt406.Location = New System.Drawing.Point(369, 226)
        Me.txt406.Multiline = True
        Me.txt406.Name = "txt406"
        Me.txt406.QuebraAutomaticaLinha = False
        Me.txt406.RightJustified = False
        Me.txt406.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt406.ShowSearchIconOnGotFocus = False
        Me.txt406.Size = New System.Drawing.Size(69, 14)
        Me.txt406.String = ""
        Me.txt406.SuppressZeros = False
        Me.txt406.TabIndex = 27
        Me.txt406.TabOrder = 8
        Me.txt406.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt406.ToPane = 1
        Me.txt406.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt406.Value = ""
        Me.txt406.WithEvents = False
        '
        'lbl407
        '
        Me.lbl407.AffectsFormMode = True
        Me.lbl407.Caption = "Subserie do documento fiscal"
        Me.lbl407.Description = ""
        Me.lbl407.DisplayDesc = False
        Me.lbl407.FontSize = -1
        Me.lbl407.FromPane = 0
        Me.lbl407.Image = Nothing
        Me.lbl407.LinkTo = "txt407"
        Me.lbl407.Location = New System.Drawing.Point(194, 246)
        Me.lbl407.Name = "lbl407"
        Me.lbl407.RightJustified = False
        Me.lbl407.Size = New System.Drawing.Size(160, 14)
        Me.lbl407.TabIndex = 29
        Me.lbl407.Text = "Subserie do documento fiscal"
        Me.lbl407.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl407.ToPane = 0
        Me.lbl407.WithEvents = False
        '
        'txt407
        '
        Me.txt407.Active = False
        Me.txt407.AffectsFormMode = True
        Me.txt407.BackColor = -1
        Me.txt407.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt407.DataSourceTableName = Nothing
        Me.txt407.DataSourceUID = Nothing
        Me.txt407.Description = ""
        Me.txt407.DisplayDesc = False
        Me.txt407.FontSize = -1
        Me.txt407.FromPane = 0
        Me.txt407.LenDataSource = 3
        Me.txt407.LinkTo = "lbl407"
        Me.txt407.Location = New System.Drawing.Point(369, 246)
        Me.txt407.Multiline = True
        Me.txt407.Name = "txt407"
        Me.txt407.QuebraAutomaticaLinha = False
        Me.txt407.RightJustified = False
        Me.txt407.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt407.ShowSearchIconOnGotFocus = False
        Me.txt407.Size = New System.Drawing.Size(69, 14)
        Me.txt407.String = ""
        Me.txt407.SuppressZeros = False
        Me.txt407.TabIndex = 30
        Me.txt407.TabOrder = 9
        Me.txt407.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt407.ToPane = 1
        Me.txt407.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt407.Value = ""
        Me.txt407.WithEvents = False
        '
        'lbl408
        '
        Me.lbl408.AffectsFormMode = True
        Me.lbl408.Caption = "Número do documento fiscal"
        Me.lbl408.Description = ""
        Me.lbl408.DisplayDesc = False
        Me.lbl408.FontSize = -1
        Me.lbl408.FromPane = 0
        Me.lbl408.Image = Nothing
        Me.lbl408.LinkTo = "txt408"
        Me.lbl408.Location = New System.Drawing.Point(194, 266)
        Me.lbl408.Name = "lbl408"
        Me.lbl408.RightJustified = False
        Me.lbl408.Size = New System.Drawing.Size(160, 14)
        Me.lbl408.TabIndex = 31
        Me.lbl408.Text = "Número do documento fiscal"
        Me.lbl408.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl408.ToPane = 0
        Me.lbl408.WithEvents = False
        '
        'txt408
        '
        Me.txt408.Active = False
        Me.txt408.AffectsFormMode = True
        Me.txt408.BackColor = -1
        Me.txt408.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt408.DataSourceTableName = Nothing
        Me.txt408.DataSourceUID = Nothing
        Me.txt408.Description = ""
        Me.txt408.DisplayDesc = False
        Me.txt408.FontSize = -1
        Me.txt408.FromPane = 0
        Me.txt408.LenDataSource = 6
        Me.txt408.LinkTo = "lbl408"
        Me.txt408.Location = New System.Drawing.Point(369, 266)
        Me.txt408.Multiline = True
        Me.txt408.Name = "txt408"
        Me.txt408.QuebraAutomaticaLinha = False
        Me.txt408.RightJustified = False
        Me.txt408.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt408.ShowSearchIconOnGotFocus = False
        Me.txt408.Size = New System.Drawing.Size(120, 14)
        Me.txt408.String = ""
        Me.txt408.SuppressZeros = False
        Me.txt408.TabIndex = 32
        Me.txt408.TabOrder = 10
        Me.txt408.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt408.ToPane = 1
        Me.txt408.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt408.Value = ""
        Me.txt408.WithEvents = False
        '
        'lbl409
        '
        Me.lbl409.AffectsFormMode = True
        Me.lbl409.Caption = "Valor do documento fiscal"
        Me.lbl409.Description = ""
        Me.lbl409.DisplayDesc = False
        Me.lbl409.FontSize = -1
        Me.lbl409.FromPane = 0
        Me.lbl409.Image = Nothing
        Me.lbl409.LinkTo = "txt409"
        Me.lbl409.Location = New System.Drawing.Point(194, 286)
        Me.lbl409.Name = "lbl409"
        Me.lbl409.RightJustified = False
        Me.lbl409.Size = New System.Drawing.Size(160, 14)
        Me.lbl409.TabIndex = 33
        Me.lbl409.Text = "Valor do documento fiscal"
        Me.lbl409.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl409.ToPane = 0
        Me.lbl409.WithEvents = False
        '
        'txt409
        '
        Me.txt409.Active = False
        Me.txt409.AffectsFormMode = True
        Me.txt409.BackColor = -1
        Me.txt409.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt409.DataSourceTableName = Nothing
        Me.txt409.DataSourceUID = Nothing
        Me.txt409.Description = ""
        Me.txt409.DisplayDesc = False
        Me.txt409.FontSize = -1
        Me.txt409.FromPane = 0
        Me.txt409.LenDataSource = 53
        Me.txt409.LinkTo = "lbl409"
        Me.txt409.Location = New System.Drawing.Point(369, 286)
        Me.txt409.Multiline = True
        Me.txt409.Name = "txt409"
        Me.txt409.QuebraAutomaticaLinha = False
        Me.txt409.RightJustified = False
        Me.txt409.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt409.ShowSearchIconOnGotFocus = False
        Me.txt409.Size = New System.Drawing.Size(120, 14)
        Me.txt409.String = ""
        Me.txt409.SuppressZeros = False
        Me.txt409.TabIndex = 34
        Me.txt409.TabOrder = 11
        Me.txt409.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt409.ToPane = 1
        Me.txt409.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt409.Value = ""
        Me.txt409.WithEvents = False
        '
        'lbl410
        '
        Me.lbl410.AffectsFormMode = True
        Me.lbl410.Caption = "Data emissão documento fiscal"
        Me.lbl410.Description = ""
        Me.lbl410.DisplayDesc = False
        Me.lbl410.FontSize = -1
        Me.lbl410.FromPane = 0
        Me.lbl410.Image = Nothing
        Me.lbl410.LinkTo = "txt410"
        Me.lbl410.Location = New System.Drawing.Point(194, 306)
        Me.lbl410.Name = "lbl410"
        Me.lbl410.RightJustified = False
        Me.lbl410.Size = New System.Drawing.Size(160, 14)
        Me.lbl410.TabIndex = 35
        Me.lbl410.Text = "Data emissão documento fiscal"
        Me.lbl410.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl410.ToPane = 0
        Me.lbl410.WithEvents = False
        '
        'txt410
        '
        Me.txt410.Active = False
        Me.txt410.AffectsFormMode = True
        Me.txt410.BackColor = -1
        Me.txt410.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt410.DataSourceTableName = Nothing
        Me.txt410.DataSourceUID = Nothing
        Me.txt410.Description = ""
        Me.txt410.DisplayDesc = False
        Me.txt410.FontSize = -1
        Me.txt410.FromPane = 0
        Me.txt410.LenDataSource = 10
        Me.txt410.LinkTo = "lbl410"
        Me.txt410.Location = New System.Drawing.Point(369, 306)
        Me.txt410.Multiline = True
        Me.txt410.Name = "txt410"
        Me.txt410.QuebraAutomaticaLinha = False
        Me.txt410.RightJustified = False
        Me.txt410.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt410.ShowSearchIconOnGotFocus = False
        Me.txt410.Size = New System.Drawing.Size(120, 14)
        Me.txt410.String = ""
        Me.txt410.SuppressZeros = False
        Me.txt410.TabIndex = 36
        Me.txt410.TabOrder = 12
        Me.txt410.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt410.ToPane = 1
        Me.txt410.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt410.Value = ""
        Me.txt410.WithEvents = False
        '
        'lbl411
        '
        Me.lbl411.AffectsFormMode = True
        Me.lbl411.Caption = "Chave do CT-e de Anulação"
        Me.lbl411.Description = ""
        Me.lbl411.DisplayDesc = False
        Me.lbl411.FontSize = -1
        Me.lbl411.FromPane = 0
        Me.lbl411.Image = Nothing
        Me.lbl411.LinkTo = "txt411"
        Me.lbl411.Location = New System.Drawing.Point(6, 27)
        Me.lbl411.Name = "lbl411"
        Me.lbl411.RightJustified = False
        Me.lbl411.Size = New System.Drawing.Size(160, 14)
        Me.lbl411.TabIndex = 37
        Me.lbl411.Text = "Chave do CT-e de Anulação"
        Me.lbl411.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl411.ToPane = 0
        Me.lbl411.WithEvents = False
        '
        'txt411
        '
        Me.txt411.Active = False
        Me.txt411.AffectsFormMode = True
        Me.txt411.BackColor = -1
        Me.txt411.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt411.DataSourceTableName = Nothing
        Me.txt411.DataSourceUID = Nothing
        Me.txt411.Description = ""
        Me.txt411.DisplayDesc = False
        Me.txt411.FontSize = -1
        Me.txt411.FromPane = 0
        Me.txt411.LenDataSource = 44
        Me.txt411.LinkTo = "lbl411"
        Me.txt411.Location = New System.Drawing.Point(197, 27)
        Me.txt411.Multiline = True
        Me.txt411.Name = "txt411"
        Me.txt411.QuebraAutomaticaLinha = False
        Me.txt411.RightJustified = False
        Me.txt411.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt411.ShowSearchIconOnGotFocus = False
        Me.txt411.Size = New System.Drawing.Size(300, 14)
        Me.txt411.String = ""
        Me.txt411.SuppressZeros = False
        Me.txt411.TabIndex = 38
        Me.txt411.TabOrder = 1
        Me.txt411.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt411.ToPane = 1
        Me.txt411.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt411.Value = ""
        Me.txt411.WithEvents = False
        '
        'lbl414
        '
        Me.lbl414.AffectsFormMode = True
        Me.lbl414.Caption = "Tomador é contribuinte do ICMS"
        Me.lbl414.Description = ""
        Me.lbl414.DisplayDesc = False
        Me.lbl414.FontSize = -1
        Me.lbl414.FromPane = 0
        Me.lbl414.Image = Nothing
        Me.lbl414.LinkTo = "txt414"
        Me.lbl414.Location = New System.Drawing.Point(6, 47)
        Me.lbl414.Name = "lbl414"
        Me.lbl414.RightJustified = False
        Me.lbl414.Size = New System.Drawing.Size(185, 14)
        Me.lbl414.TabIndex = 39
        Me.lbl414.Text = "Tomador é contribuinte do ICMS"
        Me.lbl414.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl414.ToPane = 0
        Me.lbl414.WithEvents = False
        '
        'txt414
        '
        Me.txt414.Active = False
        Me.txt414.AffectsFormMode = True
        Me.txt414.BackColor = -1
        CType(Me.txt414, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt414.DataSourceTableName = Nothing
        Me.txt414.DataSourceUID = Nothing
        Me.txt414.Description = ""
        Me.txt414.DisplayDesc = True
        Me.txt414.FontSize = -1
        Me.txt414.FromPane = 0
        Me.txt414.LenDataSource = 1
        Me.txt414.LinkTo = "lbl414"
        Me.txt414.Location = New System.Drawing.Point(197, 47)
        CType(Me.txt414, System.Windows.Forms.TextBox).Multiline = True
        Me.txt414.Name = "txt414"
        Me.txt414.RightJustified = False
        Me.txt414.ShowSearchIconOnGotFocus = False
        Me.txt414.Size = New System.Drawing.Size(159, 14)
        Me.txt414.TabIndex = 40
        Me.txt414.TabOrder = 2
        Me.txt414.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt414.ToPane = 1
        Me.txt414.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt414.WithEvents = True
        '
        'tabF8
        '
        Me.tabF8.Controls.Add(Me.lbl420)
        Me.tabF8.Controls.Add(Me.txt420)
        Me.tabF8.Location = New System.Drawing.Point(4, 22)
        Me.tabF8.Name = "tabF8"
        Me.tabF8.Padding = New System.Windows.Forms.Padding(3)
        Me.tabF8.Size = New System.Drawing.Size(914, 392)
        Me.tabF8.TabIndex = 7
        Me.tabF8.Text = "CT-e de Complemento"
        Me.tabF8.UseVisualStyleBackColor = True
        '
        'lbl420
        '
        Me.lbl420.AffectsFormMode = True
        Me.lbl420.Caption = "Chave do CT-e complementado"
        Me.lbl420.Description = ""
        Me.lbl420.DisplayDesc = False
        Me.lbl420.FontSize = -1
        Me.lbl420.FromPane = 0
        Me.lbl420.Image = Nothing
        Me.lbl420.LinkTo = "txt420"
        Me.lbl420.Location = New System.Drawing.Point(6, 10)
        Me.lbl420.Name = "lbl420"
        Me.lbl420.RightJustified = False
        Me.lbl420.Size = New System.Drawing.Size(160, 14)
        Me.lbl420.TabIndex = 1
        Me.lbl420.Text = "Chave do CT-e complementado"
        Me.lbl420.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl420.ToPane = 0
        Me.lbl420.WithEvents = False
        '
        'txt420
        '
        Me.txt420.Active = False
        Me.txt420.AffectsFormMode = True
        Me.txt420.BackColor = -1
        Me.txt420.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt420.DataSourceTableName = Nothing
        Me.txt420.DataSourceUID = Nothing
        Me.txt420.Description = ""
        Me.txt420.DisplayDesc = False
        Me.txt420.FontSize = -1
        Me.txt420.FromPane = 0
        Me.txt420.LenDataSource = 44
        Me.txt420.LinkTo = "lbl420"
        Me.txt420.Location = New System.Drawing.Point(196, 10)
        Me.txt420.Multiline = True
        Me.txt420.Name = "txt420"
        Me.txt420.QuebraAutomaticaLinha = False
        Me.txt420.RightJustified = False
        Me.txt420.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt420.ShowSearchIconOnGotFocus = False
        Me.txt420.Size = New System.Drawing.Size(300, 14)
        Me.txt420.String = ""
        Me.txt420.SuppressZeros = False
        Me.txt420.TabIndex = 2
        Me.txt420.TabOrder = 0
        Me.txt420.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt420.ToPane = 1
        Me.txt420.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt420.Value = ""
        Me.txt420.WithEvents = False
        '
        'tabF9
        '
        Me.tabF9.Controls.Add(Me.lbl421)
        Me.tabF9.Controls.Add(Me.txt421)
        Me.tabF9.Controls.Add(Me.lbl422)
        Me.tabF9.Controls.Add(Me.txt422)
        Me.tabF9.Location = New System.Drawing.Point(4, 22)
        Me.tabF9.Name = "tabF9"
        Me.tabF9.Padding = New System.Windows.Forms.Padding(3)
        Me.tabF9.Size = New System.Drawing.Size(914, 392)
        Me.tabF9.TabIndex = 8
        Me.tabF9.Text = "CT-e de Anulação"
        Me.tabF9.UseVisualStyleBackColor = True
        '
        'lbl421
        '
        Me.lbl421.AffectsFormMode = True
        Me.lbl421.Caption = "Chave do CT-e a ser anulado"
        Me.lbl421.Description = ""
        Me.lbl421.DisplayDesc = False
        Me.lbl421.FontSize = -1
        Me.lbl421.FromPane = 0
        Me.lbl421.Image = Nothing
        Me.lbl421.LinkTo = "txt421"
        Me.lbl421.Location = New System.Drawing.Point(6, 10)
        Me.lbl421.Name = "lbl421"
        Me.lbl421.RightJustified = False
        Me.lbl421.Size = New System.Drawing.Size(212, 14)
        Me.lbl421.TabIndex = 3
        Me.lbl421.Text = "Chave do CT-e a ser anulado"
        Me.lbl421.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl421.ToPane = 0
        Me.lbl421.WithEvents = False
        '
        'txt421
        '
        Me.txt421.Active = False
        Me.txt421.AffectsFormMode = True
        Me.txt421.BackColor = -1
        Me.txt421.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt421.DataSourceTableName = Nothing
        Me.txt421.DataSourceUID = Nothing
        Me.txt421.Description = ""
        Me.txt421.DisplayDesc = False
        Me.txt421.FontSize = -1
        Me.txt421.FromPane = 0
        Me.txt421.LenDataSource = 44
        Me.txt421.LinkTo = "lbl421"
        Me.txt421.Location = New System.Drawing.Point(287, 10)
        Me.txt421.Multiline = True
        Me.txt421.Name = "txt421"
        Me.txt421.QuebraAutomaticaLinha = False
        Me.txt421.RightJustified = False
        Me.txt421.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt421.ShowSearchIconOnGotFocus = False
        Me.txt421.Size = New System.Drawing.Size(300, 14)
        Me.txt421.String = ""
        Me.txt421.SuppressZeros = False
        Me.txt421.TabIndex = 4
        Me.txt421.TabOrder = 0
        Me.txt421.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt421.ToPane = 1
        Me.txt421.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt421.Value = ""
        Me.txt421.WithEvents = False
        '
        'lbl422
        '
        Me.lbl422.AffectsFormMode = True
        Me.lbl422.Caption = "Data de emissão da declaração do tomador"
        Me.lbl422.Description = ""
        Me.lbl422.DisplayDesc = False
        Me.lbl422.FontSize = -1
        Me.lbl422.FromPane = 0
        Me.lbl422.Image = Nothing
        Me.lbl422.LinkTo = "txt422"
        Me.lbl422.Location = New System.Drawing.Point(6, 30)
        Me.lbl422.Name = "lbl422"
        Me.lbl422.RightJustified = False
        Me.lbl422.Size = New System.Drawing.Size(229, 14)
        Me.lbl422.TabIndex = 5
        Me.lbl422.Text = "Data de emissão da declaração do tomador"
        Me.lbl422.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl422.ToPane = 0
        Me.lbl422.WithEvents = False
        '
        'txt422
        '
        Me.txt422.Active = False
        Me.txt422.AffectsFormMode = True
        Me.txt422.BackColor = -1
        Me.txt422.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt422.DataSourceTableName = Nothing
        Me.txt422.DataSourceUID = Nothing
        Me.txt422.Description = ""
        Me.txt422.DisplayDesc = False
        Me.txt422.FontSize = -1
        Me.txt422.FromPane = 0
        Me.txt422.LenDataSource = 10
        Me.txt422.LinkTo = "lbl422"
        Me.txt422.Location = New System.Drawing.Point(287, 30)
        Me.txt422.Multiline = True
        Me.txt422.Name = "txt422"
        Me.txt422.QuebraAutomaticaLinha = False
        Me.txt422.RightJustified = False
        Me.txt422.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt422.ShowSearchIconOnGotFocus = False
        Me.txt422.Size = New System.Drawing.Size(115, 14)
        Me.txt422.String = ""
        Me.txt422.SuppressZeros = False
        Me.txt422.TabIndex = 6
        Me.txt422.TabOrder = 1
        Me.txt422.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt422.ToPane = 1
        Me.txt422.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt422.Value = ""
        Me.txt422.WithEvents = False
        '
        'tabF4
        '
        Me.tabF4.Controls.Add(Me.lblLDesc1)
        Me.tabF4.Location = New System.Drawing.Point(4, 22)
        Me.tabF4.Name = "tabF4"
        Me.tabF4.Padding = New System.Windows.Forms.Padding(3)
        Me.tabF4.Size = New System.Drawing.Size(914, 392)
        Me.tabF4.TabIndex = 3
        Me.tabF4.Text = "Seguro"
        Me.tabF4.UseVisualStyleBackColor = True
        '
        'lblLDesc1
        '
        Me.lblLDesc1.AffectsFormMode = True
        Me.lblLDesc1.Caption = "Layout descontinuado"
        Me.lblLDesc1.Description = ""
        Me.lblLDesc1.DisplayDesc = False
        Me.lblLDesc1.FontSize = -1
        Me.lblLDesc1.FromPane = 0
        Me.lblLDesc1.Image = Nothing
        Me.lblLDesc1.LinkTo = "txtCA"
        Me.lblLDesc1.Location = New System.Drawing.Point(6, 13)
        Me.lblLDesc1.Name = "lblLDesc1"
        Me.lblLDesc1.RightJustified = False
        Me.lblLDesc1.Size = New System.Drawing.Size(160, 14)
        Me.lblLDesc1.TabIndex = 97
        Me.lblLDesc1.Text = "Layout descontinuado"
        Me.lblLDesc1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblLDesc1.ToPane = 0
        Me.lblLDesc1.WithEvents = False
        '
        'tabF5
        '
        Me.tabF5.Controls.Add(Me.lblLDesc2)
        Me.tabF5.Location = New System.Drawing.Point(4, 22)
        Me.tabF5.Name = "tabF5"
        Me.tabF5.Padding = New System.Windows.Forms.Padding(3)
        Me.tabF5.Size = New System.Drawing.Size(914, 392)
        Me.tabF5.TabIndex = 4
        Me.tabF5.Text = "Produtos Perigosos"
        Me.tabF5.UseVisualStyleBackColor = True
        '
        'lblLDesc2
        '
        Me.lblLDesc2.AffectsFormMode = True
        Me.lblLDesc2.Caption = "Layout descontinuado"
        Me.lblLDesc2.Description = ""
        Me.lblLDesc2.DisplayDesc = False
        Me.lblLDesc2.FontSize = -1
        Me.lblLDesc2.FromPane = 0
        Me.lblLDesc2.Image = Nothing
        Me.lblLDesc2.LinkTo = "txtCA"
        Me.lblLDesc2.Location = New System.Drawing.Point(6, 13)
        Me.lblLDesc2.Name = "lblLDesc2"
        Me.lblLDesc2.RightJustified = False
        Me.lblLDesc2.Size = New System.Drawing.Size(160, 14)
        Me.lblLDesc2.TabIndex = 98
        Me.lblLDesc2.Text = "Layout descontinuado"
        Me.lblLDesc2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblLDesc2.ToPane = 0
        Me.lblLDesc2.WithEvents = False
        '
        'tabObs
        '
        Me.tabObs.Controls.Add(Me.lblOCCe)
        Me.tabObs.Controls.Add(Me.lblOF)
        Me.tabObs.Controls.Add(Me.lblOC)
        Me.tabObs.Controls.Add(Me.lbl58)
        Me.tabObs.Controls.Add(Me.txt58)
        Me.tabObs.Location = New System.Drawing.Point(4, 22)
        Me.tabObs.Name = "tabObs"
        Me.tabObs.Size = New System.Drawing.Size(937, 430)
        Me.tabObs.TabIndex = 4
        Me.tabObs.Text = "Observações e CC-e's"
        Me.tabObs.UseVisualStyleBackColor = True
        '
        'lblOCCe
        '
        Me.lblOCCe.AffectsFormMode = True
        Me.lblOCCe.Caption = "Cartas de Correção"
        Me.lblOCCe.Description = ""
        Me.lblOCCe.DisplayDesc = False
        Me.lblOCCe.FontSize = -1
        Me.lblOCCe.FromPane = 0
        Me.lblOCCe.Image = Nothing
        Me.lblOCCe.LinkTo = ""
        Me.lblOCCe.Location = New System.Drawing.Point(6, 283)
        Me.lblOCCe.Name = "lblOCCe"
        Me.lblOCCe.RightJustified = False
        Me.lblOCCe.Size = New System.Drawing.Size(850, 14)
        Me.lblOCCe.TabIndex = 143
        Me.lblOCCe.Text = "Cartas de Correção"
        Me.lblOCCe.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOCCe.ToPane = 0
        Me.lblOCCe.WithEvents = False
        '
        'lblOF
        '
        Me.lblOF.AffectsFormMode = True
        Me.lblOF.Caption = "Observações de interesse do Fisco"
        Me.lblOF.Description = ""
        Me.lblOF.DisplayDesc = False
        Me.lblOF.FontSize = -1
        Me.lblOF.FromPane = 0
        Me.lblOF.Image = Nothing
        Me.lblOF.LinkTo = "txt58"
        Me.lblOF.Location = New System.Drawing.Point(6, 170)
        Me.lblOF.Name = "lblOF"
        Me.lblOF.RightJustified = False
        Me.lblOF.Size = New System.Drawing.Size(430, 14)
        Me.lblOF.TabIndex = 23
        Me.lblOF.Text = "Observações de interesse do Fisco"
        Me.lblOF.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOF.ToPane = 0
        Me.lblOF.WithEvents = False
        '
        'lblOC
        '
        Me.lblOC.AffectsFormMode = True
        Me.lblOC.Caption = "Observações de interesse do Contribuinte"
        Me.lblOC.Description = ""
        Me.lblOC.DisplayDesc = False
        Me.lblOC.FontSize = -1
        Me.lblOC.FromPane = 0
        Me.lblOC.Image = Nothing
        Me.lblOC.LinkTo = "txt58"
        Me.lblOC.Location = New System.Drawing.Point(6, 67)
        Me.lblOC.Name = "lblOC"
        Me.lblOC.RightJustified = False
        Me.lblOC.Size = New System.Drawing.Size(430, 14)
        Me.lblOC.TabIndex = 22
        Me.lblOC.Text = "Observações de interesse do Contribuinte"
        Me.lblOC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOC.ToPane = 0
        Me.lblOC.WithEvents = False
        '
        'lbl58
        '
        Me.lbl58.AffectsFormMode = True
        Me.lbl58.Caption = "Observações Gerais"
        Me.lbl58.Description = ""
        Me.lbl58.DisplayDesc = False
        Me.lbl58.FontSize = -1
        Me.lbl58.FromPane = 0
        Me.lbl58.Image = Nothing
        Me.lbl58.LinkTo = "txt58"
        Me.lbl58.Location = New System.Drawing.Point(6, 10)
        Me.lbl58.Name = "lbl58"
        Me.lbl58.RightJustified = False
        Me.lbl58.Size = New System.Drawing.Size(198, 14)
        Me.lbl58.TabIndex = 21
        Me.lbl58.Text = "Observações Gerais"
        Me.lbl58.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl58.ToPane = 0
        Me.lbl58.WithEvents = False
        '
        'txt58
        '
        Me.txt58.Active = False
        Me.txt58.AffectsFormMode = True
        Me.txt58.BackColor = -1
        Me.txt58.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt58.DataSourceTableName = Nothing
        Me.txt58.DataSourceUID = Nothing
        Me.txt58.Description = ""
        Me.txt58.DisplayDesc = False
        Me.txt58.FontSize = -1
        Me.txt58.FromPane = 0
        Me.txt58.LenDataSource = 0
        Me.txt58.LinkTo = "lbl58"
        Me.txt58.Location = New System.Drawing.Point(210, 10)
        Me.txt58.Multiline = True
        Me.txt58.Name = "txt58"
        Me.txt58.QuebraAutomaticaLinha = True
        Me.txt58.RightJustified = False
        Me.txt58.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt58.ShowSearchIconOnGotFocus = False
        Me.txt58.Size = New System.Drawing.Size(636, 44)
        Me.txt58.String = ""
        Me.txt58.SuppressZeros = False
        Me.txt58.TabIndex = 20
        Me.txt58.TabOrder = 0
        Me.txt58.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt58.ToPane = 1
        Me.txt58.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt58.Value = ""
        Me.txt58.WithEvents = False
        '
        'tabAut
        '
        Me.tabAut.Controls.Add(Me.lblOAut)
        Me.tabAut.Location = New System.Drawing.Point(4, 22)
        Me.tabAut.Name = "tabAut"
        Me.tabAut.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAut.Size = New System.Drawing.Size(937, 430)
        Me.tabAut.TabIndex = 12
        Me.tabAut.Text = "Autorizações"
        Me.tabAut.UseVisualStyleBackColor = True
        '
        'lblOAut
        '
        Me.lblOAut.AffectsFormMode = True
        Me.lblOAut.Caption = "Autorizados para download do XML do CT-e (Máximo 10)"
        Me.lblOAut.Description = ""
        Me.lblOAut.DisplayDesc = False
        Me.lblOAut.FontSize = -1
        Me.lblOAut.FromPane = 0
        Me.lblOAut.Image = Nothing
        Me.lblOAut.LinkTo = ""
        Me.lblOAut.Location = New System.Drawing.Point(6, 12)
        Me.lblOAut.Name = "lblOAut"
        Me.lblOAut.RightJustified = False
        Me.lblOAut.Size = New System.Drawing.Size(850, 14)
        Me.lblOAut.TabIndex = 141
        Me.lblOAut.Text = "Autorizados para download do XML do CT-e (Máximo 10)"
        Me.lblOAut.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOAut.ToPane = 0
        Me.lblOAut.WithEvents = False
        '
        'tabMod
        '
        Me.tabMod.Controls.Add(Me.fldModal)
        Me.tabMod.Location = New System.Drawing.Point(4, 22)
        Me.tabMod.Name = "tabMod"
        Me.tabMod.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMod.Size = New System.Drawing.Size(937, 430)
        Me.tabMod.TabIndex = 13
        Me.tabMod.Text = "Modal"
        Me.tabMod.UseVisualStyleBackColor = True
        '
        'fldModal
        '
        CType(Me.fldModal, System.Windows.Forms.Control).Controls.Add(Me.tabRod)
        CType(Me.fldModal, System.Windows.Forms.Control).Controls.Add(Me.tabAer)
        CType(Me.fldModal, System.Windows.Forms.Control).Controls.Add(Me.tabAqu)
        CType(Me.fldModal, System.Windows.Forms.Control).Controls.Add(Me.tabFer)
        CType(Me.fldModal, System.Windows.Forms.Control).Controls.Add(Me.tabDut)
        CType(Me.fldModal, System.Windows.Forms.Control).Controls.Add(Me.tabMul)
        Me.fldModal.ItemSize = New System.Drawing.Size(72, 18)
        Me.fldModal.Location = New System.Drawing.Point(6, 6)
        CType(Me.fldModal, System.Windows.Forms.Control).Name = "fldModal"
        CType(Me.fldModal, System.Windows.Forms.TabControl).SelectedIndex = 0
        Me.fldModal.SelectedTabName = Nothing
        Me.fldModal.Size = New System.Drawing.Size(925, 418)
        Me.fldModal.TabIndex = 0
        '
        'tabRod
        '
        Me.tabRod.Controls.Add(Me.lblOCC)
        Me.tabRod.Controls.Add(Me.lblORod)
        Me.tabRod.Controls.Add(Me.lbl470)
        Me.tabRod.Controls.Add(Me.txt470)
        Me.tabRod.Location = New System.Drawing.Point(4, 22)
        Me.tabRod.Name = "tabRod"
        Me.tabRod.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRod.Size = New System.Drawing.Size(917, 392)
        Me.tabRod.TabIndex = 1
        Me.tabRod.Text = "Modal Rodoviário"
        Me.tabRod.UseVisualStyleBackColor = True
        '
        'lblOCC
        '
        Me.lblOCC.AffectsFormMode = True
        Me.lblOCC.Caption = "Ordens de Coleta Associadas (no máximo 10)"
        Me.lblOCC.Description = ""
        Me.lblOCC.DisplayDesc = False
        Me.lblOCC.FontSize = -1
        Me.lblOCC.FromPane = 0
        Me.lblOCC.Image = Nothing
        Me.lblOCC.LinkTo = ""
        Me.lblOCC.Location = New System.Drawing.Point(6, 74)
        Me.lblOCC.Name = "lblOCC"
        Me.lblOCC.RightJustified = False
        Me.lblOCC.Size = New System.Drawing.Size(301, 14)
        Me.lblOCC.TabIndex = 151
        Me.lblOCC.Text = "Ordens de Coleta Associadas (no máximo 10)"
        Me.lblOCC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOCC.ToPane = 0
        Me.lblOCC.WithEvents = False
        '
        'lblORod
        '
        Me.lblORod.AffectsFormMode = True
        Me.lblORod.Caption = "Informações do modal Rodoviário"
        Me.lblORod.Description = ""
        Me.lblORod.DisplayDesc = False
        Me.lblORod.FontSize = -1
        Me.lblORod.FromPane = 0
        Me.lblORod.Image = Nothing
        Me.lblORod.LinkTo = ""
        Me.lblORod.Location = New System.Drawing.Point(6, 6)
        Me.lblORod.Name = "lblORod"
        Me.lblORod.RightJustified = False
        Me.lblORod.Size = New System.Drawing.Size(341, 14)
        Me.lblORod.TabIndex = 150
        Me.lblORod.Text = "Informações do modal Rodoviário"
        Me.lblORod.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblORod.ToPane = 0
        Me.lblORod.WithEvents = False
        '
        'lbl470
        '
        Me.lbl470.AffectsFormMode = True
        Me.lbl470.Caption = "Registro Nacional de Transportadores Rodoviários de Carga"
        Me.lbl470.Description = ""
        Me.lbl470.DisplayDesc = False
        Me.lbl470.FontSize = -1
        Me.lbl470.FromPane = 0
        Me.lbl470.Image = Nothing
        Me.lbl470.LinkTo = "txt470"
        Me.lbl470.Location = New System.Drawing.Point(6, 28)
        Me.lbl470.Name = "lbl470"
        Me.lbl470.RightJustified = False
        Me.lbl470.Size = New System.Drawing.Size(315, 14)
        Me.lbl470.TabIndex = 4
        Me.lbl470.Text = "Registro Nacional de Transportadores Rodoviários de Carga"
        Me.lbl470.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl470.ToPane = 0
        Me.lbl470.WithEvents = False
        '
        'txt470
        '
        Me.txt470.Active = False
        Me.txt470.AffectsFormMode = True
        Me.txt470.BackColor = -1
        Me.txt470.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt470.DataSourceTableName = Nothing
        Me.txt470.DataSourceUID = Nothing
        Me.txt470.Description = "Permite a palavra ISENTO"
        Me.txt470.DisplayDesc = True
        Me.txt470.FontSize = -1
        Me.txt470.FromPane = 0
        Me.txt470.LenDataSource = 20
        Me.txt470.LinkTo = "lbl470"
        Me.txt470.Location = New System.Drawing.Point(327, 28)
        Me.txt470.Multiline = True
        Me.txt470.Name = "txt470"
        Me.txt470.QuebraAutomaticaLinha = False
        Me.txt470.RightJustified = False
        Me.txt470.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt470.ShowSearchIconOnGotFocus = False
        Me.txt470.Size = New System.Drawing.Size(148, 14)
        Me.txt470.String = ""
        Me.txt470.SuppressZeros = False
        Me.txt470.TabIndex = 5
        Me.txt470.TabOrder = 0
        Me.txt470.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt470.ToPane = 1
        Me.txt470.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt470.Value = ""
        Me.txt470.WithEvents = False
        '
        'tabAer
        '
        Me.tabAer.Controls.Add(Me.lblPeriAe)
        Me.tabAer.Controls.Add(Me.lblOIM)
        Me.tabAer.Controls.Add(Me.lblONCar)
        Me.tabAer.Controls.Add(Me.lblOTar)
        Me.tabAer.Controls.Add(Me.lblOMA)
        Me.tabAer.Controls.Add(Me.lbl450)
        Me.tabAer.Controls.Add(Me.txt450)
        Me.tabAer.Controls.Add(Me.lbl451)
        Me.tabAer.Controls.Add(Me.txt451)
        Me.tabAer.Controls.Add(Me.lbl452)
        Me.tabAer.Controls.Add(Me.txt452)
        Me.tabAer.Controls.Add(Me.lbl455)
        Me.tabAer.Controls.Add(Me.txt455)
        Me.tabAer.Controls.Add(Me.lbl456)
        Me.tabAer.Controls.Add(Me.txt456)
        Me.tabAer.Controls.Add(Me.lbl457)
        Me.tabAer.Controls.Add(Me.txt457)
        Me.tabAer.Controls.Add(Me.lbl458)
        Me.tabAer.Controls.Add(Me.txt458)
        Me.tabAer.Location = New System.Drawing.Point(4, 22)
        Me.tabAer.Name = "tabAer"
        Me.tabAer.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAer.Size = New System.Drawing.Size(917, 392)
        Me.tabAer.TabIndex = 0
        Me.tabAer.Text = "Modal Aéreo"
        Me.tabAer.UseVisualStyleBackColor = True
        '
        'lblPeriAe
        '
        Me.lblPeriAe.AffectsFormMode = True
        Me.lblPeriAe.Caption = "Produtos classificados pela ONU como perigosos"
        Me.lblPeriAe.Description = ""
        Me.lblPeriAe.DisplayDesc = False
        Me.lblPeriAe.FontSize = -1
        Me.lblPeriAe.FromPane = 0
        Me.lblPeriAe.Image = Nothing
        Me.lblPeriAe.LinkTo = ""
        Me.lblPeriAe.Location = New System.Drawing.Point(556, 99)
        Me.lblPeriAe.Name = "lblPeriAe"
        Me.lblPeriAe.RightJustified = False
        Me.lblPeriAe.Size = New System.Drawing.Size(341, 14)
        Me.lblPeriAe.TabIndex = 154
        Me.lblPeriAe.Text = "Produtos classificados pela ONU como perigosos"
        Me.lblPeriAe.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblPeriAe.ToPane = 0
        Me.lblPeriAe.WithEvents = False
        '
        'lblOIM
        '
        Me.lblOIM.AffectsFormMode = True
        Me.lblOIM.Caption = "Informações de manuseio"
        Me.lblOIM.Description = ""
        Me.lblOIM.DisplayDesc = False
        Me.lblOIM.FontSize = -1
        Me.lblOIM.FromPane = 0
        Me.lblOIM.Image = Nothing
        Me.lblOIM.LinkTo = ""
        Me.lblOIM.Location = New System.Drawing.Point(6, 211)
        Me.lblOIM.Name = "lblOIM"
        Me.lblOIM.RightJustified = False
        Me.lblOIM.Size = New System.Drawing.Size(450, 14)
        Me.lblOIM.TabIndex = 152
        Me.lblOIM.Text = "Informações de manuseio"
        Me.lblOIM.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblOIM.ToPane = 0
        Me.lblOIM.WithEvents = False
        '
        'lblONCar
        '
        Me.lblONCar.AffectsFormMode = True
        Me.lblONCar.Caption = "Natureza da carga"
        Me.lblONCar.Description = ""
        Me.lblONCar.DisplayDesc = False
        Me.lblONCar.FontSize = -1
        Me.lblONCar.FromPane = 0
        Me.lblONCar.Image = Nothing
        Me.lblONCar.LinkTo = ""
        Me.lblONCar.Location = New System.Drawing.Point(6, 151)
        Me.lblONCar.Name = "lblONCar"
        Me.lblONCar.RightJustified = False
        Me.lblONCar.Size = New System.Drawing.Size(341, 14)
        Me.lblONCar.TabIndex = 151
        Me.lblONCar.Text = "Natureza da carga"
        Me.lblONCar.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblONCar.ToPane = 0
        Me.lblONCar.WithEvents = False
        '
        'lblOTar
        '
        Me.lblOTar.AffectsFormMode = True
        Me.lblOTar.Caption = "Informações de tarifa"
        Me.lblOTar.Description = ""
        Me.lblOTar.DisplayDesc = False
        Me.lblOTar.FontSize = -1
        Me.lblOTar.FromPane = 0
        Me.lblOTar.Image = Nothing
        Me.lblOTar.LinkTo = ""
        Me.lblOTar.Location = New System.Drawing.Point(556, 18)
        Me.lblOTar.Name = "lblOTar"
        Me.lblOTar.RightJustified = False
        Me.lblOTar.Size = New System.Drawing.Size(341, 14)
        Me.lblOTar.TabIndex = 150
        Me.lblOTar.Text = "Informações de tarifa"
        Me.lblOTar.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOTar.ToPane = 0
        Me.lblOTar.WithEvents = False
        '
        'lblOMA
        '
        Me.lblOMA.AffectsFormMode = True
        Me.lblOMA.Caption = "Informações do modal Aéreo"
        Me.lblOMA.Description = ""
        Me.lblOMA.DisplayDesc = False
        Me.lblOMA.FontSize = -1
        Me.lblOMA.FromPane = 0
        Me.lblOMA.Image = Nothing
        Me.lblOMA.LinkTo = ""
        Me.lblOMA.Location = New System.Drawing.Point(6, 18)
        Me.lblOMA.Name = "lblOMA"
        Me.lblOMA.RightJustified = False
        Me.lblOMA.Size = New System.Drawing.Size(341, 14)
        Me.lblOMA.TabIndex = 149
        Me.lblOMA.Text = "Informações do modal Aéreo"
        Me.lblOMA.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOMA.ToPane = 0
        Me.lblOMA.WithEvents = False
        '
        'lbl450
        '
        Me.lbl450.AffectsFormMode = True
        Me.lbl450.Caption = "Número da Minuta"
        Me.lbl450.Description = ""
        Me.lbl450.DisplayDesc = False
        Me.lbl450.FontSize = -1
        Me.lbl450.FromPane = 0
        Me.lbl450.Image = Nothing
        Me.lbl450.LinkTo = "txt450"
        Me.lbl450.Location = New System.Drawing.Point(6, 39)
        Me.lbl450.Name = "lbl450"
        Me.lbl450.RightJustified = False
        Me.lbl450.Size = New System.Drawing.Size(160, 14)
        Me.lbl450.TabIndex = 9
        Me.lbl450.Text = "Número da Minuta"
        Me.lbl450.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl450.ToPane = 0
        Me.lbl450.WithEvents = False
        '
        'txt450
        '
        Me.txt450.Active = False
        Me.txt450.AffectsFormMode = True
        Me.txt450.BackColor = -1
        Me.txt450.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt450.DataSourceTableName = Nothing
        Me.txt450.DataSourceUID = Nothing
        Me.txt450.Description = "Documento que precede o CT-e, assinado pelo expedidor, espécie de pedido de serv" &
    "iço"
        Me.txt450.DisplayDesc = True
        Me.txt450.FontSize = -1
        Me.txt450.FromPane = 0
        Me.txt450.LenDataSource = 20
        Me.txt450.LinkTo = "lbl450"
        Me.txt450.Location = New System.Drawing.Point(181, 39)
        Me.txt450.Multiline = True
        Me.txt450.Name = "txt450"
        Me.txt450.QuebraAutomaticaLinha = False
        Me.txt450.RightJustified = False
        Me.txt450.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt450.ShowSearchIconOnGotFocus = False
        Me.txt450.Size = New System.Drawing.Size(166, 14)
        Me.txt450.String = ""
        Me.txt450.SuppressZeros = False
        Me.txt450.TabIndex = 10
        Me.txt450.TabOrder = 0
        Me.txt450.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt450.ToPane = 1
        Me.txt450.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt450.Value = ""
        Me.txt450.WithEvents = False
        '
        'lbl451
        '
        Me.lbl451.AffectsFormMode = True
        Me.lbl451.Caption = "Nº Operacional CT Aéreo"
        Me.lbl451.Description = ""
        Me.lbl451.DisplayDesc = False
        Me.lbl451.FontSize = -1
        Me.lbl451.FromPane = 0
        Me.lbl451.Image = Nothing
        Me.lbl451.LinkTo = "txt451"
        Me.lbl451.Location = New System.Drawing.Point(6, 59)
        Me.lbl451.Name = "lbl451"
        Me.lbl451.RightJustified = False
        Me.lbl451.Size = New System.Drawing.Size(160, 14)
        Me.lbl451.TabIndex = 11
        Me.lbl451.Text = "Nº Operacional CT Aéreo"
        Me.lbl451.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl451.ToPane = 0
        Me.lbl451.WithEvents = False
        '
        'txt451
        '
        Me.txt451.Active = False
        Me.txt451.AffectsFormMode = True
        Me.txt451.BackColor = -1
        Me.txt451.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt451.DataSourceTableName = Nothing
        Me.txt451.DataSourceUID = Nothing
        Me.txt451.Description = resources.GetString("txt451.Description")
        Me.txt451.DisplayDesc = True
        Me.txt451.FontSize = -1
        Me.txt451.FromPane = 0
        Me.txt451.LenDataSource = 20
        Me.txt451.LinkTo = "lbl451"
        Me.txt451.Location = New System.Drawing.Point(181, 59)
        Me.txt451.Multiline = True
        Me.txt451.Name = "txt451"
        Me.txt451.QuebraAutomaticaLinha = False
        Me.txt451.RightJustified = False
        Me.txt451.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt451.ShowSearchIconOnGotFocus = False
        Me.txt451.Size = New System.Drawing.Size(166, 14)
        Me.txt451.String = ""
        Me.txt451.SuppressZeros = False
        Me.txt451.TabIndex = 12
        Me.txt451.TabOrder = 1
        Me.txt451.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt451.ToPane = 1
        Me.txt451.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt451.Value = ""
        Me.txt451.WithEvents = False
        '
        'lbl452
        '
        Me.lbl452.AffectsFormMode = True
        Me.lbl452.Caption = "Data prevista da entrega"
        Me.lbl452.Description = ""
        Me.lbl452.DisplayDesc = False
        Me.lbl452.FontSize = -1
        Me.lbl452.FromPane = 0
        Me.lbl452.Image = Nothing
        Me.lbl452.LinkTo = "txt452"
        Me.lbl452.Location = New System.Drawing.Point(6, 79)
        Me.lbl452.Name = "lbl452"
        Me.lbl452.RightJustified = False
        Me.lbl452.Size = New System.Drawing.Size(160, 14)
        Me.lbl452.TabIndex = 13
        Me.lbl452.Text = "Data prevista da entrega"
        Me.lbl452.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl452.ToPane = 0
        Me.lbl452.WithEvents = False
        '
        'txt452
        '
        Me.txt452.Active = False
        Me.txt452.AffectsFormMode = True
        Me.txt452.BackColor = -1
        Me.txt452.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt452.DataSourceTableName = Nothing
        Me.txt452.DataSourceUID = Nothing
        Me.txt452.Description = ""
        Me.txt452.DisplayDesc = False
        Me.txt452.FontSize = -1
        Me.txt452.FromPane = 0
        Me.txt452.LenDataSource = 10
        Me.txt452.LinkTo = "lbl452"
        Me.txt452.Location = New System.Drawing.Point(181, 79)
        Me.txt452.Multiline = True
        Me.txt452.Name = "txt452"
        Me.txt452.QuebraAutomaticaLinha = False
        Me.txt452.RightJustified = False
        Me.txt452.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt452.ShowSearchIconOnGotFocus = False
        Me.txt452.Size = New System.Drawing.Size(166, 14)
        Me.txt452.String = ""
        Me.txt452.SuppressZeros = False
        Me.txt452.TabIndex = 14
        Me.txt452.TabOrder = 2
        Me.txt452.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt452.ToPane = 1
        Me.txt452.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt452.Value = ""
        Me.txt452.WithEvents = False
        '
        'lbl455
        '
        Me.lbl455.AffectsFormMode = True
        Me.lbl455.Caption = "Classe"
        Me.lbl455.Description = ""
        Me.lbl455.DisplayDesc = False
        Me.lbl455.FontSize = -1
        Me.lbl455.FromPane = 0
        Me.lbl455.Image = Nothing
        Me.lbl455.LinkTo = "txt455"
        Me.lbl455.Location = New System.Drawing.Point(556, 39)
        Me.lbl455.Name = "lbl455"
        Me.lbl455.RightJustified = False
        Me.lbl455.Size = New System.Drawing.Size(160, 14)
        Me.lbl455.TabIndex = 19
        Me.lbl455.Text = "Classe"
        Me.lbl455.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl455.ToPane = 0
        Me.lbl455.WithEvents = False
        '
        'txt455
        '
        Me.txt455.Active = False
        Me.txt455.AffectsFormMode = True
        Me.txt455.BackColor = -1
        CType(Me.txt455, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt455.DataSourceTableName = Nothing
        Me.txt455.DataSourceUID = Nothing
        Me.txt455.Description = ""
        Me.txt455.DisplayDesc = True
        Me.txt455.FontSize = -1
        Me.txt455.FromPane = 0
        Me.txt455.LenDataSource = 1
        Me.txt455.LinkTo = "lbl455"
        Me.txt455.Location = New System.Drawing.Point(731, 39)
        CType(Me.txt455, System.Windows.Forms.TextBox).Multiline = True
        Me.txt455.Name = "txt455"
        Me.txt455.RightJustified = False
        Me.txt455.ShowSearchIconOnGotFocus = False
        Me.txt455.Size = New System.Drawing.Size(166, 14)
        Me.txt455.TabIndex = 20
        Me.txt455.TabOrder = 5
        Me.txt455.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt455.ToPane = 1
        Me.txt455.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt455.WithEvents = False
        '
        'lbl456
        '
        Me.lbl456.AffectsFormMode = True
        Me.lbl456.Caption = "Código da Tarifa"
        Me.lbl456.Description = ""
        Me.lbl456.DisplayDesc = False
        Me.lbl456.FontSize = -1
        Me.lbl456.FromPane = 0
        Me.lbl456.Image = Nothing
        Me.lbl456.LinkTo = "txt456"
        Me.lbl456.Location = New System.Drawing.Point(556, 59)
        Me.lbl456.Name = "lbl456"
        Me.lbl456.RightJustified = False
        Me.lbl456.Size = New System.Drawing.Size(160, 14)
        Me.lbl456.TabIndex = 21
        Me.lbl456.Text = "Código da Tarifa"
        Me.lbl456.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl456.ToPane = 0
        Me.lbl456.WithEvents = False
        '
        'txt456
        '
        Me.txt456.Active = False
        Me.txt456.AffectsFormMode = True
        Me.txt456.BackColor = -1
        Me.txt456.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt456.DataSourceTableName = Nothing
        Me.txt456.DataSourceUID = Nothing
        Me.txt456.Description = "Deverão ser incluídos os códigos de três dígitos, correspondentes à tarifa."
        Me.txt456.DisplayDesc = True
        Me.txt456.FontSize = -1
        Me.txt456.FromPane = 0
        Me.txt456.LenDataSource = 4
        Me.txt456.LinkTo = "lbl456"
        Me.txt456.Location = New System.Drawing.Point(731, 59)
        Me.txt456.Multiline = True
        Me.txt456.Name = "txt456"
        Me.txt456.QuebraAutomaticaLinha = False
        Me.txt456.RightJustified = False
        Me.txt456.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt456.ShowSearchIconOnGotFocus = False
        Me.txt456.Size = New System.Drawing.Size(166, 14)
        Me.txt456.String = ""
        Me.txt456.SuppressZeros = False
        Me.txt456.TabIndex = 22
        Me.txt456.TabOrder = 6
        Me.txt456.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt456.ToPane = 1
        Me.txt456.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt456.Value = ""
        Me.txt456.WithEvents = False
        '
        'lbl457
        '
        Me.lbl457.AffectsFormMode = True
        Me.lbl457.Caption = "Valor da Tarifa"
        Me.lbl457.Description = ""
        Me.lbl457.DisplayDesc = False
        Me.lbl457.FontSize = -1
        Me.lbl457.FromPane = 0
        Me.lbl457.Image = Nothing
        Me.lbl457.LinkTo = "txt457"
        Me.lbl457.Location = New System.Drawing.Point(556, 79)
        Me.lbl457.Name = "lbl457"
        Me.lbl457.RightJustified = False
        Me.lbl457.Size = New System.Drawing.Size(160, 14)
        Me.lbl457.TabIndex = 23
        Me.lbl457.Text = "Valor da Tarifa"
        Me.lbl457.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl457.ToPane = 0
        Me.lbl457.WithEvents = False
        '
        'txt457
        '
        Me.txt457.Active = False
        Me.txt457.AffectsFormMode = True
        Me.txt457.BackColor = -1
        Me.txt457.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt457.DataSourceTableName = Nothing
        Me.txt457.DataSourceUID = Nothing
        Me.txt457.Description = "Valor da tarifa por kg quando for o caso."
        Me.txt457.DisplayDesc = True
        Me.txt457.FontSize = -1
        Me.txt457.FromPane = 0
        Me.txt457.LenDataSource = 53
        Me.txt457.LinkTo = "lbl457"
        Me.txt457.Location = New System.Drawing.Point(731, 79)
        Me.txt457.Multiline = True
        Me.txt457.Name = "txt457"
        Me.txt457.QuebraAutomaticaLinha = False
        Me.txt457.RightJustified = False
        Me.txt457.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt457.ShowSearchIconOnGotFocus = False
        Me.txt457.Size = New System.Drawing.Size(166, 14)
        Me.txt457.String = ""
        Me.txt457.SuppressZeros = False
        Me.txt457.TabIndex = 24
        Me.txt457.TabOrder = 7
        Me.txt457.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt457.ToPane = 1
        Me.txt457.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt457.Value = ""
        Me.txt457.WithEvents = False
        '
        'lbl458
        '
        Me.lbl458.AffectsFormMode = True
        Me.lbl458.Caption = "Dimensão"
        Me.lbl458.Description = ""
        Me.lbl458.DisplayDesc = False
        Me.lbl458.FontSize = -1
        Me.lbl458.FromPane = 0
        Me.lbl458.Image = Nothing
        Me.lbl458.LinkTo = "txt458"
        Me.lbl458.Location = New System.Drawing.Point(6, 177)
        Me.lbl458.Name = "lbl458"
        Me.lbl458.RightJustified = False
        Me.lbl458.Size = New System.Drawing.Size(160, 14)
        Me.lbl458.TabIndex = 25
        Me.lbl458.Text = "Dimensão"
        Me.lbl458.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl458.ToPane = 0
        Me.lbl458.WithEvents = False
        '
        'txt458
        '
        Me.txt458.Active = False
        Me.txt458.AffectsFormMode = True
        Me.txt458.BackColor = -1
        Me.txt458.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt458.DataSourceTableName = Nothing
        Me.txt458.DataSourceUID = Nothing
        Me.txt458.Description = resources.GetString("txt458.Description")
        Me.txt458.DisplayDesc = True
        Me.txt458.FontSize = -1
        Me.txt458.FromPane = 0
        Me.txt458.LenDataSource = 14
        Me.txt458.LinkTo = "lbl458"
        Me.txt458.Location = New System.Drawing.Point(181, 177)
        Me.txt458.Multiline = True
        Me.txt458.Name = "txt458"
        Me.txt458.QuebraAutomaticaLinha = False
        Me.txt458.RightJustified = False
        Me.txt458.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt458.ShowSearchIconOnGotFocus = False
        Me.txt458.Size = New System.Drawing.Size(166, 14)
        Me.txt458.String = ""
        Me.txt458.SuppressZeros = False
        Me.txt458.TabIndex = 26
        Me.txt458.TabOrder = 8
        Me.txt458.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt458.ToPane = 1
        Me.txt458.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt458.Value = ""
        Me.txt458.WithEvents = False
        '
        'tabAqu
        '
        Me.tabAqu.Controls.Add(Me.lblDetCont)
        Me.tabAqu.Controls.Add(Me.lbl500)
        Me.tabAqu.Controls.Add(Me.txt500)
        Me.tabAqu.Controls.Add(Me.lbl501)
        Me.tabAqu.Controls.Add(Me.txt501)
        Me.tabAqu.Controls.Add(Me.lbl504)
        Me.tabAqu.Controls.Add(Me.txt504)
        Me.tabAqu.Controls.Add(Me.lbl505)
        Me.tabAqu.Controls.Add(Me.txt505)
        Me.tabAqu.Controls.Add(Me.lbl506)
        Me.tabAqu.Controls.Add(Me.txt506)
        Me.tabAqu.Controls.Add(Me.lbl511)
        Me.tabAqu.Controls.Add(Me.txt511)
        Me.tabAqu.Controls.Add(Me.lblOAq)
        Me.tabAqu.Location = New System.Drawing.Point(4, 22)
        Me.tabAqu.Name = "tabAqu"
        Me.tabAqu.Size = New System.Drawing.Size(917, 392)
        Me.tabAqu.TabIndex = 2
        Me.tabAqu.Text = "Modal Aquaviário"
        Me.tabAqu.UseVisualStyleBackColor = True
        '
        'lblDetCont
        '
        Me.lblDetCont.AffectsFormMode = True
        Me.lblDetCont.Caption = "Detalhes dos Contêineres"
        Me.lblDetCont.Description = ""
        Me.lblDetCont.DisplayDesc = False
        Me.lblDetCont.FontSize = -1
        Me.lblDetCont.FromPane = 0
        Me.lblDetCont.Image = Nothing
        Me.lblDetCont.LinkTo = ""
        Me.lblDetCont.Location = New System.Drawing.Point(429, 164)
        Me.lblDetCont.Name = "lblDetCont"
        Me.lblDetCont.RightJustified = False
        Me.lblDetCont.Size = New System.Drawing.Size(403, 14)
    End Sub
End Class
End Namespace
