Namespace Forms
Partial Public Class AGLCTeOsFrSerImp
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblVFCP = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtVFCP = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblPFCP = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPFCP = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblVPUFD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtVPUFD = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblVPUFR = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtVPUFR = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblAliqInt = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtAliqInt = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblAliqUFD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtAliqUFD = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblBCUFD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtBCUFD = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnZIMP2 = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblUFDest = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnZIMP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl290 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt290 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl291 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt291 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl292 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt292 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl293 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt293 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl294 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt294 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl295 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt295 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblOImp = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl270 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt270 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl271 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt271 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblOPS = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl250 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt250 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl251 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt251 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblCSLL = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCSLL = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblINSS = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtINSS = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblIR = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtIR = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblPIS = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPIS = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblCOF = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCOF = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnZIMP3 = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl300 = New B1.Forms.Adapters.StaticTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 443)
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
        Me.btnUP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnUP.Caption = "OK"
        Me.btnUP.ChooseFromListUID = ""
        Me.btnUP.Description = ""
        Me.btnUP.DisplayDesc = False
        Me.btnUP.FontSize = -1
        Me.btnUP.FromPane = 0
        Me.btnUP.Image = ""
        Me.btnUP.LinkTo = ""
        Me.btnUP.Location = New System.Drawing.Point(12, 443)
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
        'lblVFCP
        '
        Me.lblVFCP.AffectsFormMode = True
        Me.lblVFCP.Caption = "Valor ICMS Fundo de Combate à Pobreza UF Destino"
        Me.lblVFCP.Description = ""
        Me.lblVFCP.DisplayDesc = False
        Me.lblVFCP.FontSize = -1
        Me.lblVFCP.FromPane = 0
        Me.lblVFCP.Image = Nothing
        Me.lblVFCP.LinkTo = "txtVFCP"
        Me.lblVFCP.Location = New System.Drawing.Point(423, 323)
        Me.lblVFCP.Name = "lblVFCP"
        Me.lblVFCP.RightJustified = False
        Me.lblVFCP.Size = New System.Drawing.Size(261, 14)
        Me.lblVFCP.TabIndex = 111
        Me.lblVFCP.Text = "Valor ICMS Fundo de Combate à Pobreza UF Destino"
        Me.lblVFCP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblVFCP.ToPane = 0
        Me.lblVFCP.WithEvents = False
        '
        'txtVFCP
        '
        Me.txtVFCP.Active = False
        Me.txtVFCP.AffectsFormMode = True
        Me.txtVFCP.BackColor = -1
        Me.txtVFCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVFCP.DataSourceTableName = Nothing
        Me.txtVFCP.DataSourceUID = Nothing
        Me.txtVFCP.Description = ""
        Me.txtVFCP.DisplayDesc = False
        Me.txtVFCP.FontSize = -1
        Me.txtVFCP.FromPane = 0
        Me.txtVFCP.LenDataSource = 53
        Me.txtVFCP.LinkTo = "lblVFCP"
        Me.txtVFCP.Location = New System.Drawing.Point(690, 323)
        Me.txtVFCP.Multiline = True
        Me.txtVFCP.Name = "txtVFCP"
        Me.txtVFCP.QuebraAutomaticaLinha = False
        Me.txtVFCP.RightJustified = False
        Me.txtVFCP.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtVFCP.ShowSearchIconOnGotFocus = False
        Me.txtVFCP.Size = New System.Drawing.Size(121, 14)
        Me.txtVFCP.String = ""
        Me.txtVFCP.SuppressZeros = False
        Me.txtVFCP.TabIndex = 112
        Me.txtVFCP.TabOrder = 17
        Me.txtVFCP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtVFCP.ToPane = 1
        Me.txtVFCP.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtVFCP.Value = ""
        Me.txtVFCP.WithEvents = False
        '
        'lblPFCP
        '
        Me.lblPFCP.AffectsFormMode = True
        Me.lblPFCP.Caption = "% ICMS ao Fundo de Combate à Pobreza UF Destino"
        Me.lblPFCP.Description = ""
        Me.lblPFCP.DisplayDesc = False
        Me.lblPFCP.FontSize = -1
        Me.lblPFCP.FromPane = 0
        Me.lblPFCP.Image = Nothing
        Me.lblPFCP.LinkTo = "txtPFCP"
        Me.lblPFCP.Location = New System.Drawing.Point(423, 303)
        Me.lblPFCP.Name = "lblPFCP"
        Me.lblPFCP.RightJustified = False
        Me.lblPFCP.Size = New System.Drawing.Size(261, 14)
        Me.lblPFCP.TabIndex = 109
        Me.lblPFCP.Text = "% ICMS ao Fundo de Combate à Pobreza UF Destino"
        Me.lblPFCP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblPFCP.ToPane = 0
        Me.lblPFCP.WithEvents = False
        '
        'txtPFCP
        '
        Me.txtPFCP.Active = False
        Me.txtPFCP.AffectsFormMode = True
        Me.txtPFCP.BackColor = -1
        Me.txtPFCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPFCP.DataSourceTableName = Nothing
        Me.txtPFCP.DataSourceUID = Nothing
        Me.txtPFCP.Description = ""
        Me.txtPFCP.DisplayDesc = False
        Me.txtPFCP.FontSize = -1
        Me.txtPFCP.FromPane = 0
        Me.txtPFCP.LenDataSource = 53
        Me.txtPFCP.LinkTo = "lblPFCP"
        Me.txtPFCP.Location = New System.Drawing.Point(690, 303)
        Me.txtPFCP.Multiline = True
        Me.txtPFCP.Name = "txtPFCP"
        Me.txtPFCP.QuebraAutomaticaLinha = False
        Me.txtPFCP.RightJustified = False
        Me.txtPFCP.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPFCP.ShowSearchIconOnGotFocus = False
        Me.txtPFCP.Size = New System.Drawing.Size(121, 14)
        Me.txtPFCP.String = ""
        Me.txtPFCP.SuppressZeros = False
        Me.txtPFCP.TabIndex = 110
        Me.txtPFCP.TabOrder = 16
        Me.txtPFCP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtPFCP.ToPane = 1
        Me.txtPFCP.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtPFCP.Value = ""
        Me.txtPFCP.WithEvents = False
        '
        'lblVPUFD
        '
        Me.lblVPUFD.AffectsFormMode = True
        Me.lblVPUFD.Caption = "Valor do ICMS de partilha para a UF de destino"
        Me.lblVPUFD.Description = ""
        Me.lblVPUFD.DisplayDesc = False
        Me.lblVPUFD.FontSize = -1
        Me.lblVPUFD.FromPane = 0
        Me.lblVPUFD.Image = Nothing
        Me.lblVPUFD.LinkTo = "txtVPUFD"
        Me.lblVPUFD.Location = New System.Drawing.Point(423, 283)
        Me.lblVPUFD.Name = "lblVPUFD"
        Me.lblVPUFD.RightJustified = False
        Me.lblVPUFD.Size = New System.Drawing.Size(261, 14)
        Me.lblVPUFD.TabIndex = 107
        Me.lblVPUFD.Text = "Valor do ICMS de partilha para a UF de destino"
        Me.lblVPUFD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblVPUFD.ToPane = 0
        Me.lblVPUFD.WithEvents = False
        '
        'txtVPUFD
        '
        Me.txtVPUFD.Active = False
        Me.txtVPUFD.AffectsFormMode = True
        Me.txtVPUFD.BackColor = -1
        Me.txtVPUFD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVPUFD.DataSourceTableName = Nothing
        Me.txtVPUFD.DataSourceUID = Nothing
        Me.txtVPUFD.Description = ""
        Me.txtVPUFD.DisplayDesc = False
        Me.txtVPUFD.FontSize = -1
        Me.txtVPUFD.FromPane = 0
        Me.txtVPUFD.LenDataSource = 53
        Me.txtVPUFD.LinkTo = "lblVPUFD"
        Me.txtVPUFD.Location = New System.Drawing.Point(690, 283)
        Me.txtVPUFD.Multiline = True
        Me.txtVPUFD.Name = "txtVPUFD"
        Me.txtVPUFD.QuebraAutomaticaLinha = False
        Me.txtVPUFD.RightJustified = False
        Me.txtVPUFD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtVPUFD.ShowSearchIconOnGotFocus = False
        Me.txtVPUFD.Size = New System.Drawing.Size(121, 14)
        Me.txtVPUFD.String = ""
        Me.txtVPUFD.SuppressZeros = False
        Me.txtVPUFD.TabIndex = 108
        Me.txtVPUFD.TabOrder = 15
        Me.txtVPUFD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtVPUFD.ToPane = 1
        Me.txtVPUFD.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtVPUFD.Value = ""
        Me.txtVPUFD.WithEvents = False
        '
        'lblVPUFR
        '
        Me.lblVPUFR.AffectsFormMode = True
        Me.lblVPUFR.Caption = "Valor do ICMS de partilha para a UF remetente"
        Me.lblVPUFR.Description = ""
        Me.lblVPUFR.DisplayDesc = False
        Me.lblVPUFR.FontSize = -1
        Me.lblVPUFR.FromPane = 0
        Me.lblVPUFR.Image = Nothing
        Me.lblVPUFR.LinkTo = "txtVPUFR"
        Me.lblVPUFR.Location = New System.Drawing.Point(423, 263)
        Me.lblVPUFR.Name = "lblVPUFR"
        Me.lblVPUFR.RightJustified = False
        Me.lblVPUFR.Size = New System.Drawing.Size(261, 14)
        Me.lblVPUFR.TabIndex = 105
        Me.lblVPUFR.Text = "Valor do ICMS de partilha para a UF remetente"
        Me.lblVPUFR.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblVPUFR.ToPane = 0
        Me.lblVPUFR.WithEvents = False
        '
        'txtVPUFR
        '
        Me.txtVPUFR.Active = False
        Me.txtVPUFR.AffectsFormMode = True
        Me.txtVPUFR.BackColor = -1
        Me.txtVPUFR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVPUFR.DataSourceTableName = Nothing
        Me.txtVPUFR.DataSourceUID = Nothing
        Me.txtVPUFR.Description = ""
        Me.txtVPUFR.DisplayDesc = False
        Me.txtVPUFR.FontSize = -1
        Me.txtVPUFR.FromPane = 0
        Me.txtVPUFR.LenDataSource = 53
        Me.txtVPUFR.LinkTo = "lblVPUFR"
        Me.txtVPUFR.Location = New System.Drawing.Point(690, 263)
        Me.txtVPUFR.Multiline = True
        Me.txtVPUFR.Name = "txtVPUFR"
        Me.txtVPUFR.QuebraAutomaticaLinha = False
        Me.txtVPUFR.RightJustified = False
        Me.txtVPUFR.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtVPUFR.ShowSearchIconOnGotFocus = False
        Me.txtVPUFR.Size = New System.Drawing.Size(121, 14)
        Me.txtVPUFR.String = ""
        Me.txtVPUFR.SuppressZeros = False
        Me.txtVPUFR.TabIndex = 106
        Me.txtVPUFR.TabOrder = 14
        Me.txtVPUFR.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtVPUFR.ToPane = 1
        Me.txtVPUFR.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtVPUFR.Value = ""
        Me.txtVPUFR.WithEvents = False
        '
        'lblAliqInt
        '
        Me.lblAliqInt.AffectsFormMode = True
        Me.lblAliqInt.Caption = "Alíquota Interestadual"
        Me.lblAliqInt.Description = ""
        Me.lblAliqInt.DisplayDesc = False
        Me.lblAliqInt.FontSize = -1
        Me.lblAliqInt.FromPane = 0
        Me.lblAliqInt.Image = Nothing
        Me.lblAliqInt.LinkTo = "txtAliqInt"
        Me.lblAliqInt.Location = New System.Drawing.Point(423, 242)
        Me.lblAliqInt.Name = "lblAliqInt"
        Me.lblAliqInt.RightJustified = False
        Me.lblAliqInt.Size = New System.Drawing.Size(261, 14)
        Me.lblAliqInt.TabIndex = 102
        Me.lblAliqInt.Text = "Alíquota Interestadual"
        Me.lblAliqInt.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblAliqInt.ToPane = 0
        Me.lblAliqInt.WithEvents = False
        '
        'txtAliqInt
        '
        Me.txtAliqInt.Active = False
        Me.txtAliqInt.AffectsFormMode = True
        Me.txtAliqInt.BackColor = -1
        Me.txtAliqInt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAliqInt.DataSourceTableName = Nothing
        Me.txtAliqInt.DataSourceUID = Nothing
        Me.txtAliqInt.Description = ""
        Me.txtAliqInt.DisplayDesc = False
        Me.txtAliqInt.FontSize = -1
        Me.txtAliqInt.FromPane = 0
        Me.txtAliqInt.LenDataSource = 53
        Me.txtAliqInt.LinkTo = "lblAliqInt"
        Me.txtAliqInt.Location = New System.Drawing.Point(690, 242)
        Me.txtAliqInt.Multiline = True
        Me.txtAliqInt.Name = "txtAliqInt"
        Me.txtAliqInt.QuebraAutomaticaLinha = False
        Me.txtAliqInt.RightJustified = False
        Me.txtAliqInt.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtAliqInt.ShowSearchIconOnGotFocus = False
        Me.txtAliqInt.Size = New System.Drawing.Size(121, 14)
        Me.txtAliqInt.String = ""
        Me.txtAliqInt.SuppressZeros = False
        Me.txtAliqInt.TabIndex = 103
        Me.txtAliqInt.TabOrder = 13
        Me.txtAliqInt.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtAliqInt.ToPane = 1
        Me.txtAliqInt.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtAliqInt.Value = ""
        Me.txtAliqInt.WithEvents = False
        '
        'lblAliqUFD
        '
        Me.lblAliqUFD.AffectsFormMode = True
        Me.lblAliqUFD.Caption = "Alíquota Interna da UF de destino"
        Me.lblAliqUFD.Description = ""
        Me.lblAliqUFD.DisplayDesc = False
        Me.lblAliqUFD.FontSize = -1
        Me.lblAliqUFD.FromPane = 0
        Me.lblAliqUFD.Image = Nothing
        Me.lblAliqUFD.LinkTo = "txtAliqUFD"
        Me.lblAliqUFD.Location = New System.Drawing.Point(423, 222)
        Me.lblAliqUFD.Name = "lblAliqUFD"
        Me.lblAliqUFD.RightJustified = False
        Me.lblAliqUFD.Size = New System.Drawing.Size(261, 14)
        Me.lblAliqUFD.TabIndex = 100
        Me.lblAliqUFD.Text = "Alíquota Interna da UF de destino"
        Me.lblAliqUFD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblAliqUFD.ToPane = 0
        Me.lblAliqUFD.WithEvents = False
        '
        'txtAliqUFD
        '
        Me.txtAliqUFD.Active = False
        Me.txtAliqUFD.AffectsFormMode = True
        Me.txtAliqUFD.BackColor = -1
        Me.txtAliqUFD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAliqUFD.DataSourceTableName = Nothing
        Me.txtAliqUFD.DataSourceUID = Nothing
        Me.txtAliqUFD.Description = ""
        Me.txtAliqUFD.DisplayDesc = False
        Me.txtAliqUFD.FontSize = -1
        Me.txtAliqUFD.FromPane = 0
        Me.txtAliqUFD.LenDataSource = 53
        Me.txtAliqUFD.LinkTo = "lblAliqUFD"
        Me.txtAliqUFD.Location = New System.Drawing.Point(690, 222)
        Me.txtAliqUFD.Multiline = True
        Me.txtAliqUFD.Name = "txtAliqUFD"
        Me.txtAliqUFD.QuebraAutomaticaLinha = False
        Me.txtAliqUFD.RightJustified = False
        Me.txtAliqUFD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtAliqUFD.ShowSearchIconOnGotFocus = False
        Me.txtAliqUFD.Size = New System.Drawing.Size(121, 14)
        Me.txtAliqUFD.String = ""
        Me.txtAliqUFD.SuppressZeros = False
        Me.txtAliqUFD.TabIndex = 101
        Me.txtAliqUFD.TabOrder = 12
        Me.txtAliqUFD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtAliqUFD.ToPane = 1
        Me.txtAliqUFD.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtAliqUFD.Value = ""
        Me.txtAliqUFD.WithEvents = False
        '
        'lblBCUFD
        '
        Me.lblBCUFD.AffectsFormMode = True
        Me.lblBCUFD.Caption = "Valor da Base de Cálculo do ICMS"
        Me.lblBCUFD.Description = ""
        Me.lblBCUFD.DisplayDesc = False
        Me.lblBCUFD.FontSize = -1
        Me.lblBCUFD.FromPane = 0
        Me.lblBCUFD.Image = Nothing
        Me.lblBCUFD.LinkTo = "txtBCUFD"
        Me.lblBCUFD.Location = New System.Drawing.Point(423, 202)
        Me.lblBCUFD.Name = "lblBCUFD"
        Me.lblBCUFD.RightJustified = False
        Me.lblBCUFD.Size = New System.Drawing.Size(261, 14)
        Me.lblBCUFD.TabIndex = 98
        Me.lblBCUFD.Text = "Valor da Base de Cálculo do ICMS"
        Me.lblBCUFD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblBCUFD.ToPane = 0
        Me.lblBCUFD.WithEvents = False
        '
        'txtBCUFD
        '
        Me.txtBCUFD.Active = False
        Me.txtBCUFD.AffectsFormMode = True
        Me.txtBCUFD.BackColor = -1
        Me.txtBCUFD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBCUFD.DataSourceTableName = Nothing
        Me.txtBCUFD.DataSourceUID = Nothing
        Me.txtBCUFD.Description = ""
        Me.txtBCUFD.DisplayDesc = False
        Me.txtBCUFD.FontSize = -1
        Me.txtBCUFD.FromPane = 0
        Me.txtBCUFD.LenDataSource = 53
        Me.txtBCUFD.LinkTo = "lblBCUFD"
        Me.txtBCUFD.Location = New System.Drawing.Point(690, 202)
        Me.txtBCUFD.Multiline = True
        Me.txtBCUFD.Name = "txtBCUFD"
        Me.txtBCUFD.QuebraAutomaticaLinha = False
        Me.txtBCUFD.RightJustified = False
        Me.txtBCUFD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtBCUFD.ShowSearchIconOnGotFocus = False
        Me.txtBCUFD.Size = New System.Drawing.Size(121, 14)
        Me.txtBCUFD.String = ""
        Me.txtBCUFD.SuppressZeros = False
        Me.txtBCUFD.TabIndex = 99
        Me.txtBCUFD.TabOrder = 11
        Me.txtBCUFD.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtBCUFD.ToPane = 1
        Me.txtBCUFD.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtBCUFD.Value = ""
        Me.txtBCUFD.WithEvents = False
        '
        'btnZIMP2
        '
        Me.btnZIMP2.AffectsFormMode = True
        Me.btnZIMP2.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnZIMP2.Caption = "Obter impostos"
        Me.btnZIMP2.ChooseFromListUID = ""
        Me.btnZIMP2.Description = ""
        Me.btnZIMP2.DisplayDesc = False
        Me.btnZIMP2.FontSize = -1
        Me.btnZIMP2.FromPane = 0
        Me.btnZIMP2.Image = ""
        Me.btnZIMP2.LinkTo = ""
        Me.btnZIMP2.Location = New System.Drawing.Point(707, 171)
        Me.btnZIMP2.Name = "btnZIMP2"
        Me.btnZIMP2.RightJustified = False
        Me.btnZIMP2.Size = New System.Drawing.Size(104, 20)
        Me.btnZIMP2.TabIndex = 97
        Me.btnZIMP2.Text = "Obter impostos"
        Me.btnZIMP2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnZIMP2.ToPane = 0
        Me.btnZIMP2.UseVisualStyleBackColor = True
        Me.btnZIMP2.WithEvents = True
        '
        'lblUFDest
        '
        Me.lblUFDest.AffectsFormMode = True
        Me.lblUFDest.Caption = "ICMS UF Destino"
        Me.lblUFDest.Description = ""
        Me.lblUFDest.DisplayDesc = False
        Me.lblUFDest.FontSize = -1
        Me.lblUFDest.FromPane = 0
        Me.lblUFDest.Image = Nothing
        Me.lblUFDest.LinkTo = ""
        Me.lblUFDest.Location = New System.Drawing.Point(423, 175)
        Me.lblUFDest.Name = "lblUFDest"
        Me.lblUFDest.RightJustified = False
        Me.lblUFDest.Size = New System.Drawing.Size(200, 14)
        Me.lblUFDest.TabIndex = 96
        Me.lblUFDest.Text = "ICMS UF Destino"
        Me.lblUFDest.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblUFDest.ToPane = 0
        Me.lblUFDest.WithEvents = False
        '
        'btnZIMP
        '
        Me.btnZIMP.AffectsFormMode = True
        Me.btnZIMP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnZIMP.Caption = "Obter impostos"
        Me.btnZIMP.ChooseFromListUID = ""
        Me.btnZIMP.Description = ""
        Me.btnZIMP.DisplayDesc = False
        Me.btnZIMP.FontSize = -1
        Me.btnZIMP.FromPane = 0
        Me.btnZIMP.Image = ""
        Me.btnZIMP.LinkTo = ""
        Me.btnZIMP.Location = New System.Drawing.Point(705, 9)
        Me.btnZIMP.Name = "btnZIMP"
        Me.btnZIMP.RightJustified = False
        Me.btnZIMP.Size = New System.Drawing.Size(104, 20)
        Me.btnZIMP.TabIndex = 95
        Me.btnZIMP.Text = "Obter impostos"
        Me.btnZIMP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnZIMP.ToPane = 0
        Me.btnZIMP.UseVisualStyleBackColor = True
        Me.btnZIMP.WithEvents = True
        '
        'lbl290
        '
        Me.lbl290.AffectsFormMode = True
        Me.lbl290.Caption = "CST"
        Me.lbl290.Description = ""
        Me.lbl290.DisplayDesc = False
        Me.lbl290.FontSize = -1
        Me.lbl290.FromPane = 0
        Me.lbl290.Image = Nothing
        Me.lbl290.LinkTo = "txt290"
        Me.lbl290.Location = New System.Drawing.Point(423, 35)
        Me.lbl290.Name = "lbl290"
        Me.lbl290.RightJustified = False
        Me.lbl290.Size = New System.Drawing.Size(60, 14)
        Me.lbl290.TabIndex = 83
        Me.lbl290.Text = "CST"
        Me.lbl290.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl290.ToPane = 0
        Me.lbl290.WithEvents = False
        '
        'txt290
        '
        Me.txt290.Active = False
        Me.txt290.AffectsFormMode = True
        Me.txt290.BackColor = -1
        DirectCast(Me.txt290, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt290.DataSourceTableName = Nothing
        Me.txt290.DataSourceUID = Nothing
        Me.txt290.Description = ""
        Me.txt290.DisplayDesc = True
        Me.txt290.FontSize = -1
        Me.txt290.FromPane = 0
        Me.txt290.LenDataSource = 2
        Me.txt290.LinkTo = "lbl290"
        Me.txt290.Location = New System.Drawing.Point(489, 35)
        DirectCast(Me.txt290, System.Windows.Forms.TextBox).Multiline = True
        Me.txt290.Name = "txt290"
        Me.txt290.RightJustified = False
        Me.txt290.ShowSearchIconOnGotFocus = False
        Me.txt290.Size = New System.Drawing.Size(318, 14)
        Me.txt290.TabIndex = 84
        Me.txt290.TabOrder = 5
        Me.txt290.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt290.ToPane = 1
        Me.txt290.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt290.WithEvents = True
        '
        'lbl291
        '
        Me.lbl291.AffectsFormMode = True
        Me.lbl291.Caption = "Percentual de redução BC"
        Me.lbl291.Description = ""
        Me.lbl291.DisplayDesc = False
        Me.lbl291.FontSize = -1
        Me.lbl291.FromPane = 0
        Me.lbl291.Image = Nothing
        Me.lbl291.LinkTo = "txt291"
        Me.lbl291.Location = New System.Drawing.Point(423, 58)
        Me.lbl291.Name = "lbl291"
        Me.lbl291.RightJustified = False
        Me.lbl291.Size = New System.Drawing.Size(160, 14)
        Me.lbl291.TabIndex = 85
        Me.lbl291.Text = "Percentual de redução BC"
        Me.lbl291.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl291.ToPane = 0
        Me.lbl291.WithEvents = False
        '
        'txt291
        '
        Me.txt291.Active = False
        Me.txt291.AffectsFormMode = True
        Me.txt291.BackColor = -1
        Me.txt291.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt291.DataSourceTableName = Nothing
        Me.txt291.DataSourceUID = Nothing
        Me.txt291.Description = ""
        Me.txt291.DisplayDesc = False
        Me.txt291.FontSize = -1
        Me.txt291.FromPane = 0
        Me.txt291.LenDataSource = 53
        Me.txt291.LinkTo = "lbl291"
        Me.txt291.Location = New System.Drawing.Point(690, 57)
        Me.txt291.Multiline = True
        Me.txt291.Name = "txt291"
        Me.txt291.QuebraAutomaticaLinha = False
        Me.txt291.RightJustified = False
        Me.txt291.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt291.ShowSearchIconOnGotFocus = False
        Me.txt291.Size = New System.Drawing.Size(119, 14)
        Me.txt291.String = ""
        Me.txt291.SuppressZeros = False
        Me.txt291.TabIndex = 86
        Me.txt291.TabOrder = 6
        Me.txt291.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt291.ToPane = 1
        Me.txt291.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txt291.Value = ""
        Me.txt291.WithEvents = False
        '
        'lbl292
        '
        Me.lbl292.AffectsFormMode = True
        Me.lbl292.Caption = "Valor da BC"
        Me.lbl292.Description = ""
        Me.lbl292.DisplayDesc = False
        Me.lbl292.FontSize = -1
        Me.lbl292.FromPane = 0
        Me.lbl292.Image = Nothing
        Me.lbl292.LinkTo = "txt292"
        Me.lbl292.Location = New System.Drawing.Point(423, 78)
        Me.lbl292.Name = "lbl292"
        Me.lbl292.RightJustified = False
        Me.lbl292.Size = New System.Drawing.Size(160, 14)
        Me.lbl292.TabIndex = 87
        Me.lbl292.Text = "Valor da BC"
        Me.lbl292.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl292.ToPane = 0
        Me.lbl292.WithEvents = False
        '
        'txt292
        '
        Me.txt292.Active = False
        Me.txt292.AffectsFormMode = True
        Me.txt292.BackColor = -1
        Me.txt292.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt292.DataSourceTableName = Nothing
        Me.txt292.DataSourceUID = Nothing
        Me.txt292.Description = ""
        Me.txt292.DisplayDesc = False
        Me.txt292.FontSize = -1
        Me.txt292.FromPane = 0
        Me.txt292.LenDataSource = 53
        Me.txt292.LinkTo = "lbl292"
        Me.txt292.Location = New System.Drawing.Point(690, 77)
        Me.txt292.Multiline = True
        Me.txt292.Name = "txt292"
        Me.txt292.QuebraAutomaticaLinha = False
        Me.txt292.RightJustified = False
        Me.txt292.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt292.ShowSearchIconOnGotFocus = False
        Me.txt292.Size = New System.Drawing.Size(119, 14)
        Me.txt292.String = ""
        Me.txt292.SuppressZeros = False
        Me.txt292.TabIndex = 88
        Me.txt292.TabOrder = 7
        Me.txt292.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt292.ToPane = 1
        Me.txt292.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt292.Value = ""
        Me.txt292.WithEvents = False
        '
        'lbl293
        '
        Me.lbl293.AffectsFormMode = True
        Me.lbl293.Caption = "Alíquota"
        Me.lbl293.Description = ""
        Me.lbl293.DisplayDesc = False
        Me.lbl293.FontSize = -1
        Me.lbl293.FromPane = 0
        Me.lbl293.Image = Nothing
        Me.lbl293.LinkTo = "txt293"
        Me.lbl293.Location = New System.Drawing.Point(423, 98)
        Me.lbl293.Name = "lbl293"
        Me.lbl293.RightJustified = False
        Me.lbl293.Size = New System.Drawing.Size(160, 14)
        Me.lbl293.TabIndex = 89
        Me.lbl293.Text = "Alíquota"
        Me.lbl293.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl293.ToPane = 0
        Me.lbl293.WithEvents = False
        '
        'txt293
        '
        Me.txt293.Active = False
        Me.txt293.AffectsFormMode = True
        Me.txt293.BackColor = -1
        Me.txt293.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt293.DataSourceTableName = Nothing
        Me.txt293.DataSourceUID = Nothing
        Me.txt293.Description = ""
        Me.txt293.DisplayDesc = False
        Me.txt293.FontSize = -1
        Me.txt293.FromPane = 0
        Me.txt293.LenDataSource = 53
        Me.txt293.LinkTo = "lbl293"
        Me.txt293.Location = New System.Drawing.Point(690, 97)
        Me.txt293.Multiline = True
        Me.txt293.Name = "txt293"
        Me.txt293.QuebraAutomaticaLinha = False
        Me.txt293.RightJustified = False
        Me.txt293.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt293.ShowSearchIconOnGotFocus = False
        Me.txt293.Size = New System.Drawing.Size(119, 14)
        Me.txt293.String = ""
        Me.txt293.SuppressZeros = False
        Me.txt293.TabIndex = 90
        Me.txt293.TabOrder = 8
        Me.txt293.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt293.ToPane = 1
        Me.txt293.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txt293.Value = ""
        Me.txt293.WithEvents = False
        '
        'lbl294
        '
        Me.lbl294.AffectsFormMode = True
        Me.lbl294.Caption = "Valor do Imposto"
        Me.lbl294.Description = ""
        Me.lbl294.DisplayDesc = False
        Me.lbl294.FontSize = -1
        Me.lbl294.FromPane = 0
        Me.lbl294.Image = Nothing
        Me.lbl294.LinkTo = "txt294"
        Me.lbl294.Location = New System.Drawing.Point(423, 118)
        Me.lbl294.Name = "lbl294"
        Me.lbl294.RightJustified = False
        Me.lbl294.Size = New System.Drawing.Size(160, 14)
        Me.lbl294.TabIndex = 91
        Me.lbl294.Text = "Valor do Imposto"
        Me.lbl294.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl294.ToPane = 0
        Me.lbl294.WithEvents = False
        '
        'txt294
        '
        Me.txt294.Active = False
        Me.txt294.AffectsFormMode = True
        Me.txt294.BackColor = -1
        Me.txt294.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt294.DataSourceTableName = Nothing
        Me.txt294.DataSourceUID = Nothing
        Me.txt294.Description = ""
        Me.txt294.DisplayDesc = False
        Me.txt294.FontSize = -1
        Me.txt294.FromPane = 0
        Me.txt294.LenDataSource = 53
        Me.txt294.LinkTo = "lbl294"
        Me.txt294.Location = New System.Drawing.Point(690, 117)
        Me.txt294.Multiline = True
        Me.txt294.Name = "txt294"
        Me.txt294.QuebraAutomaticaLinha = False
        Me.txt294.RightJustified = False
        Me.txt294.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt294.ShowSearchIconOnGotFocus = False
        Me.txt294.Size = New System.Drawing.Size(119, 14)
        Me.txt294.String = ""
        Me.txt294.SuppressZeros = False
        Me.txt294.TabIndex = 92
        Me.txt294.TabOrder = 9
        Me.txt294.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt294.ToPane = 1
        Me.txt294.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt294.Value = ""
        Me.txt294.WithEvents = False
        '
        'lbl295
        '
        Me.lbl295.AffectsFormMode = True
        Me.lbl295.Caption = "Crédito Outorgado/Presumido"
        Me.lbl295.Description = ""
        Me.lbl295.DisplayDesc = False
        Me.lbl295.FontSize = -1
        Me.lbl295.FromPane = 0
        Me.lbl295.Image = Nothing
        Me.lbl295.LinkTo = "txt295"
        Me.lbl295.Location = New System.Drawing.Point(423, 138)
        Me.lbl295.Name = "lbl295"
        Me.lbl295.RightJustified = False
        Me.lbl295.Size = New System.Drawing.Size(160, 14)
        Me.lbl295.TabIndex = 93
        Me.lbl295.Text = "Crédito Outorgado/Presumido"
        Me.lbl295.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl295.ToPane = 0
        Me.lbl295.WithEvents = False
        '
        'txt295
        '
        Me.txt295.Active = False
        Me.txt295.AffectsFormMode = True
        Me.txt295.BackColor = -1
        Me.txt295.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt295.DataSourceTableName = Nothing
        Me.txt295.DataSourceUID = Nothing
        Me.txt295.Description = ""
        Me.txt295.DisplayDesc = False
        Me.txt295.FontSize = -1
        Me.txt295.FromPane = 0
        Me.txt295.LenDataSource = 53
        Me.txt295.LinkTo = "lbl295"
        Me.txt295.Location = New System.Drawing.Point(690, 137)
        Me.txt295.Multiline = True
        Me.txt295.Name = "txt295"
        Me.txt295.QuebraAutomaticaLinha = False
        Me.txt295.RightJustified = False
        Me.txt295.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt295.ShowSearchIconOnGotFocus = False
        Me.txt295.Size = New System.Drawing.Size(119, 14)
        Me.txt295.String = ""
        Me.txt295.SuppressZeros = False
        Me.txt295.TabIndex = 94
        Me.txt295.TabOrder = 10
        Me.txt295.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt295.ToPane = 1
        Me.txt295.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt295.Value = ""
        Me.txt295.WithEvents = False
        '
        'lblOImp
        '
        Me.lblOImp.AffectsFormMode = True
        Me.lblOImp.Caption = "ICMS"
        Me.lblOImp.Description = ""
        Me.lblOImp.DisplayDesc = False
        Me.lblOImp.FontSize = -1
        Me.lblOImp.FromPane = 0
        Me.lblOImp.Image = Nothing
        Me.lblOImp.LinkTo = ""
        Me.lblOImp.Location = New System.Drawing.Point(423, 15)
        Me.lblOImp.Name = "lblOImp"
        Me.lblOImp.RightJustified = False
        Me.lblOImp.Size = New System.Drawing.Size(106, 14)
        Me.lblOImp.TabIndex = 82
        Me.lblOImp.Text = "ICMS"
        Me.lblOImp.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOImp.ToPane = 0
        Me.lblOImp.WithEvents = False
        '
        'lbl270
        '
        Me.lbl270.AffectsFormMode = True
        Me.lbl270.Caption = "Valor Total dos Tributos (lei da transparência)"
        Me.lbl270.Description = ""
        Me.lbl270.DisplayDesc = False
        Me.lbl270.FontSize = -1
        Me.lbl270.FromPane = 0
        Me.lbl270.Image = Nothing
        Me.lbl270.LinkTo = "txt270"
        Me.lbl270.Location = New System.Drawing.Point(10, 57)
        Me.lbl270.Name = "lbl270"
        Me.lbl270.RightJustified = False
        Me.lbl270.Size = New System.Drawing.Size(240, 14)
        Me.lbl270.TabIndex = 78
        Me.lbl270.Text = "Valor Total dos Tributos (lei da transparência)"
        Me.lbl270.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl270.ToPane = 0
        Me.lbl270.WithEvents = False
        '
        'txt270
        '
        Me.txt270.Active = False
        Me.txt270.AffectsFormMode = True
        Me.txt270.BackColor = -1
        Me.txt270.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt270.DataSourceTableName = Nothing
        Me.txt270.DataSourceUID = Nothing
        Me.txt270.Description = ""
        Me.txt270.DisplayDesc = False
        Me.txt270.FontSize = -1
        Me.txt270.FromPane = 0
        Me.txt270.LenDataSource = 53
        Me.txt270.LinkTo = "lbl270"
        Me.txt270.Location = New System.Drawing.Point(258, 57)
        Me.txt270.Multiline = True
        Me.txt270.Name = "txt270"
        Me.txt270.QuebraAutomaticaLinha = False
        Me.txt270.RightJustified = False
        Me.txt270.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt270.ShowSearchIconOnGotFocus = False
        Me.txt270.Size = New System.Drawing.Size(137, 14)
        Me.txt270.String = ""
        Me.txt270.SuppressZeros = False
        Me.txt270.TabIndex = 79
        Me.txt270.TabOrder = 3
        Me.txt270.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt270.ToPane = 1
        Me.txt270.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt270.Value = ""
        Me.txt270.WithEvents = False
        '
        'lbl271
        '
        Me.lbl271.AffectsFormMode = True
        Me.lbl271.Caption = "Informações adicionais de interesse do Fisco"
        Me.lbl271.Description = ""
        Me.lbl271.DisplayDesc = False
        Me.lbl271.FontSize = -1
        Me.lbl271.FromPane = 0
        Me.lbl271.Image = Nothing
        Me.lbl271.LinkTo = "txt271"
        Me.lbl271.Location = New System.Drawing.Point(10, 254)
        Me.lbl271.Name = "lbl271"
        Me.lbl271.RightJustified = False
        Me.lbl271.Size = New System.Drawing.Size(385, 14)
        Me.lbl271.TabIndex = 80
        Me.lbl271.Text = "Informações adicionais de interesse do Fisco"
        Me.lbl271.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lbl271.ToPane = 0
        Me.lbl271.WithEvents = False
        '
        'txt271
        '
        Me.txt271.Active = False
        Me.txt271.AffectsFormMode = True
        Me.txt271.BackColor = -1
        Me.txt271.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt271.DataSourceTableName = Nothing
        Me.txt271.DataSourceUID = Nothing
        Me.txt271.Description = ""
        Me.txt271.DisplayDesc = False
        Me.txt271.FontSize = -1
        Me.txt271.FromPane = 0
        Me.txt271.LenDataSource = 0
        Me.txt271.LinkTo = "lbl271"
        Me.txt271.Location = New System.Drawing.Point(13, 274)
        Me.txt271.Multiline = True
        Me.txt271.Name = "txt271"
        Me.txt271.QuebraAutomaticaLinha = True
        Me.txt271.RightJustified = False
        Me.txt271.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt271.ShowSearchIconOnGotFocus = False
        Me.txt271.Size = New System.Drawing.Size(385, 63)
        Me.txt271.String = ""
        Me.txt271.SuppressZeros = False
        Me.txt271.TabIndex = 81
        Me.txt271.TabOrder = 4
        Me.txt271.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt271.ToPane = 1
        Me.txt271.TypeDataSource = CType(8, SAPbouiCOM.BoDataType)
        Me.txt271.Value = ""
        Me.txt271.WithEvents = False
        '
        'lblOPS
        '
        Me.lblOPS.AffectsFormMode = True
        Me.lblOPS.Caption = "Componentes do valor da prestação do serviço"
        Me.lblOPS.Description = ""
        Me.lblOPS.DisplayDesc = False
        Me.lblOPS.FontSize = -1
        Me.lblOPS.FromPane = 0
        Me.lblOPS.Image = Nothing
        Me.lblOPS.LinkTo = ""
        Me.lblOPS.Location = New System.Drawing.Point(10, 82)
        Me.lblOPS.Name = "lblOPS"
        Me.lblOPS.RightJustified = False
        Me.lblOPS.Size = New System.Drawing.Size(388, 14)
        Me.lblOPS.TabIndex = 77
        Me.lblOPS.Text = "Componentes do valor da prestação do serviço"
        Me.lblOPS.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOPS.ToPane = 0
        Me.lblOPS.WithEvents = False
        '
        'lbl250
        '
        Me.lbl250.AffectsFormMode = True
        Me.lbl250.Caption = "Valor Total Prestação Serviço"
        Me.lbl250.Description = ""
        Me.lbl250.DisplayDesc = False
        Me.lbl250.FontSize = -1
        Me.lbl250.FromPane = 0
        Me.lbl250.Image = Nothing
        Me.lbl250.LinkTo = "txt250"
        Me.lbl250.Location = New System.Drawing.Point(10, 15)
        Me.lbl250.Name = "lbl250"
        Me.lbl250.RightJustified = False
        Me.lbl250.Size = New System.Drawing.Size(160, 14)
        Me.lbl250.TabIndex = 73
        Me.lbl250.Text = "Valor Total Prestação Serviço"
        Me.lbl250.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl250.ToPane = 0
        Me.lbl250.WithEvents = False
        '
        'txt250
        '
        Me.txt250.Active = False
        Me.txt250.AffectsFormMode = True
        Me.txt250.BackColor = -1
        Me.txt250.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt250.DataSourceTableName = Nothing
        Me.txt250.DataSourceUID = Nothing
        Me.txt250.Description = ""
        Me.txt250.DisplayDesc = False
        Me.txt250.Enabled = False
        Me.txt250.FontSize = -1
        Me.txt250.FromPane = 0
        Me.txt250.LenDataSource = 53
        Me.txt250.LinkTo = "lbl250"
        Me.txt250.Location = New System.Drawing.Point(258, 15)
        Me.txt250.Multiline = True
        Me.txt250.Name = "txt250"
        Me.txt250.QuebraAutomaticaLinha = False
        Me.txt250.RightJustified = False
        Me.txt250.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt250.ShowSearchIconOnGotFocus = False
        Me.txt250.Size = New System.Drawing.Size(137, 14)
        Me.txt250.String = ""
        Me.txt250.SuppressZeros = False
        Me.txt250.TabIndex = 74
        Me.txt250.TabOrder = 0
        Me.txt250.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt250.ToPane = 1
        Me.txt250.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt250.Value = ""
        Me.txt250.WithEvents = False
        '
        'lbl251
        '
        Me.lbl251.AffectsFormMode = True
        Me.lbl251.Caption = "Valor a Receber"
        Me.lbl251.Description = ""
        Me.lbl251.DisplayDesc = False
        Me.lbl251.FontSize = -1
        Me.lbl251.FromPane = 0
        Me.lbl251.Image = Nothing
        Me.lbl251.LinkTo = "txt251"
        Me.lbl251.Location = New System.Drawing.Point(10, 35)
        Me.lbl251.Name = "lbl251"
        Me.lbl251.RightJustified = False
        Me.lbl251.Size = New System.Drawing.Size(160, 14)
        Me.lbl251.TabIndex = 75
        Me.lbl251.Text = "Valor a Receber"
        Me.lbl251.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl251.ToPane = 0
        Me.lbl251.WithEvents = False
        '
        'txt251
        '
        Me.txt251.Active = False
        Me.txt251.AffectsFormMode = True
        Me.txt251.BackColor = -1
        Me.txt251.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt251.DataSourceTableName = Nothing
        Me.txt251.DataSourceUID = Nothing
        Me.txt251.Description = ""
        Me.txt251.DisplayDesc = False
        Me.txt251.Enabled = False
        Me.txt251.FontSize = -1
        Me.txt251.FromPane = 0
        Me.txt251.LenDataSource = 53
        Me.txt251.LinkTo = "lbl251"
        Me.txt251.Location = New System.Drawing.Point(258, 35)
        Me.txt251.Multiline = True
        Me.txt251.Name = "txt251"
        Me.txt251.QuebraAutomaticaLinha = False
        Me.txt251.RightJustified = False
        Me.txt251.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt251.ShowSearchIconOnGotFocus = False
        Me.txt251.Size = New System.Drawing.Size(137, 14)
        Me.txt251.String = ""
        Me.txt251.SuppressZeros = False
        Me.txt251.TabIndex = 76
        Me.txt251.TabOrder = 1
        Me.txt251.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt251.ToPane = 1
        Me.txt251.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt251.Value = ""
        Me.txt251.WithEvents = False
        '
        'lblCSLL
        '
        Me.lblCSLL.AffectsFormMode = True
        Me.lblCSLL.Caption = "Valor do CSLL"
        Me.lblCSLL.Description = ""
        Me.lblCSLL.DisplayDesc = False
        Me.lblCSLL.FontSize = -1
        Me.lblCSLL.FromPane = 0
        Me.lblCSLL.Image = Nothing
        Me.lblCSLL.LinkTo = "txtCSLL"
        Me.lblCSLL.Location = New System.Drawing.Point(423, 392)
        Me.lblCSLL.Name = "lblCSLL"
        Me.lblCSLL.RightJustified = False
        Me.lblCSLL.Size = New System.Drawing.Size(261, 14)
        Me.lblCSLL.TabIndex = 115
        Me.lblCSLL.Text = "Valor do CSLL"
        Me.lblCSLL.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblCSLL.ToPane = 0
        Me.lblCSLL.WithEvents = False
        '
        'txtCSLL
        '
        Me.txtCSLL.Active = False
        Me.txtCSLL.AffectsFormMode = True
        Me.txtCSLL.BackColor = -1
        Me.txtCSLL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCSLL.DataSourceTableName = Nothing
        Me.txtCSLL.DataSourceUID = Nothing
        Me.txtCSLL.Description = ""
        Me.txtCSLL.DisplayDesc = False
        Me.txtCSLL.FontSize = -1
        Me.txtCSLL.FromPane = 0
        Me.txtCSLL.LenDataSource = 53
        Me.txtCSLL.LinkTo = "lblCSLL"
        Me.txtCSLL.Location = New System.Drawing.Point(690, 392)
        Me.txtCSLL.Multiline = True
        Me.txtCSLL.Name = "txtCSLL"
        Me.txtCSLL.QuebraAutomaticaLinha = False
        Me.txtCSLL.RightJustified = False
        Me.txtCSLL.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtCSLL.ShowSearchIconOnGotFocus = False
        Me.txtCSLL.Size = New System.Drawing.Size(121, 14)
        Me.txtCSLL.String = ""
        Me.txtCSLL.SuppressZeros = False
        Me.txtCSLL.TabIndex = 116
        Me.txtCSLL.TabOrder = 22
        Me.txtCSLL.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtCSLL.ToPane = 1
        Me.txtCSLL.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtCSLL.Value = ""
        Me.txtCSLL.WithEvents = False
        '
        'lblINSS
        '
        Me.lblINSS.AffectsFormMode = True
        Me.lblINSS.Caption = "Valor do INSS"
        Me.lblINSS.Description = ""
        Me.lblINSS.DisplayDesc = False
        Me.lblINSS.FontSize = -1
        Me.lblINSS.FromPane = 0
        Me.lblINSS.Image = Nothing
        Me.lblINSS.LinkTo = "txtINSS"
        Me.lblINSS.Location = New System.Drawing.Point(423, 372)
        Me.lblINSS.Name = "lblINSS"
        Me.lblINSS.RightJustified = False
        Me.lblINSS.Size = New System.Drawing.Size(261, 14)
        Me.lblINSS.TabIndex = 113
        Me.lblINSS.Text = "Valor do INSS"
        Me.lblINSS.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblINSS.ToPane = 0
        Me.lblINSS.WithEvents = False
        '
        'txtINSS
        '
        Me.txtINSS.Active = False
        Me.txtINSS.AffectsFormMode = True
        Me.txtINSS.BackColor = -1
        Me.txtINSS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtINSS.DataSourceTableName = Nothing
        Me.txtINSS.DataSourceUID = Nothing
        Me.txtINSS.Description = ""
        Me.txtINSS.DisplayDesc = False
        Me.txtINSS.FontSize = -1
        Me.txtINSS.FromPane = 0
        Me.txtINSS.LenDataSource = 53
        Me.txtINSS.LinkTo = "lblINSS"
        Me.txtINSS.Location = New System.Drawing.Point(690, 372)
        Me.txtINSS.Multiline = True
        Me.txtINSS.Name = "txtINSS"
        Me.txtINSS.QuebraAutomaticaLinha = False
        Me.txtINSS.RightJustified = False
        Me.txtINSS.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtINSS.ShowSearchIconOnGotFocus = False
        Me.txtINSS.Size = New System.Drawing.Size(121, 14)
        Me.txtINSS.String = ""
        Me.txtINSS.SuppressZeros = False
        Me.txtINSS.TabIndex = 114
        Me.txtINSS.TabOrder = 21
        Me.txtINSS.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtINSS.ToPane = 1
        Me.txtINSS.TypeDataSource = CType(4, SAPbouiCOM.BoDataType)
        Me.txtINSS.Value = ""
        Me.txtINSS.WithEvents = False
        '
        'lblIR
        '
        Me.lblIR.AffectsFormMode = True
        Me.lblIR.Caption = "Valor de Imposto de renda"
        Me.lblIR.Description = ""
        Me.lblIR.DisplayDesc = False
        Me.lblIR.FontSize = -1
        Me.lblIR.FromPane = 0
        Me.lblIR.Image = Nothing
        Me.lblIR.LinkTo = "txtIR"
        Me.lblIR.Location = New System.Drawing.Point(10, 414)
        Me.lblIR.Name = "lblIR"
        Me.lblIR.RightJustified = False
        Me.lblIR.Size = New System.Drawing.Size(245, 14)
        Me.lblIR.TabIndex = 121
        Me.lblIR.Text = "Valor de Imposto de renda"
        Me.lblIR.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblIR.ToPane = 0
        Me.lblIR.WithEvents = False
        '
        'txtIR
        '
        Me.txtIR.Active = False
        Me.txtIR.AffectsFormMode = True
        Me.txtIR.BackColor = -1
        Me.txtIR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIR.DataSourceTableName = Nothing
        Me.txtIR.DataSourceUID = Nothing
        Me.txtIR.Description = ""
        Me.txtIR.DisplayDesc = False
        Me.txtIR.FontSize = -1
        Me.txtIR.FromPane = 0
        Me.txtIR.LenDataSource = 53
        Me.txtIR.LinkTo = "lblIR"
        Me.txtIR.Location = New System.Drawing.Point(258, 414)
        Me.txtIR.Multiline = True
        Me.txtIR.Name = "txtIR"
        Me.txtIR.QuebraAutomaticaLinha = False
        Me.txtIR.RightJustified = False
        Me.txtIR.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtIR.ShowSearchIconOnGotFocus = False
        Me.txtIR.Size = New System.Drawing.Size(137, 14)
        Me.txtIR.String = ""
        Me.txtIR.SuppressZeros = False
        Me.txtIR.TabIndex = 122
        Me.txtIR.TabOrder = 20
        Me.txtIR.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtIR.ToPane = 1
        Me.txtIR.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txtIR.Value = ""
        Me.txtIR.WithEvents = False
        '
        'lblPIS
        '
        Me.lblPIS.AffectsFormMode = True
        Me.lblPIS.Caption = "Valor do PIS"
        Me.lblPIS.Description = ""
        Me.lblPIS.DisplayDesc = False
        Me.lblPIS.FontSize = -1
        Me.lblPIS.FromPane = 0
        Me.lblPIS.Image = Nothing
        Me.lblPIS.LinkTo = "txtPIS"
        Me.lblPIS.Location = New System.Drawing.Point(10, 372)
        Me.lblPIS.Name = "lblPIS"
        Me.lblPIS.RightJustified = False
        Me.lblPIS.Size = New System.Drawing.Size(160, 14)
        Me.lblPIS.TabIndex = 117
        Me.lblPIS.Text = "Valor do PIS"
        Me.lblPIS.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblPIS.ToPane = 0
        Me.lblPIS.WithEvents = False
        '
        'txtPIS
        '
        Me.txtPIS.Active = False
        Me.txtPIS.AffectsFormMode = True
        Me.txtPIS.BackColor = -1
        Me.txtPIS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPIS.DataSourceTableName = Nothing
        Me.txtPIS.DataSourceUID = Nothing
        Me.txtPIS.Description = ""
        Me.txtPIS.DisplayDesc = False
        Me.txtPIS.FontSize = -1
        Me.txtPIS.FromPane = 0
        Me.txtPIS.LenDataSource = 53
        Me.txtPIS.LinkTo = "lblPIS"
        Me.txtPIS.Location = New System.Drawing.Point(258, 372)
        Me.txtPIS.Multiline = True
        Me.txtPIS.Name = "txtPIS"
        Me.txtPIS.QuebraAutomaticaLinha = False
        Me.txtPIS.RightJustified = False
        Me.txtPIS.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPIS.ShowSearchIconOnGotFocus = False
        Me.txtPIS.Size = New System.Drawing.Size(137, 14)
        Me.txtPIS.String = ""
        Me.txtPIS.SuppressZeros = False
        Me.txtPIS.TabIndex = 118
        Me.txtPIS.TabOrder = 18
        Me.txtPIS.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtPIS.ToPane = 1
        Me.txtPIS.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txtPIS.Value = ""
        Me.txtPIS.WithEvents = False
        '
        'lblCOF
        '
        Me.lblCOF.AffectsFormMode = True
        Me.lblCOF.Caption = "Valor COFINS"
        Me.lblCOF.Description = ""
        Me.lblCOF.DisplayDesc = False
        Me.lblCOF.FontSize = -1
        Me.lblCOF.FromPane = 0
        Me.lblCOF.Image = Nothing
        Me.lblCOF.LinkTo = "txtCOF"
        Me.lblCOF.Location = New System.Drawing.Point(10, 392)
        Me.lblCOF.Name = "lblCOF"
        Me.lblCOF.RightJustified = False
        Me.lblCOF.Size = New System.Drawing.Size(160, 14)
        Me.lblCOF.TabIndex = 119
        Me.lblCOF.Text = "Valor COFINS"
        Me.lblCOF.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblCOF.ToPane = 0
        Me.lblCOF.WithEvents = False
        '
        'txtCOF
        '
        Me.txtCOF.Active = False
        Me.txtCOF.AffectsFormMode = True
        Me.txtCOF.BackColor = -1
        Me.txtCOF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCOF.DataSourceTableName = Nothing
        Me.txtCOF.DataSourceUID = Nothing
        Me.txtCOF.Description = ""
        Me.txtCOF.DisplayDesc = False
        Me.txtCOF.FontSize = -1
        Me.txtCOF.FromPane = 0
        Me.txtCOF.LenDataSource = 53
        Me.txtCOF.LinkTo = "lblCOF"
        Me.txtCOF.Location = New System.Drawing.Point(258, 392)
        Me.txtCOF.Multiline = True
        Me.txtCOF.Name = "txtCOF"
        Me.txtCOF.QuebraAutomaticaLinha = False
        Me.txtCOF.RightJustified = False
        Me.txtCOF.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtCOF.ShowSearchIconOnGotFocus = False
        Me.txtCOF.Size = New System.Drawing.Size(137, 14)
        Me.txtCOF.String = ""
        Me.txtCOF.SuppressZeros = False
        Me.txtCOF.TabIndex = 120
        Me.txtCOF.TabOrder = 19
        Me.txtCOF.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtCOF.ToPane = 1
        Me.txtCOF.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txtCOF.Value = ""
        Me.txtCOF.WithEvents = False
        '
        'btnZIMP3
        '
        Me.btnZIMP3.AffectsFormMode = True
        Me.btnZIMP3.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnZIMP3.Caption = "Obter impostos"
        Me.btnZIMP3.ChooseFromListUID = ""
        Me.btnZIMP3.Description = ""
        Me.btnZIMP3.DisplayDesc = False
        Me.btnZIMP3.FontSize = -1
        Me.btnZIMP3.FromPane = 0
        Me.btnZIMP3.Image = ""
        Me.btnZIMP3.LinkTo = ""
        Me.btnZIMP3.Location = New System.Drawing.Point(291, 344)
        Me.btnZIMP3.Name = "btnZIMP3"
        Me.btnZIMP3.RightJustified = False
        Me.btnZIMP3.Size = New System.Drawing.Size(104, 20)
        Me.btnZIMP3.TabIndex = 123
        Me.btnZIMP3.Text = "Obter impostos"
        Me.btnZIMP3.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnZIMP3.ToPane = 0
        Me.btnZIMP3.UseVisualStyleBackColor = True
        Me.btnZIMP3.WithEvents = True
        '
        'lbl300
        '
        Me.lbl300.AffectsFormMode = True
        Me.lbl300.Caption = "Tributos federais"
        Me.lbl300.Description = ""
        Me.lbl300.DisplayDesc = False
        Me.lbl300.FontSize = -1
        Me.lbl300.FromPane = 0
        Me.lbl300.Image = Nothing
        Me.lbl300.LinkTo = ""
        Me.lbl300.Location = New System.Drawing.Point(10, 344)
        Me.lbl300.Name = "lbl300"
        Me.lbl300.RightJustified = False
        Me.lbl300.Size = New System.Drawing.Size(245, 14)
        Me.lbl300.TabIndex = 124
        Me.lbl300.Text = "Tributos federais"
        Me.lbl300.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lbl300.ToPane = 0
        Me.lbl300.WithEvents = False
        '
        'AGLCTeOsFrSerImp
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lbl300)
        Me.Controls.Add(Me.btnZIMP3)
        Me.Controls.Add(Me.lblIR)
        Me.Controls.Add(Me.txtIR)
        Me.Controls.Add(Me.lblPIS)
        Me.Controls.Add(Me.txtPIS)
        Me.Controls.Add(Me.lblCOF)
        Me.Controls.Add(Me.txtCOF)
        Me.Controls.Add(Me.lblCSLL)
        Me.Controls.Add(Me.txtCSLL)
        Me.Controls.Add(Me.lblINSS)
        Me.Controls.Add(Me.txtINSS)
        Me.Controls.Add(Me.lblVFCP)
        Me.Controls.Add(Me.txtVFCP)
        Me.Controls.Add(Me.lblPFCP)
        Me.Controls.Add(Me.txtPFCP)
        Me.Controls.Add(Me.lblVPUFD)
        Me.Controls.Add(Me.txtVPUFD)
        Me.Controls.Add(Me.lblVPUFR)
        Me.Controls.Add(Me.txtVPUFR)
        Me.Controls.Add(Me.lblAliqInt)
        Me.Controls.Add(Me.txtAliqInt)
        Me.Controls.Add(Me.lblAliqUFD)
        Me.Controls.Add(Me.txtAliqUFD)
        Me.Controls.Add(Me.lblBCUFD)
        Me.Controls.Add(Me.txtBCUFD)
        Me.Controls.Add(Me.btnZIMP2)
        Me.Controls.Add(Me.lblUFDest)
        Me.Controls.Add(Me.btnZIMP)
        Me.Controls.Add(Me.lbl290)
        Me.Controls.Add(Me.txt290)
        Me.Controls.Add(Me.lbl291)
        Me.Controls.Add(Me.txt291)
        Me.Controls.Add(Me.lbl292)
        Me.Controls.Add(Me.txt292)
        Me.Controls.Add(Me.lbl293)
        Me.Controls.Add(Me.txt293)
        Me.Controls.Add(Me.lbl294)
        Me.Controls.Add(Me.txt294)
        Me.Controls.Add(Me.lbl295)
        Me.Controls.Add(Me.txt295)
        Me.Controls.Add(Me.lblOImp)
        Me.Controls.Add(Me.lbl270)
        Me.Controls.Add(Me.txt270)
        Me.Controls.Add(Me.lbl271)
        Me.Controls.Add(Me.txt271)
        Me.Controls.Add(Me.lblOPS)
        Me.Controls.Add(Me.lbl250)
        Me.Controls.Add(Me.txt250)
        Me.Controls.Add(Me.lbl251)
        Me.Controls.Add(Me.txt251)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeOsFrSer"
        Me.Size = New System.Drawing.Size(835, 478)
        Me.Title = "Serviços e Impostos"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
