Namespace Forms
Partial Class AGLCTeOsFrModal
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblSNF = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl400 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt400 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl421 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt421 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl422 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt422 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl431 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt431 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl430 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt430 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl405 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt405 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl423 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt423 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl435 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt435 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl434 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt434 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl436 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt436 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl437 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txth402 = New B1.Forms.Adapters.EditTextAdapter()
        Me.txtd402 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbld402 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl410 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.cmb410 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl432 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt432 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl433 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt433 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblDaFr = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblDaVeic = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnZVeic = New B1.Forms.Adapters.ButtonAdapter()
        Me.cmb437 = New B1.Forms.Adapters.ComboBoxAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 290)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 290)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.[WithEvents] = True
        '
        'lblSNF
        '
        Me.lblSNF.AffectsFormMode = True
        Me.lblSNF.Caption = "Proprietários do Veículo. Só preenchido quando o veículo não pertencer à empresa emitente do CT-e OS"
        Me.lblSNF.Description = ""
        Me.lblSNF.DisplayDesc = False
        Me.lblSNF.FontSize = -1
        Me.lblSNF.FromPane = 0
        Me.lblSNF.Image = Nothing
        Me.lblSNF.LinkTo = "txt402"
        Me.lblSNF.Location = New System.Drawing.Point(10, 151)
        Me.lblSNF.Name = "lblSNF"
        Me.lblSNF.RightJustified = False
        Me.lblSNF.Size = New System.Drawing.Size(550, 14)
        Me.lblSNF.TabIndex = 150
        Me.lblSNF.Text = "Proprietários do Veículo. Só preenchido quando o veículo não pertencer à empresa emitente do CT-e OS"
        Me.lblSNF.TextStyle = CType(4, SAPbouiCOM.BoTextStyle)
        Me.lblSNF.ToPane = 0
        Me.lblSNF.[WithEvents] = False
        '
        'lbl400
        '
        Me.lbl400.AffectsFormMode = True
        Me.lbl400.Caption = "TAF"
        Me.lbl400.Description = ""
        Me.lbl400.DisplayDesc = False
        Me.lbl400.FontSize = -1
        Me.lbl400.FromPane = 0
        Me.lbl400.Image = Nothing
        Me.lbl400.LinkTo = "txt400"
        Me.lbl400.Location = New System.Drawing.Point(10, 15)
        Me.lbl400.Name = "lbl400"
        Me.lbl400.RightJustified = False
        Me.lbl400.Size = New System.Drawing.Size(160, 14)
        Me.lbl400.TabIndex = 124
        Me.lbl400.Text = "TAF"
        Me.lbl400.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl400.ToPane = 0
        Me.lbl400.[WithEvents] = False
        '
        'txt400
        '
        Me.txt400.Active = False
        Me.txt400.AffectsFormMode = True
        Me.txt400.BackColor = -1
        Me.txt400.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt400.DataSourceTableName = Nothing
        Me.txt400.DataSourceUID = Nothing
        Me.txt400.Description = ""
        Me.txt400.DisplayDesc = False
        Me.txt400.FontSize = -1
        Me.txt400.FromPane = 0
        Me.txt400.LenDataSource = 44
        Me.txt400.LinkTo = "lbl400"
        Me.txt400.Location = New System.Drawing.Point(176, 15)
        Me.txt400.Multiline = True
        Me.txt400.Name = "txt400"
        Me.txt400.QuebraAutomaticaLinha = False
        Me.txt400.RightJustified = False
        Me.txt400.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt400.ShowSearchIconOnGotFocus = False
        Me.txt400.Size = New System.Drawing.Size(131, 14)
        Me.txt400.[String] = ""
        Me.txt400.SuppressZeros = False
        Me.txt400.TabIndex = 125
        Me.txt400.TabOrder = 0
        Me.txt400.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt400.ToPane = 1
        Me.txt400.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt400.Value = ""
        Me.txt400.[WithEvents] = False
        '
        'lbl421
        '
        Me.lbl421.AffectsFormMode = True
        Me.lbl421.Caption = "Placa do veículo"
        Me.lbl421.Description = ""
        Me.lbl421.DisplayDesc = False
        Me.lbl421.FontSize = -1
        Me.lbl421.FromPane = 0
        Me.lbl421.Image = Nothing
        Me.lbl421.LinkTo = "txt421"
        Me.lbl421.Location = New System.Drawing.Point(10, 109)
        Me.lbl421.Name = "lbl421"
        Me.lbl421.RightJustified = False
        Me.lbl421.Size = New System.Drawing.Size(160, 14)
        Me.lbl421.TabIndex = 126
        Me.lbl421.Text = "Placa do veículo"
        Me.lbl421.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl421.ToPane = 0
        Me.lbl421.[WithEvents] = False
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
        Me.txt421.Location = New System.Drawing.Point(176, 109)
        Me.txt421.Multiline = True
        Me.txt421.Name = "txt421"
        Me.txt421.QuebraAutomaticaLinha = False
        Me.txt421.RightJustified = False
        Me.txt421.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt421.ShowSearchIconOnGotFocus = False
        Me.txt421.Size = New System.Drawing.Size(131, 14)
        Me.txt421.[String] = ""
        Me.txt421.SuppressZeros = False
        Me.txt421.TabIndex = 127
        Me.txt421.TabOrder = 6
        Me.txt421.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt421.ToPane = 1
        Me.txt421.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt421.Value = ""
        Me.txt421.[WithEvents] = False
        '
        'lbl422
        '
        Me.lbl422.AffectsFormMode = True
        Me.lbl422.Caption = "RENAVAM"
        Me.lbl422.Description = ""
        Me.lbl422.DisplayDesc = False
        Me.lbl422.FontSize = -1
        Me.lbl422.FromPane = 0
        Me.lbl422.Image = Nothing
        Me.lbl422.LinkTo = "txt422"
        Me.lbl422.Location = New System.Drawing.Point(373, 108)
        Me.lbl422.Name = "lbl422"
        Me.lbl422.RightJustified = False
        Me.lbl422.Size = New System.Drawing.Size(148, 14)
        Me.lbl422.TabIndex = 128
        Me.lbl422.Text = "RENAVAM"
        Me.lbl422.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl422.ToPane = 0
        Me.lbl422.[WithEvents] = False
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
        Me.txt422.LenDataSource = 44
        Me.txt422.LinkTo = "lbl422"
        Me.txt422.Location = New System.Drawing.Point(527, 109)
        Me.txt422.Multiline = True
        Me.txt422.Name = "txt422"
        Me.txt422.QuebraAutomaticaLinha = False
        Me.txt422.RightJustified = False
        Me.txt422.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt422.ShowSearchIconOnGotFocus = False
        Me.txt422.Size = New System.Drawing.Size(131, 14)
        Me.txt422.[String] = ""
        Me.txt422.SuppressZeros = False
        Me.txt422.TabIndex = 129
        Me.txt422.TabOrder = 7
        Me.txt422.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt422.ToPane = 1
        Me.txt422.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt422.Value = ""
        Me.txt422.[WithEvents] = False
        '
        'lbl431
        '
        Me.lbl431.AffectsFormMode = True
        Me.lbl431.Caption = "CNPJ"
        Me.lbl431.Description = ""
        Me.lbl431.DisplayDesc = False
        Me.lbl431.FontSize = -1
        Me.lbl431.FromPane = 0
        Me.lbl431.Image = Nothing
        Me.lbl431.LinkTo = "txt431"
        Me.lbl431.Location = New System.Drawing.Point(373, 176)
        Me.lbl431.Name = "lbl431"
        Me.lbl431.RightJustified = False
        Me.lbl431.Size = New System.Drawing.Size(148, 14)
        Me.lbl431.TabIndex = 130
        Me.lbl431.Text = "CNPJ"
        Me.lbl431.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl431.ToPane = 0
        Me.lbl431.[WithEvents] = False
        '
        'txt431
        '
        Me.txt431.Active = False
        Me.txt431.AffectsFormMode = True
        Me.txt431.BackColor = -1
        Me.txt431.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt431.DataSourceTableName = Nothing
        Me.txt431.DataSourceUID = Nothing
        Me.txt431.Description = ""
        Me.txt431.DisplayDesc = False
        Me.txt431.FontSize = -1
        Me.txt431.FromPane = 0
        Me.txt431.LenDataSource = 14
        Me.txt431.LinkTo = "lbl431"
        Me.txt431.Location = New System.Drawing.Point(527, 177)
        Me.txt431.Multiline = True
        Me.txt431.Name = "txt431"
        Me.txt431.QuebraAutomaticaLinha = False
        Me.txt431.RightJustified = False
        Me.txt431.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt431.ShowSearchIconOnGotFocus = False
        Me.txt431.Size = New System.Drawing.Size(131, 14)
        Me.txt431.[String] = ""
        Me.txt431.SuppressZeros = False
        Me.txt431.TabIndex = 131
        Me.txt431.TabOrder = 10
        Me.txt431.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt431.ToPane = 1
        Me.txt431.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt431.Value = ""
        Me.txt431.[WithEvents] = False
        '
        'lbl430
        '
        Me.lbl430.AffectsFormMode = True
        Me.lbl430.Caption = "CPF"
        Me.lbl430.Description = ""
        Me.lbl430.DisplayDesc = False
        Me.lbl430.FontSize = -1
        Me.lbl430.FromPane = 0
        Me.lbl430.Image = Nothing
        Me.lbl430.LinkTo = "txt430"
        Me.lbl430.Location = New System.Drawing.Point(10, 176)
        Me.lbl430.Name = "lbl430"
        Me.lbl430.RightJustified = False
        Me.lbl430.Size = New System.Drawing.Size(160, 14)
        Me.lbl430.TabIndex = 132
        Me.lbl430.Text = "CPF"
        Me.lbl430.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl430.ToPane = 0
        Me.lbl430.[WithEvents] = False
        '
        'txt430
        '
        Me.txt430.Active = False
        Me.txt430.AffectsFormMode = True
        Me.txt430.BackColor = -1
        Me.txt430.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt430.DataSourceTableName = Nothing
        Me.txt430.DataSourceUID = Nothing
        Me.txt430.Description = ""
        Me.txt430.DisplayDesc = False
        Me.txt430.FontSize = -1
        Me.txt430.FromPane = 0
        Me.txt430.LenDataSource = 11
        Me.txt430.LinkTo = "lbl430"
        Me.txt430.Location = New System.Drawing.Point(176, 176)
        Me.txt430.Multiline = True
        Me.txt430.Name = "txt430"
        Me.txt430.QuebraAutomaticaLinha = False
        Me.txt430.RightJustified = False
        Me.txt430.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt430.ShowSearchIconOnGotFocus = False
        Me.txt430.Size = New System.Drawing.Size(131, 14)
        Me.txt430.[String] = ""
        Me.txt430.SuppressZeros = False
        Me.txt430.TabIndex = 133
        Me.txt430.TabOrder = 9
        Me.txt430.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt430.ToPane = 1
        Me.txt430.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt430.Value = ""
        Me.txt430.[WithEvents] = False
        '
        'lbl405
        '
        Me.lbl405.AffectsFormMode = True
        Me.lbl405.Caption = "Número do Registro Estadual"
        Me.lbl405.Description = ""
        Me.lbl405.DisplayDesc = False
        Me.lbl405.FontSize = -1
        Me.lbl405.FromPane = 0
        Me.lbl405.Image = Nothing
        Me.lbl405.LinkTo = "txt405"
        Me.lbl405.Location = New System.Drawing.Point(373, 15)
        Me.lbl405.Name = "lbl405"
        Me.lbl405.RightJustified = False
        Me.lbl405.Size = New System.Drawing.Size(148, 14)
        Me.lbl405.TabIndex = 146
        Me.lbl405.Text = "Número do Registro Estadual"
        Me.lbl405.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl405.ToPane = 0
        Me.lbl405.[WithEvents] = False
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
        Me.txt405.LenDataSource = 44
        Me.txt405.LinkTo = "lbl405"
        Me.txt405.Location = New System.Drawing.Point(527, 15)
        Me.txt405.Multiline = True
        Me.txt405.Name = "txt405"
        Me.txt405.QuebraAutomaticaLinha = False
        Me.txt405.RightJustified = False
        Me.txt405.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt405.ShowSearchIconOnGotFocus = False
        Me.txt405.Size = New System.Drawing.Size(131, 14)
        Me.txt405.[String] = ""
        Me.txt405.SuppressZeros = False
        Me.txt405.TabIndex = 147
        Me.txt405.TabOrder = 1
        Me.txt405.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt405.ToPane = 1
        Me.txt405.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt405.Value = ""
        Me.txt405.[WithEvents] = False
        '
        'lbl423
        '
        Me.lbl423.AffectsFormMode = True
        Me.lbl423.Caption = "UF de licenciamento do veículo"
        Me.lbl423.Description = ""
        Me.lbl423.DisplayDesc = False
        Me.lbl423.FontSize = -1
        Me.lbl423.FromPane = 0
        Me.lbl423.Image = Nothing
        Me.lbl423.LinkTo = "txt423"
        Me.lbl423.Location = New System.Drawing.Point(10, 127)
        Me.lbl423.Name = "lbl423"
        Me.lbl423.RightJustified = False
        Me.lbl423.Size = New System.Drawing.Size(160, 14)
        Me.lbl423.TabIndex = 187
        Me.lbl423.Text = "UF de licenciamento do veículo"
        Me.lbl423.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl423.ToPane = 0
        Me.lbl423.[WithEvents] = False
        '
        'txt423
        '
        Me.txt423.Active = False
        Me.txt423.AffectsFormMode = True
        Me.txt423.BackColor = -1
        Me.txt423.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt423.DataSourceTableName = Nothing
        Me.txt423.DataSourceUID = Nothing
        Me.txt423.Description = ""
        Me.txt423.DisplayDesc = False
        Me.txt423.FontSize = -1
        Me.txt423.FromPane = 0
        Me.txt423.LenDataSource = 2
        Me.txt423.LinkTo = "lbl423"
        Me.txt423.Location = New System.Drawing.Point(176, 129)
        Me.txt423.Multiline = True
        Me.txt423.Name = "txt423"
        Me.txt423.QuebraAutomaticaLinha = False
        Me.txt423.RightJustified = False
        Me.txt423.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt423.ShowSearchIconOnGotFocus = False
        Me.txt423.Size = New System.Drawing.Size(50, 14)
        Me.txt423.[String] = ""
        Me.txt423.SuppressZeros = False
        Me.txt423.TabIndex = 186
        Me.txt423.TabOrder = 8
        Me.txt423.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt423.ToPane = 1
        Me.txt423.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt423.Value = ""
        Me.txt423.[WithEvents] = False
        '
        'lbl435
        '
        Me.lbl435.AffectsFormMode = True
        Me.lbl435.Caption = "Inscrição Estadual"
        Me.lbl435.Description = ""
        Me.lbl435.DisplayDesc = False
        Me.lbl435.FontSize = -1
        Me.lbl435.FromPane = 0
        Me.lbl435.Image = Nothing
        Me.lbl435.LinkTo = "txt435"
        Me.lbl435.Location = New System.Drawing.Point(10, 236)
        Me.lbl435.Name = "lbl435"
        Me.lbl435.RightJustified = False
        Me.lbl435.Size = New System.Drawing.Size(160, 14)
        Me.lbl435.TabIndex = 189
        Me.lbl435.Text = "Inscrição Estadual"
        Me.lbl435.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl435.ToPane = 0
        Me.lbl435.[WithEvents] = False
        '
        'txt435
        '
        Me.txt435.Active = False
        Me.txt435.AffectsFormMode = True
        Me.txt435.BackColor = -1
        Me.txt435.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt435.DataSourceTableName = Nothing
        Me.txt435.DataSourceUID = Nothing
        Me.txt435.Description = ""
        Me.txt435.DisplayDesc = False
        Me.txt435.FontSize = -1
        Me.txt435.FromPane = 0
        Me.txt435.LenDataSource = 14
        Me.txt435.LinkTo = "lbl435"
        Me.txt435.Location = New System.Drawing.Point(176, 236)
        Me.txt435.Multiline = True
        Me.txt435.Name = "txt435"
        Me.txt435.QuebraAutomaticaLinha = False
        Me.txt435.RightJustified = False
        Me.txt435.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt435.ShowSearchIconOnGotFocus = False
        Me.txt435.Size = New System.Drawing.Size(140, 14)
        Me.txt435.[String] = ""
        Me.txt435.SuppressZeros = False
        Me.txt435.TabIndex = 188
        Me.txt435.TabOrder = 14
        Me.txt435.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt435.ToPane = 1
        Me.txt435.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt435.Value = ""
        Me.txt435.[WithEvents] = False
        '
        'lbl434
        '
        Me.lbl434.AffectsFormMode = True
        Me.lbl434.Caption = "Razão Social ou Nome"
        Me.lbl434.Description = ""
        Me.lbl434.DisplayDesc = False
        Me.lbl434.FontSize = -1
        Me.lbl434.FromPane = 0
        Me.lbl434.Image = Nothing
        Me.lbl434.LinkTo = "txt434"
        Me.lbl434.Location = New System.Drawing.Point(10, 216)
        Me.lbl434.Name = "lbl434"
        Me.lbl434.RightJustified = False
        Me.lbl434.Size = New System.Drawing.Size(160, 14)
        Me.lbl434.TabIndex = 191
        Me.lbl434.Text = "Razão Social ou Nome"
        Me.lbl434.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl434.ToPane = 0
        Me.lbl434.[WithEvents] = False
        '
        'txt434
        '
        Me.txt434.Active = False
        Me.txt434.AffectsFormMode = True
        Me.txt434.BackColor = -1
        Me.txt434.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt434.DataSourceTableName = Nothing
        Me.txt434.DataSourceUID = Nothing
        Me.txt434.Description = ""
        Me.txt434.DisplayDesc = False
        Me.txt434.FontSize = -1
        Me.txt434.FromPane = 0
        Me.txt434.LenDataSource = 60
        Me.txt434.LinkTo = "lbl434"
        Me.txt434.Location = New System.Drawing.Point(176, 216)
        Me.txt434.Multiline = True
        Me.txt434.Name = "txt434"
        Me.txt434.QuebraAutomaticaLinha = False
        Me.txt434.RightJustified = False
        Me.txt434.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt434.ShowSearchIconOnGotFocus = False
        Me.txt434.Size = New System.Drawing.Size(482, 14)
        Me.txt434.[String] = ""
        Me.txt434.SuppressZeros = False
        Me.txt434.TabIndex = 190
        Me.txt434.TabOrder = 13
        Me.txt434.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt434.ToPane = 1
        Me.txt434.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt434.Value = ""
        Me.txt434.[WithEvents] = False
        '
        'lbl436
        '
        Me.lbl436.AffectsFormMode = True
        Me.lbl436.Caption = "UF"
        Me.lbl436.Description = ""
        Me.lbl436.DisplayDesc = False
        Me.lbl436.FontSize = -1
        Me.lbl436.FromPane = 0
        Me.lbl436.Image = Nothing
        Me.lbl436.LinkTo = "txt436"
        Me.lbl436.Location = New System.Drawing.Point(373, 236)
        Me.lbl436.Name = "lbl436"
        Me.lbl436.RightJustified = False
        Me.lbl436.Size = New System.Drawing.Size(148, 14)
        Me.lbl436.TabIndex = 193
        Me.lbl436.Text = "UF"
        Me.lbl436.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl436.ToPane = 0
        Me.lbl436.[WithEvents] = False
        '
        'txt436
        '
        Me.txt436.Active = False
        Me.txt436.AffectsFormMode = True
        Me.txt436.BackColor = -1
        Me.txt436.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt436.DataSourceTableName = Nothing
        Me.txt436.DataSourceUID = Nothing
        Me.txt436.Description = ""
        Me.txt436.DisplayDesc = False
        Me.txt436.FontSize = -1
        Me.txt436.FromPane = 0
        Me.txt436.LenDataSource = 2
        Me.txt436.LinkTo = "lbl436"
        Me.txt436.Location = New System.Drawing.Point(527, 237)
        Me.txt436.Multiline = True
        Me.txt436.Name = "txt436"
        Me.txt436.QuebraAutomaticaLinha = False
        Me.txt436.RightJustified = False
        Me.txt436.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt436.ShowSearchIconOnGotFocus = False
        Me.txt436.Size = New System.Drawing.Size(50, 14)
        Me.txt436.[String] = ""
        Me.txt436.SuppressZeros = False
        Me.txt436.TabIndex = 192
        Me.txt436.TabOrder = 15
        Me.txt436.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt436.ToPane = 1
        Me.txt436.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt436.Value = ""
        Me.txt436.[WithEvents] = False
        '
        'lbl437
        '
        Me.lbl437.AffectsFormMode = True
        Me.lbl437.Caption = "Tipo Proprietário"
        Me.lbl437.Description = ""
        Me.lbl437.DisplayDesc = False
        Me.lbl437.FontSize = -1
        Me.lbl437.FromPane = 0
        Me.lbl437.Image = Nothing
        Me.lbl437.LinkTo = "cmb437"
        Me.lbl437.Location = New System.Drawing.Point(10, 259)
        Me.lbl437.Name = "lbl437"
        Me.lbl437.RightJustified = False
        Me.lbl437.Size = New System.Drawing.Size(160, 14)
        Me.lbl437.TabIndex = 195
        Me.lbl437.Text = "Tipo Proprietário"
        Me.lbl437.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl437.ToPane = 0
        Me.lbl437.[WithEvents] = False
        '
        'txth402
        '
        Me.txth402.Active = False
        Me.txth402.AffectsFormMode = True
        Me.txth402.BackColor = -1
        Me.txth402.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txth402.DataSourceTableName = Nothing
        Me.txth402.DataSourceUID = Nothing
        Me.txth402.Description = ""
        Me.txth402.DisplayDesc = False
        Me.txth402.FontSize = -1
        Me.txth402.FromPane = 0
        Me.txth402.LenDataSource = 10
        Me.txth402.LinkTo = "lbld402"
        Me.txth402.Location = New System.Drawing.Point(608, 60)
        Me.txth402.Multiline = True
        Me.txth402.Name = "txth402"
        Me.txth402.QuebraAutomaticaLinha = False
        Me.txth402.RightJustified = False
        Me.txth402.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txth402.ShowSearchIconOnGotFocus = False
        Me.txth402.Size = New System.Drawing.Size(50, 14)
        Me.txth402.[String] = ""
        Me.txth402.SuppressZeros = False
        Me.txth402.TabIndex = 198
        Me.txth402.TabOrder = 4
        Me.txth402.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txth402.ToPane = 1
        Me.txth402.TypeDataSource = CType(10, SAPbouiCOM.BoDataType)
        Me.txth402.Value = ""
        Me.txth402.[WithEvents] = False
        '
        'txtd402
        '
        Me.txtd402.Active = False
        Me.txtd402.AffectsFormMode = True
        Me.txtd402.BackColor = -1
        Me.txtd402.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtd402.DataSourceTableName = Nothing
        Me.txtd402.DataSourceUID = Nothing
        Me.txtd402.Description = ""
        Me.txtd402.DisplayDesc = False
        Me.txtd402.FontSize = -1
        Me.txtd402.FromPane = 0
        Me.txtd402.LenDataSource = 10
        Me.txtd402.LinkTo = "lbld402"
        Me.txtd402.Location = New System.Drawing.Point(527, 60)
        Me.txtd402.Multiline = True
        Me.txtd402.Name = "txtd402"
        Me.txtd402.QuebraAutomaticaLinha = False
        Me.txtd402.RightJustified = False
        Me.txtd402.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtd402.ShowSearchIconOnGotFocus = False
        Me.txtd402.Size = New System.Drawing.Size(75, 14)
        Me.txtd402.[String] = ""
        Me.txtd402.SuppressZeros = False
        Me.txtd402.TabIndex = 196
        Me.txtd402.TabOrder = 3
        Me.txtd402.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtd402.ToPane = 1
        Me.txtd402.TypeDataSource = CType(10, SAPbouiCOM.BoDataType)
        Me.txtd402.Value = ""
        Me.txtd402.[WithEvents] = False
        '
        'lbld402
        '
        Me.lbld402.AffectsFormMode = True
        Me.lbld402.Caption = "Data e hora da viagem"
        Me.lbld402.Description = ""
        Me.lbld402.DisplayDesc = False
        Me.lbld402.FontSize = -1
        Me.lbld402.FromPane = 0
        Me.lbld402.Image = Nothing
        Me.lbld402.LinkTo = "txtd402"
        Me.lbld402.Location = New System.Drawing.Point(373, 59)
        Me.lbld402.Name = "lbld402"
        Me.lbld402.RightJustified = False
        Me.lbld402.Size = New System.Drawing.Size(148, 14)
        Me.lbld402.TabIndex = 197
        Me.lbld402.Text = "Data e hora da viagem"
        Me.lbld402.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbld402.ToPane = 0
        Me.lbld402.[WithEvents] = False
        '
        'lbl410
        '
        Me.lbl410.AffectsFormMode = True
        Me.lbl410.Caption = "Tipo Fretamento"
        Me.lbl410.Description = ""
        Me.lbl410.DisplayDesc = False
        Me.lbl410.FontSize = -1
        Me.lbl410.FromPane = 0
        Me.lbl410.Image = Nothing
        Me.lbl410.LinkTo = "cmb410"
        Me.lbl410.Location = New System.Drawing.Point(9, 60)
        Me.lbl410.Name = "lbl410"
        Me.lbl410.RightJustified = False
        Me.lbl410.Size = New System.Drawing.Size(161, 14)
        Me.lbl410.TabIndex = 199
        Me.lbl410.Text = "Tipo Fretamento"
        Me.lbl410.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl410.ToPane = 0
        Me.lbl410.[WithEvents] = False
        '
        'cmb410
        '
        Me.cmb410.Active = False
        Me.cmb410.AffectsFormMode = True
        Me.cmb410.BackColor = -1
        Me.cmb410.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmb410.DataSourceTableName = Nothing
        Me.cmb410.DataSourceUID = Nothing
        Me.cmb410.Description = ""
        Me.cmb410.DisplayDesc = True
        Me.cmb410.FontSize = -1
        Me.cmb410.FromPane = 0
        Me.cmb410.LenDataSource = 1
        Me.cmb410.LinkTo = "lbl410"
        Me.cmb410.Location = New System.Drawing.Point(176, 60)
        Me.cmb410.Multiline = True
        Me.cmb410.Name = "cmb410"
        Me.cmb410.RightJustified = False
        Me.cmb410.ShowSearchIconOnGotFocus = False
        Me.cmb410.Size = New System.Drawing.Size(131, 14)
        Me.cmb410.TabIndex = 200
        Me.cmb410.TabOrder = 2
        Me.cmb410.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.cmb410.ToPane = 1
        Me.cmb410.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.cmb410.[WithEvents] = True
        '
        'lbl432
        '
        Me.lbl432.AffectsFormMode = True
        Me.lbl432.Caption = "TAF"
        Me.lbl432.Description = ""
        Me.lbl432.DisplayDesc = False
        Me.lbl432.FontSize = -1
        Me.lbl432.FromPane = 0
        Me.lbl432.Image = Nothing
        Me.lbl432.LinkTo = "txt432"
        Me.lbl432.Location = New System.Drawing.Point(10, 196)
        Me.lbl432.Name = "lbl432"
        Me.lbl432.RightJustified = False
        Me.lbl432.Size = New System.Drawing.Size(160, 14)
        Me.lbl432.TabIndex = 201
        Me.lbl432.Text = "TAF"
        Me.lbl432.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl432.ToPane = 0
        Me.lbl432.[WithEvents] = False
        '
        'txt432
        '
        Me.txt432.Active = False
        Me.txt432.AffectsFormMode = True
        Me.txt432.BackColor = -1
        Me.txt432.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt432.DataSourceTableName = Nothing
        Me.txt432.DataSourceUID = Nothing
        Me.txt432.Description = ""
        Me.txt432.DisplayDesc = False
        Me.txt432.FontSize = -1
        Me.txt432.FromPane = 0
        Me.txt432.LenDataSource = 44
        Me.txt432.LinkTo = "lbl432"
        Me.txt432.Location = New System.Drawing.Point(176, 196)
        Me.txt432.Multiline = True
        Me.txt432.Name = "txt432"
        Me.txt432.QuebraAutomaticaLinha = False
        Me.txt432.RightJustified = False
        Me.txt432.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt432.ShowSearchIconOnGotFocus = False
        Me.txt432.Size = New System.Drawing.Size(131, 14)
        Me.txt432.[String] = ""
        Me.txt432.SuppressZeros = False
        Me.txt432.TabIndex = 202
        Me.txt432.TabOrder = 11
        Me.txt432.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt432.ToPane = 1
        Me.txt432.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt432.Value = ""
        Me.txt432.[WithEvents] = False
        '
        'lbl433
        '
        Me.lbl433.AffectsFormMode = True
        Me.lbl433.Caption = "Número do Registro Estadual"
        Me.lbl433.Description = ""
        Me.lbl433.DisplayDesc = False
        Me.lbl433.FontSize = -1
        Me.lbl433.FromPane = 0
        Me.lbl433.Image = Nothing
        Me.lbl433.LinkTo = "txt433"
        Me.lbl433.Location = New System.Drawing.Point(373, 196)
        Me.lbl433.Name = "lbl433"
        Me.lbl433.RightJustified = False
        Me.lbl433.Size = New System.Drawing.Size(148, 14)
        Me.lbl433.TabIndex = 203
        Me.lbl433.Text = "Número do Registro Estadual"
        Me.lbl433.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl433.ToPane = 0
        Me.lbl433.[WithEvents] = False
        '
        'txt433
        '
        Me.txt433.Active = False
        Me.txt433.AffectsFormMode = True
        Me.txt433.BackColor = -1
        Me.txt433.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt433.DataSourceTableName = Nothing
        Me.txt433.DataSourceUID = Nothing
        Me.txt433.Description = ""
        Me.txt433.DisplayDesc = False
        Me.txt433.FontSize = -1
        Me.txt433.FromPane = 0
        Me.txt433.LenDataSource = 44
        Me.txt433.LinkTo = "lbl433"
        Me.txt433.Location = New System.Drawing.Point(527, 197)
        Me.txt433.Multiline = True
        Me.txt433.Name = "txt433"
        Me.txt433.QuebraAutomaticaLinha = False
        Me.txt433.RightJustified = False
        Me.txt433.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txt433.ShowSearchIconOnGotFocus = False
        Me.txt433.Size = New System.Drawing.Size(131, 14)
        Me.txt433.[String] = ""
        Me.txt433.SuppressZeros = False
        Me.txt433.TabIndex = 204
        Me.txt433.TabOrder = 12
        Me.txt433.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt433.ToPane = 1
        Me.txt433.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt433.Value = ""
        Me.txt433.[WithEvents] = False
        '
        'lblDaFr
        '
        Me.lblDaFr.AffectsFormMode = True
        Me.lblDaFr.Caption = "Dados do fretamento (apenas para Transporte de Pessoas)"
        Me.lblDaFr.Description = ""
        Me.lblDaFr.DisplayDesc = False
        Me.lblDaFr.FontSize = -1
        Me.lblDaFr.FromPane = 0
        Me.lblDaFr.Image = Nothing
        Me.lblDaFr.LinkTo = ""
        Me.lblDaFr.Location = New System.Drawing.Point(10, 41)
        Me.lblDaFr.Name = "lblDaFr"
        Me.lblDaFr.RightJustified = False
        Me.lblDaFr.Size = New System.Drawing.Size(550, 14)
        Me.lblDaFr.TabIndex = 205
        Me.lblDaFr.Text = "Dados do fretamento (apenas para Transporte de Pessoas)"
        Me.lblDaFr.TextStyle = CType(4, SAPbouiCOM.BoTextStyle)
        Me.lblDaFr.ToPane = 0
        Me.lblDaFr.[WithEvents] = False
        '
        'lblDaVeic
        '
        Me.lblDaVeic.AffectsFormMode = True
        Me.lblDaVeic.Caption = "Dados do veículo"
        Me.lblDaVeic.Description = ""
        Me.lblDaVeic.DisplayDesc = False
        Me.lblDaVeic.FontSize = -1
        Me.lblDaVeic.FromPane = 0
        Me.lblDaVeic.Image = Nothing
        Me.lblDaVeic.LinkTo = "txt402"
        Me.lblDaVeic.Location = New System.Drawing.Point(9, 83)
        Me.lblDaVeic.Name = "lblDaVeic"
        Me.lblDaVeic.RightJustified = False
        Me.lblDaVeic.Size = New System.Drawing.Size(161, 14)
        Me.lblDaVeic.TabIndex = 206
        Me.lblDaVeic.Text = "Dados do veículo"
        Me.lblDaVeic.TextStyle = CType(4, SAPbouiCOM.BoTextStyle)
        Me.lblDaVeic.ToPane = 0
        Me.lblDaVeic.[WithEvents] = False
        '
        'btnZVeic
        '
        Me.btnZVeic.AffectsFormMode = True
        Me.btnZVeic.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnZVeic.Caption = "Carregar Veículo e Proprietário"
        Me.btnZVeic.ChooseFromListUID = ""
        Me.btnZVeic.Description = ""
        Me.btnZVeic.DisplayDesc = False
        Me.btnZVeic.FontSize = -1
        Me.btnZVeic.FromPane = 0
        Me.btnZVeic.Image = ""
        Me.btnZVeic.LinkTo = ""
        Me.btnZVeic.Location = New System.Drawing.Point(176, 83)
        Me.btnZVeic.Name = "btnZVeic"
        Me.btnZVeic.RightJustified = False
        Me.btnZVeic.Size = New System.Drawing.Size(163, 20)
        Me.btnZVeic.TabIndex = 208
        Me.btnZVeic.Text = "Carregar Veículo e Proprietário"
        Me.btnZVeic.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnZVeic.ToPane = 0
        Me.btnZVeic.UseVisualStyleBackColor = True
        Me.btnZVeic.[WithEvents] = True
        '
        'cmb437
        '
        Me.cmb437.Active = False
        Me.cmb437.AffectsFormMode = True
        Me.cmb437.BackColor = -1
        Me.cmb437.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmb437.DataSourceTableName = Nothing
        Me.cmb437.DataSourceUID = Nothing
        Me.cmb437.Description = ""
        Me.cmb437.DisplayDesc = True
        Me.cmb437.FontSize = -1
        Me.cmb437.FromPane = 0
        Me.cmb437.LenDataSource = 1
        Me.cmb437.LinkTo = "lbl437"
        Me.cmb437.Location = New System.Drawing.Point(176, 259)
        Me.cmb437.Multiline = True
        Me.cmb437.Name = "cmb437"
        Me.cmb437.RightJustified = False
        Me.cmb437.ShowSearchIconOnGotFocus = False
        Me.cmb437.Size = New System.Drawing.Size(131, 14)
        Me.cmb437.TabIndex = 209
        Me.cmb437.TabOrder = 16
        Me.cmb437.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.cmb437.ToPane = 1
        Me.cmb437.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.cmb437.[WithEvents] = True
        '
        'AGLCTeOsFrModal
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.cmb437)
        Me.Controls.Add(Me.btnZVeic)
        Me.Controls.Add(Me.lblDaVeic)
        Me.Controls.Add(Me.lblDaFr)
        Me.Controls.Add(Me.lbl432)
        Me.Controls.Add(Me.txt432)
        Me.Controls.Add(Me.lbl433)
        Me.Controls.Add(Me.txt433)
        Me.Controls.Add(Me.lbl410)
        Me.Controls.Add(Me.cmb410)
        Me.Controls.Add(Me.lbld402)
        Me.Controls.Add(Me.txtd402)
        Me.Controls.Add(Me.txth402)
        Me.Controls.Add(Me.lbl436)
        Me.Controls.Add(Me.txt436)
        Me.Controls.Add(Me.lbl437)
        Me.Controls.Add(Me.lbl435)
        Me.Controls.Add(Me.txt435)
        Me.Controls.Add(Me.lbl434)
        Me.Controls.Add(Me.txt434)
        Me.Controls.Add(Me.lbl423)
        Me.Controls.Add(Me.txt423)
        Me.Controls.Add(Me.lblSNF)
        Me.Controls.Add(Me.lbl400)
        Me.Controls.Add(Me.txt400)
        Me.Controls.Add(Me.lbl421)
        Me.Controls.Add(Me.txt421)
        Me.Controls.Add(Me.lbl422)
        Me.Controls.Add(Me.txt422)
        Me.Controls.Add(Me.lbl431)
        Me.Controls.Add(Me.txt431)
        Me.Controls.Add(Me.lbl430)
        Me.Controls.Add(Me.txt430)
        Me.Controls.Add(Me.lbl405)
        Me.Controls.Add(Me.txt405)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeOsFrModal"
        Me.Size = New System.Drawing.Size(682, 324)
        Me.Title = "Modal Rodoviário"
        Me.[WithEvents] = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblSNF As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl400 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt400 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl421 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt421 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl422 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt422 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl431 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt431 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl430 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt430 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl405 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt405 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl423 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt423 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl435 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt435 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl434 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt434 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl436 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt436 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl437 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txth402 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtd402 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbld402 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl410 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents cmb410 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl432 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt432 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl433 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt433 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblDaFr As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblDaVeic As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnZVeic As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents cmb437 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

End Class
End Namespace
