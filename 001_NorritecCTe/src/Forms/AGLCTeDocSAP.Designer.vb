Namespace Forms
Partial Class AGLCTeDocSAP
    Inherits B1.Forms.Adapters.FormAdapter


    Friend WithEvents btnLista As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnAllSel As B1.Forms.Adapters.ButtonAdapter

    Private Sub InitializeComponent()
        btnLista = New B1.Forms.Adapters.ButtonAdapter()
        btnAllSel = New B1.Forms.Adapters.ButtonAdapter()
        ddlTpDoc = New B1.Forms.Adapters.ComboBoxAdapter()
        lblTpDoc = New B1.Forms.Adapters.StaticTextAdapter()
        txtNumNota = New B1.Forms.Adapters.EditTextAdapter()
        lblNumNota = New B1.Forms.Adapters.StaticTextAdapter()
        txtPN = New B1.Forms.Adapters.EditTextAdapter()
        lblPN = New B1.Forms.Adapters.StaticTextAdapter()
        txtSeqdoc = New B1.Forms.Adapters.EditTextAdapter()
        lblSeqDoc = New B1.Forms.Adapters.StaticTextAdapter()
        lblDtLnD = New B1.Forms.Adapters.StaticTextAdapter()
        txtDtLnD = New B1.Forms.Adapters.EditTextAdapter()
        lblDtESDe = New B1.Forms.Adapters.StaticTextAdapter()
        txtDtESDe = New B1.Forms.Adapters.EditTextAdapter()
        txtDocSap = New B1.Forms.Adapters.EditTextAdapter()
        lblDocSap = New B1.Forms.Adapters.StaticTextAdapter()
        lblModDoc = New B1.Forms.Adapters.StaticTextAdapter()
        txtSerie = New B1.Forms.Adapters.EditTextAdapter()
        lblSerie = New B1.Forms.Adapters.StaticTextAdapter()
        lblDtLnAt = New B1.Forms.Adapters.StaticTextAdapter()
        lblDtESAt = New B1.Forms.Adapters.StaticTextAdapter()
        txtDtLnAt = New B1.Forms.Adapters.EditTextAdapter()
        txtDtESAt = New B1.Forms.Adapters.EditTextAdapter()
        ddlModDoc = New B1.Forms.Adapters.ComboBoxAdapter()
        btnImp = New B1.Forms.Adapters.ButtonAdapter()
        btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        ddlFilial = New B1.Forms.Adapters.ComboBoxAdapter()
        lblFilial = New B1.Forms.Adapters.StaticTextAdapter()
        SuspendLayout()
        ' 
        ' btnLista
        ' 
        btnLista.AffectsFormMode = True
        btnLista.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnLista.Caption = "Listar"
        btnLista.ChooseFromListUID = ""
        btnLista.Description = ""
        btnLista.DisplayDesc = False
        btnLista.FontSize = -1
        btnLista.FromPane = 0
        btnLista.Image = ""
        btnLista.LinkTo = ""
        btnLista.Location = New Point(567, 8)
        btnLista.Name = "btnLista"
        btnLista.RightJustified = False
        btnLista.Size = New Size(100, 20)
        btnLista.TabIndex = 25
        btnLista.Text = "Listar"
        btnLista.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        btnLista.ToPane = 0
        btnLista.UseVisualStyleBackColor = True
        btnLista.WithEvents = True
        ' 
        ' btnAllSel
        ' 
        btnAllSel.AffectsFormMode = True
        btnAllSel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnAllSel.Caption = "Selecionar todas"
        btnAllSel.ChooseFromListUID = ""
        btnAllSel.Description = ""
        btnAllSel.DisplayDesc = False
        btnAllSel.FontSize = -1
        btnAllSel.FromPane = 0
        btnAllSel.Image = ""
        btnAllSel.LinkTo = ""
        btnAllSel.Location = New Point(567, 496)
        btnAllSel.Name = "btnAllSel"
        btnAllSel.RightJustified = False
        btnAllSel.Size = New Size(100, 20)
        btnAllSel.TabIndex = 29
        btnAllSel.Text = "Selecionar todas"
        btnAllSel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        btnAllSel.ToPane = 0
        btnAllSel.UseVisualStyleBackColor = True
        btnAllSel.WithEvents = True
        ' 
        ' ddlTpDoc
        ' 
        ddlTpDoc.Active = False
        ddlTpDoc.AffectsFormMode = True
        ddlTpDoc.BackColor = -1
        CType(ddlTpDoc, TextBoxBase).BorderStyle = BorderStyle.None
        ddlTpDoc.DataSourceTableName = Nothing
        ddlTpDoc.DataSourceUID = Nothing
        ddlTpDoc.Description = ""
        ddlTpDoc.DisplayDesc = True
        ddlTpDoc.FontSize = -1
        ddlTpDoc.FromPane = 0
        ddlTpDoc.LenDataSource = 0
        ddlTpDoc.LinkTo = "lblTpDoc"
        ddlTpDoc.Location = New Point(126, 33)
        CType(ddlTpDoc, TextBox).Multiline = True
        ddlTpDoc.Name = "ddlTpDoc"
        ddlTpDoc.RightJustified = False
        ddlTpDoc.ShowSearchIconOnGotFocus = False
        ddlTpDoc.Size = New Size(418, 15)
        ddlTpDoc.TabIndex = 51
        ddlTpDoc.TabOrder = 1
        ddlTpDoc.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        ddlTpDoc.ToPane = 0
        ddlTpDoc.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        ddlTpDoc.WithEvents = True
        ' 
        ' lblTpDoc
        ' 
        lblTpDoc.AffectsFormMode = True
        lblTpDoc.Caption = "Tipo de documento"
        lblTpDoc.Description = ""
        lblTpDoc.DisplayDesc = False
        lblTpDoc.FontSize = -1
        lblTpDoc.FromPane = 0
        lblTpDoc.Image = Nothing
        lblTpDoc.LinkTo = "ddlTpDoc"
        lblTpDoc.Location = New Point(6, 33)
        lblTpDoc.Name = "lblTpDoc"
        lblTpDoc.RightJustified = False
        lblTpDoc.Size = New Size(101, 14)
        lblTpDoc.TabIndex = 50
        lblTpDoc.Text = "Tipo de documento"
        lblTpDoc.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblTpDoc.ToPane = 0
        lblTpDoc.WithEvents = False
        ' 
        ' txtNumNota
        ' 
        txtNumNota.Active = False
        txtNumNota.AffectsFormMode = True
        txtNumNota.BackColor = -1
        txtNumNota.BorderStyle = BorderStyle.None
        txtNumNota.DataSourceTableName = Nothing
        txtNumNota.DataSourceUID = Nothing
        txtNumNota.Description = ""
        txtNumNota.DisplayDesc = False
        txtNumNota.FontSize = -1
        txtNumNota.FromPane = 0
        txtNumNota.LenDataSource = 0
        txtNumNota.LinkTo = "lblNumNota"
        txtNumNota.Location = New Point(341, 76)
        txtNumNota.Multiline = True
        txtNumNota.Name = "txtNumNota"
        txtNumNota.QuebraAutomaticaLinha = False
        txtNumNota.RightJustified = False
        txtNumNota.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtNumNota.ShowSearchIconOnGotFocus = False
        txtNumNota.Size = New Size(100, 15)
        txtNumNota.String = ""
        txtNumNota.SuppressZeros = False
        txtNumNota.TabIndex = 144
        txtNumNota.TabOrder = 6
        txtNumNota.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtNumNota.ToPane = 0
        txtNumNota.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_NUMBER
        txtNumNota.Value = ""
        txtNumNota.WithEvents = False
        ' 
        ' lblNumNota
        ' 
        lblNumNota.AffectsFormMode = True
        lblNumNota.Caption = "Número da nota"
        lblNumNota.Description = ""
        lblNumNota.DisplayDesc = False
        lblNumNota.FontSize = -1
        lblNumNota.FromPane = 0
        lblNumNota.Image = Nothing
        lblNumNota.LinkTo = "txtNumNota"
        lblNumNota.Location = New Point(234, 76)
        lblNumNota.Name = "lblNumNota"
        lblNumNota.RightJustified = False
        lblNumNota.Size = New Size(84, 15)
        lblNumNota.TabIndex = 143
        lblNumNota.Text = "Número da nota"
        lblNumNota.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblNumNota.ToPane = 0
        lblNumNota.WithEvents = False
        ' 
        ' txtPN
        ' 
        txtPN.Active = False
        txtPN.AffectsFormMode = True
        txtPN.BackColor = -1
        txtPN.BorderStyle = BorderStyle.None
        txtPN.DataSourceTableName = Nothing
        txtPN.DataSourceUID = Nothing
        txtPN.Description = ""
        txtPN.DisplayDesc = False
        txtPN.FontSize = -1
        txtPN.FromPane = 0
        txtPN.LenDataSource = 60
        txtPN.LinkTo = "lblPN"
        txtPN.Location = New Point(567, 76)
        txtPN.Multiline = True
        txtPN.Name = "txtPN"
        txtPN.QuebraAutomaticaLinha = False
        txtPN.RightJustified = False
        txtPN.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtPN.ShowSearchIconOnGotFocus = False
        txtPN.Size = New Size(100, 15)
        txtPN.String = ""
        txtPN.SuppressZeros = False
        txtPN.TabIndex = 146
        txtPN.TabOrder = 7
        txtPN.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtPN.ToPane = 1
        txtPN.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txtPN.Value = ""
        txtPN.WithEvents = False
        ' 
        ' lblPN
        ' 
        lblPN.AffectsFormMode = True
        lblPN.Caption = "Parceiro de negócios"
        lblPN.Description = ""
        lblPN.DisplayDesc = False
        lblPN.FontSize = -1
        lblPN.FromPane = 0
        lblPN.Image = Nothing
        lblPN.LinkTo = "txtPN"
        lblPN.Location = New Point(455, 76)
        lblPN.Name = "lblPN"
        lblPN.RightJustified = False
        lblPN.Size = New Size(107, 15)
        lblPN.TabIndex = 145
        lblPN.Text = "Parceiro de negócios"
        lblPN.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblPN.ToPane = 0
        lblPN.WithEvents = False
        ' 
        ' txtSeqdoc
        ' 
        txtSeqdoc.Active = False
        txtSeqdoc.AffectsFormMode = True
        txtSeqdoc.BackColor = -1
        txtSeqdoc.BorderStyle = BorderStyle.None
        txtSeqdoc.DataSourceTableName = Nothing
        txtSeqdoc.DataSourceUID = Nothing
        txtSeqdoc.Description = ""
        txtSeqdoc.DisplayDesc = False
        txtSeqdoc.FontSize = -1
        txtSeqdoc.FromPane = 0
        txtSeqdoc.LenDataSource = 0
        txtSeqdoc.LinkTo = "lblSeqDoc"
        txtSeqdoc.Location = New Point(126, 55)
        txtSeqdoc.Multiline = True
        txtSeqdoc.Name = "txtSeqdoc"
        txtSeqdoc.QuebraAutomaticaLinha = False
        txtSeqdoc.RightJustified = False
        txtSeqdoc.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtSeqdoc.ShowSearchIconOnGotFocus = False
        txtSeqdoc.Size = New Size(100, 15)
        txtSeqdoc.String = ""
        txtSeqdoc.SuppressZeros = False
        txtSeqdoc.TabIndex = 148
        txtSeqdoc.TabOrder = 2
        txtSeqdoc.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtSeqdoc.ToPane = 0
        txtSeqdoc.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txtSeqdoc.Value = ""
        txtSeqdoc.WithEvents = False
        ' 
        ' lblSeqDoc
        ' 
        lblSeqDoc.AffectsFormMode = True
        lblSeqDoc.Caption = "Sequência documento"
        lblSeqDoc.Description = ""
        lblSeqDoc.DisplayDesc = False
        lblSeqDoc.FontSize = -1
        lblSeqDoc.FromPane = 0
        lblSeqDoc.Image = Nothing
        lblSeqDoc.LinkTo = "txtSeqDoc"
        lblSeqDoc.Location = New Point(6, 55)
        lblSeqDoc.Name = "lblSeqDoc"
        lblSeqDoc.RightJustified = False
        lblSeqDoc.Size = New Size(116, 15)
        lblSeqDoc.TabIndex = 147
        lblSeqDoc.Text = "Sequência documento"
        lblSeqDoc.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblSeqDoc.ToPane = 0
        lblSeqDoc.WithEvents = False
        ' 
        ' lblDtLnD
        ' 
        lblDtLnD.AffectsFormMode = True
        lblDtLnD.Caption = "Data lançamento"
        lblDtLnD.Description = ""
        lblDtLnD.DisplayDesc = False
        lblDtLnD.FontSize = -1
        lblDtLnD.FromPane = 0
        lblDtLnD.Image = Nothing
        lblDtLnD.LinkTo = "txtDtLnD"
        lblDtLnD.Location = New Point(6, 97)
        lblDtLnD.Name = "lblDtLnD"
        lblDtLnD.RightJustified = False
        lblDtLnD.Size = New Size(94, 14)
        lblDtLnD.TabIndex = 149
        lblDtLnD.Text = "Data lançamento"
        lblDtLnD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblDtLnD.ToPane = 0
        lblDtLnD.WithEvents = False
        ' 
        ' txtDtLnD
        ' 
        txtDtLnD.Active = False
        txtDtLnD.AffectsFormMode = True
        txtDtLnD.BackColor = -1
        txtDtLnD.BorderStyle = BorderStyle.None
        txtDtLnD.DataSourceTableName = Nothing
        txtDtLnD.DataSourceUID = Nothing
        txtDtLnD.Description = ""
        txtDtLnD.DisplayDesc = False
        txtDtLnD.FontSize = -1
        txtDtLnD.FromPane = 0
        txtDtLnD.LenDataSource = 10
        txtDtLnD.LinkTo = "lblDtLnD"
        txtDtLnD.Location = New Point(126, 97)
        txtDtLnD.Multiline = True
        txtDtLnD.Name = "txtDtLnD"
        txtDtLnD.QuebraAutomaticaLinha = False
        txtDtLnD.RightJustified = False
        txtDtLnD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtDtLnD.ShowSearchIconOnGotFocus = False
        txtDtLnD.Size = New Size(85, 15)
        txtDtLnD.String = ""
        txtDtLnD.SuppressZeros = False
        txtDtLnD.TabIndex = 150
        txtDtLnD.TabOrder = 8
        txtDtLnD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtDtLnD.ToPane = 1
        txtDtLnD.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        txtDtLnD.Value = ""
        txtDtLnD.WithEvents = False
        ' 
        ' lblDtESDe
        ' 
        lblDtESDe.AffectsFormMode = True
        lblDtESDe.Caption = "Data entrada/saída"
        lblDtESDe.Description = ""
        lblDtESDe.DisplayDesc = False
        lblDtESDe.FontSize = -1
        lblDtESDe.FromPane = 0
        lblDtESDe.Image = Nothing
        lblDtESDe.LinkTo = "txtDtESDe"
        lblDtESDe.Location = New Point(344, 97)
        lblDtESDe.Name = "lblDtESDe"
        lblDtESDe.RightJustified = False
        lblDtESDe.Size = New Size(104, 14)
        lblDtESDe.TabIndex = 151
        lblDtESDe.Text = "Data entrada/saída"
        lblDtESDe.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblDtESDe.ToPane = 0
        lblDtESDe.WithEvents = False
        ' 
        ' txtDtESDe
        ' 
        txtDtESDe.Active = False
        txtDtESDe.AffectsFormMode = True
        txtDtESDe.BackColor = -1
        txtDtESDe.BorderStyle = BorderStyle.None
        txtDtESDe.DataSourceTableName = Nothing
        txtDtESDe.DataSourceUID = Nothing
        txtDtESDe.Description = ""
        txtDtESDe.DisplayDesc = False
        txtDtESDe.FontSize = -1
        txtDtESDe.FromPane = 0
        txtDtESDe.LenDataSource = 10
        txtDtESDe.LinkTo = "lblDtESDe"
        txtDtESDe.Location = New Point(454, 97)
        txtDtESDe.Multiline = True
        txtDtESDe.Name = "txtDtESDe"
        txtDtESDe.QuebraAutomaticaLinha = False
        txtDtESDe.RightJustified = False
        txtDtESDe.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtDtESDe.ShowSearchIconOnGotFocus = False
        txtDtESDe.Size = New Size(85, 15)
        txtDtESDe.String = ""
        txtDtESDe.SuppressZeros = False
        txtDtESDe.TabIndex = 152
        txtDtESDe.TabOrder = 10
        txtDtESDe.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtDtESDe.ToPane = 1
        txtDtESDe.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        txtDtESDe.Value = ""
        txtDtESDe.WithEvents = False
        ' 
        ' txtDocSap
        ' 
        txtDocSap.Active = False
        txtDocSap.AffectsFormMode = True
        txtDocSap.BackColor = -1
        txtDocSap.BorderStyle = BorderStyle.None
        txtDocSap.DataSourceTableName = Nothing
        txtDocSap.DataSourceUID = Nothing
        txtDocSap.Description = ""
        txtDocSap.DisplayDesc = False
        txtDocSap.FontSize = -1
        txtDocSap.FromPane = 0
        txtDocSap.LenDataSource = 0
        txtDocSap.LinkTo = "lblDocSap"
        txtDocSap.Location = New Point(567, 55)
        txtDocSap.Multiline = True
        txtDocSap.Name = "txtDocSap"
        txtDocSap.QuebraAutomaticaLinha = False
        txtDocSap.RightJustified = False
        txtDocSap.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtDocSap.ShowSearchIconOnGotFocus = False
        txtDocSap.Size = New Size(100, 15)
        txtDocSap.String = ""
        txtDocSap.SuppressZeros = False
        txtDocSap.TabIndex = 154
        txtDocSap.TabOrder = 4
        txtDocSap.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtDocSap.ToPane = 0
        txtDocSap.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txtDocSap.Value = ""
        txtDocSap.WithEvents = False
        ' 
        ' lblDocSap
        ' 
        lblDocSap.AffectsFormMode = True
        lblDocSap.Caption = "Número Documento"
        lblDocSap.Description = ""
        lblDocSap.DisplayDesc = False
        lblDocSap.FontSize = -1
        lblDocSap.FromPane = 0
        lblDocSap.Image = Nothing
        lblDocSap.LinkTo = "txtDocSap"
        lblDocSap.Location = New Point(455, 55)
        lblDocSap.Name = "lblDocSap"
        lblDocSap.RightJustified = False
        lblDocSap.Size = New Size(107, 15)
        lblDocSap.TabIndex = 153
        lblDocSap.Text = "Número Documento"
        lblDocSap.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblDocSap.ToPane = 0
        lblDocSap.WithEvents = False
        ' 
        ' lblModDoc
        ' 
        lblModDoc.AffectsFormMode = True
        lblModDoc.Caption = "Modelo documento"
        lblModDoc.Description = ""
        lblModDoc.DisplayDesc = False
        lblModDoc.FontSize = -1
        lblModDoc.FromPane = 0
        lblModDoc.Image = Nothing
        lblModDoc.LinkTo = "ddlModDoc"
        lblModDoc.Location = New Point(234, 55)
        lblModDoc.Name = "lblModDoc"
        lblModDoc.RightJustified = False
        lblModDoc.Size = New Size(99, 15)
        lblModDoc.TabIndex = 155
        lblModDoc.Text = "Modelo documento"
        lblModDoc.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblModDoc.ToPane = 0
        lblModDoc.WithEvents = False
        ' 
        ' txtSerie
        ' 
        txtSerie.Active = False
        txtSerie.AffectsFormMode = True
        txtSerie.BackColor = -1
        txtSerie.BorderStyle = BorderStyle.None
        txtSerie.DataSourceTableName = Nothing
        txtSerie.DataSourceUID = Nothing
        txtSerie.Description = ""
        txtSerie.DisplayDesc = False
        txtSerie.FontSize = -1
        txtSerie.FromPane = 0
        txtSerie.LenDataSource = 0
        txtSerie.LinkTo = "lblSerie"
        txtSerie.Location = New Point(126, 76)
        txtSerie.Multiline = True
        txtSerie.Name = "txtSerie"
        txtSerie.QuebraAutomaticaLinha = False
        txtSerie.RightJustified = False
        txtSerie.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtSerie.ShowSearchIconOnGotFocus = False
        txtSerie.Size = New Size(100, 15)
        txtSerie.String = ""
        txtSerie.SuppressZeros = False
        txtSerie.TabIndex = 158
        txtSerie.TabOrder = 5
        txtSerie.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtSerie.ToPane = 0
        txtSerie.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txtSerie.Value = ""
        txtSerie.WithEvents = False
        ' 
        ' lblSerie
        ' 
        lblSerie.AffectsFormMode = True
        lblSerie.Caption = "Série da nota"
        lblSerie.Description = ""
        lblSerie.DisplayDesc = False
        lblSerie.FontSize = -1
        lblSerie.FromPane = 0
        lblSerie.Image = Nothing
        lblSerie.LinkTo = "txtSerie"
        lblSerie.Location = New Point(6, 76)
        lblSerie.Name = "lblSerie"
        lblSerie.RightJustified = False
        lblSerie.Size = New Size(80, 15)
        lblSerie.TabIndex = 157
        lblSerie.Text = "Série da nota"
        lblSerie.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblSerie.ToPane = 0
        lblSerie.WithEvents = False
        ' 
        ' lblDtLnAt
        ' 
        lblDtLnAt.AffectsFormMode = True
        lblDtLnAt.Caption = "até"
        lblDtLnAt.Description = ""
        lblDtLnAt.DisplayDesc = False
        lblDtLnAt.FontSize = -1
        lblDtLnAt.FromPane = 0
        lblDtLnAt.Image = Nothing
        lblDtLnAt.LinkTo = "txtDtLnAt"
        lblDtLnAt.Location = New Point(220, 98)
        lblDtLnAt.Name = "lblDtLnAt"
        lblDtLnAt.RightJustified = False
        lblDtLnAt.Size = New Size(24, 14)
        lblDtLnAt.TabIndex = 161
        lblDtLnAt.Text = "até"
        lblDtLnAt.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblDtLnAt.ToPane = 0
        lblDtLnAt.WithEvents = False
        ' 
        ' lblDtESAt
        ' 
        lblDtESAt.AffectsFormMode = True
        lblDtESAt.Caption = "até"
        lblDtESAt.Description = ""
        lblDtESAt.DisplayDesc = False
        lblDtESAt.FontSize = -1
        lblDtESAt.FromPane = 0
        lblDtESAt.Image = Nothing
        lblDtESAt.LinkTo = "txtDtESAt"
        lblDtESAt.Location = New Point(550, 98)
        lblDtESAt.Name = "lblDtESAt"
        lblDtESAt.RightJustified = False
        lblDtESAt.Size = New Size(24, 14)
        lblDtESAt.TabIndex = 162
        lblDtESAt.Text = "até"
        lblDtESAt.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblDtESAt.ToPane = 0
        lblDtESAt.WithEvents = False
        ' 
        ' txtDtLnAt
        ' 
        txtDtLnAt.Active = False
        txtDtLnAt.AffectsFormMode = True
        txtDtLnAt.BackColor = -1
        txtDtLnAt.BorderStyle = BorderStyle.None
        txtDtLnAt.DataSourceTableName = Nothing
        txtDtLnAt.DataSourceUID = Nothing
        txtDtLnAt.Description = ""
        txtDtLnAt.DisplayDesc = True
        txtDtLnAt.FontSize = -1
        txtDtLnAt.FromPane = 0
        txtDtLnAt.LenDataSource = 10
        txtDtLnAt.LinkTo = "lblDtLnAt"
        txtDtLnAt.Location = New Point(247, 97)
        txtDtLnAt.Multiline = True
        txtDtLnAt.Name = "txtDtLnAt"
        txtDtLnAt.QuebraAutomaticaLinha = False
        txtDtLnAt.RightJustified = False
        txtDtLnAt.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtDtLnAt.ShowSearchIconOnGotFocus = False
        txtDtLnAt.Size = New Size(85, 15)
        txtDtLnAt.String = ""
        txtDtLnAt.SuppressZeros = False
        txtDtLnAt.TabIndex = 163
        txtDtLnAt.TabOrder = 9
        txtDtLnAt.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtDtLnAt.ToPane = 1
        txtDtLnAt.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        txtDtLnAt.Value = ""
        txtDtLnAt.WithEvents = False
        ' 
        ' txtDtESAt
        ' 
        txtDtESAt.Active = False
        txtDtESAt.AffectsFormMode = True
        txtDtESAt.BackColor = -1
        txtDtESAt.BorderStyle = BorderStyle.None
        txtDtESAt.DataSourceTableName = Nothing
        txtDtESAt.DataSourceUID = Nothing
        txtDtESAt.Description = ""
        txtDtESAt.DisplayDesc = False
        txtDtESAt.FontSize = -1
        txtDtESAt.FromPane = 0
        txtDtESAt.LenDataSource = 10
        txtDtESAt.LinkTo = "lblDtESAt"
        txtDtESAt.Location = New Point(582, 98)
        txtDtESAt.Multiline = True
        txtDtESAt.Name = "txtDtESAt"
        txtDtESAt.QuebraAutomaticaLinha = False
        txtDtESAt.RightJustified = False
        txtDtESAt.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtDtESAt.ShowSearchIconOnGotFocus = False
        txtDtESAt.Size = New Size(85, 15)
        txtDtESAt.String = ""
        txtDtESAt.SuppressZeros = False
        txtDtESAt.TabIndex = 164
        txtDtESAt.TabOrder = 11
        txtDtESAt.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txtDtESAt.ToPane = 1
        txtDtESAt.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        txtDtESAt.Value = ""
        txtDtESAt.WithEvents = False
        ' 
        ' ddlModDoc
        ' 
        ddlModDoc.Active = False
        ddlModDoc.AffectsFormMode = True
        ddlModDoc.BackColor = -1
        CType(ddlModDoc, TextBoxBase).BorderStyle = BorderStyle.None
        ddlModDoc.DataSourceTableName = Nothing
        ddlModDoc.DataSourceUID = Nothing
        ddlModDoc.Description = ""
        ddlModDoc.DisplayDesc = True
        ddlModDoc.FontSize = -1
        ddlModDoc.FromPane = 0
        ddlModDoc.LenDataSource = 0
        ddlModDoc.LinkTo = "lblModDoc"
        ddlModDoc.Location = New Point(341, 54)
        CType(ddlModDoc, TextBox).Multiline = True
        ddlModDoc.Name = "ddlModDoc"
        ddlModDoc.RightJustified = False
        ddlModDoc.ShowSearchIconOnGotFocus = False
        ddlModDoc.Size = New Size(100, 15)
        ddlModDoc.TabIndex = 165
        ddlModDoc.TabOrder = 3
        ddlModDoc.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        ddlModDoc.ToPane = 0
        ddlModDoc.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        ddlModDoc.WithEvents = True
        ' 
        ' btnImp
        ' 
        btnImp.AffectsFormMode = True
        btnImp.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnImp.Caption = "Importar"
        btnImp.ChooseFromListUID = ""
        btnImp.Description = ""
        btnImp.DisplayDesc = False
        btnImp.FontSize = -1
        btnImp.FromPane = 0
        btnImp.Image = ""
        btnImp.LinkTo = ""
        btnImp.Location = New Point(9, 496)
        btnImp.Name = "btnImp"
        btnImp.RightJustified = False
        btnImp.Size = New Size(100, 20)
        btnImp.TabIndex = 166
        btnImp.Text = "Importar"
        btnImp.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        btnImp.ToPane = 0
        btnImp.UseVisualStyleBackColor = True
        btnImp.WithEvents = True
        ' 
        ' btnCancel
        ' 
        btnCancel.AffectsFormMode = True
        btnCancel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnCancel.Caption = "Cancelar"
        btnCancel.ChooseFromListUID = ""
        btnCancel.Description = ""
        btnCancel.DisplayDesc = False
        btnCancel.FontSize = -1
        btnCancel.FromPane = 0
        btnCancel.Image = ""
        btnCancel.LinkTo = ""
        btnCancel.Location = New Point(114, 496)
        btnCancel.Name = "btnCancel"
        btnCancel.RightJustified = False
        btnCancel.Size = New Size(100, 20)
        btnCancel.TabIndex = 167
        btnCancel.Text = "Cancelar"
        btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        btnCancel.ToPane = 0
        btnCancel.UseVisualStyleBackColor = True
        btnCancel.WithEvents = True
        ' 
        ' ddlFilial
        ' 
        ddlFilial.Active = False
        ddlFilial.AffectsFormMode = True
        ddlFilial.BackColor = -1
        CType(ddlFilial, TextBoxBase).BorderStyle = BorderStyle.None
        ddlFilial.DataSourceTableName = Nothing
        ddlFilial.DataSourceUID = Nothing
        ddlFilial.Description = ""
        ddlFilial.DisplayDesc = True
        ddlFilial.FontSize = -1
        ddlFilial.FromPane = 0
        ddlFilial.LenDataSource = 0
        ddlFilial.LinkTo = "lblFilial"
        ddlFilial.Location = New Point(126, 12)
        CType(ddlFilial, TextBox).Multiline = True
        ddlFilial.Name = "ddlFilial"
        ddlFilial.RightJustified = False
        ddlFilial.ShowSearchIconOnGotFocus = False
        ddlFilial.Size = New Size(418, 15)
        ddlFilial.TabIndex = 169
        ddlFilial.TabOrder = 0
        ddlFilial.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        ddlFilial.ToPane = 0
        ddlFilial.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        ddlFilial.WithEvents = True
        ' 
        ' lblFilial
        ' 
        lblFilial.AffectsFormMode = True
        lblFilial.Caption = "Filial"
        lblFilial.Description = ""
        lblFilial.DisplayDesc = False
        lblFilial.FontSize = -1
        lblFilial.FromPane = 0
        lblFilial.Image = Nothing
        lblFilial.LinkTo = "ddlFilial"
        lblFilial.Location = New Point(6, 12)
        lblFilial.Name = "lblFilial"
        lblFilial.RightJustified = False
        lblFilial.Size = New Size(101, 14)
        lblFilial.TabIndex = 168
        lblFilial.Text = "Filial"
        lblFilial.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        lblFilial.ToPane = 0
        lblFilial.WithEvents = False
        ' 
        ' AGLCTeDocSAP
        ' 
        Controls.Add(ddlFilial)
        Controls.Add(lblFilial)
        Controls.Add(btnCancel)
        Controls.Add(btnImp)
        Controls.Add(ddlModDoc)
        Controls.Add(txtDtESAt)
        Controls.Add(txtDtLnAt)
        Controls.Add(lblDtESAt)
        Controls.Add(lblDtLnAt)
        Controls.Add(txtSerie)
        Controls.Add(lblSerie)
        Controls.Add(lblModDoc)
        Controls.Add(txtDocSap)
        Controls.Add(lblDocSap)
        Controls.Add(lblDtESDe)
        Controls.Add(txtDtESDe)
        Controls.Add(lblDtLnD)
        Controls.Add(txtDtLnD)
        Controls.Add(txtSeqdoc)
        Controls.Add(lblSeqDoc)
        Controls.Add(txtPN)
        Controls.Add(lblPN)
        Controls.Add(txtNumNota)
        Controls.Add(lblNumNota)
        Controls.Add(ddlTpDoc)
        Controls.Add(lblTpDoc)
        Controls.Add(btnAllSel)
        Controls.Add(btnLista)
        LocationCenter = True
        Name = "AGLCTeDocSAP"
        Size = New Size(690, 533)
        Title = "Listagem documentos SAP"
        Me.WithEvents = True
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents ddlTpDoc As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblTpDoc As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtNumNota As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblNumNota As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPN As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblPN As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtSeqdoc As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblSeqDoc As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblDtLnD As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDtLnD As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblDtESDe As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDtESDe As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtDocSap As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblDocSap As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblModDoc As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtSerie As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblSerie As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblDtLnAt As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblDtESAt As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDtLnAt As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtDtESAt As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnImp As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents ddlFilial As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblFilial As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ddlModDoc As B1.Forms.Adapters.ComboBoxAdapter
End Class
End Namespace
