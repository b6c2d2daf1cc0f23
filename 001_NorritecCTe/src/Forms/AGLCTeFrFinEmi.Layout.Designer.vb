Namespace Forms
Partial Public Class AGLCTeFrFinEmi
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        btnUP = New B1.Forms.Adapters.ButtonAdapter()
        fldFin = New B1.Forms.Adapters.FolderAdapter()
        tabF1 = New Windows.Forms.TabPage()
        lblONFF = New B1.Forms.Adapters.StaticTextAdapter()
        btnRemove = New B1.Forms.Adapters.ButtonAdapter()
        btnDocSAP = New B1.Forms.Adapters.ButtonAdapter()
        btnXmlNFe = New B1.Forms.Adapters.ButtonAdapter()
        lblODoc = New B1.Forms.Adapters.StaticTextAdapter()
        lblONF = New B1.Forms.Adapters.StaticTextAdapter()
        lblONFe = New B1.Forms.Adapters.StaticTextAdapter()
        lblTpDoc = New B1.Forms.Adapters.StaticTextAdapter()
        txtTpDocNf = New B1.Forms.Adapters.ComboBoxAdapter()
        tabF2 = New Windows.Forms.TabPage()
        lblCgAv = New B1.Forms.Adapters.StaticTextAdapter()
        txtCgAv = New B1.Forms.Adapters.EditTextAdapter()
        btnICarga = New B1.Forms.Adapters.ButtonAdapter()
        lblOInfQ = New B1.Forms.Adapters.StaticTextAdapter()
        lbl350 = New B1.Forms.Adapters.StaticTextAdapter()
        txt350 = New B1.Forms.Adapters.EditTextAdapter()
        lbl351 = New B1.Forms.Adapters.StaticTextAdapter()
        txt351 = New B1.Forms.Adapters.EditTextAdapter()
        lbl352 = New B1.Forms.Adapters.StaticTextAdapter()
        txt352 = New B1.Forms.Adapters.EditTextAdapter()
        tabF3 = New Windows.Forms.TabPage()
        lblOEDA = New B1.Forms.Adapters.StaticTextAdapter()
        tabF6 = New Windows.Forms.TabPage()
        lblOVec = New B1.Forms.Adapters.StaticTextAdapter()
        tabF7 = New Windows.Forms.TabPage()
        btnMSCte = New B1.Forms.Adapters.ButtonAdapter()
        lblOu2 = New B1.Forms.Adapters.StaticTextAdapter()
        lblOu1 = New B1.Forms.Adapters.StaticTextAdapter()
        lblSNF = New B1.Forms.Adapters.StaticTextAdapter()
        lbl400 = New B1.Forms.Adapters.StaticTextAdapter()
        txt400 = New B1.Forms.Adapters.EditTextAdapter()
        lbl401 = New B1.Forms.Adapters.StaticTextAdapter()
        txt401 = New B1.Forms.Adapters.EditTextAdapter()
        lbl402 = New B1.Forms.Adapters.StaticTextAdapter()
        txt402 = New B1.Forms.Adapters.EditTextAdapter()
        lbl403 = New B1.Forms.Adapters.StaticTextAdapter()
        txt403 = New B1.Forms.Adapters.EditTextAdapter()
        lbl404 = New B1.Forms.Adapters.StaticTextAdapter()
        txt404 = New B1.Forms.Adapters.EditTextAdapter()
        lbl405 = New B1.Forms.Adapters.StaticTextAdapter()
        txt405 = New B1.Forms.Adapters.EditTextAdapter()
        lbl406 = New B1.Forms.Adapters.StaticTextAdapter()
        txt406 = New B1.Forms.Adapters.EditTextAdapter()
        lbl407 = New B1.Forms.Adapters.StaticTextAdapter()
        txt407 = New B1.Forms.Adapters.EditTextAdapter()
        lbl408 = New B1.Forms.Adapters.StaticTextAdapter()
        txt408 = New B1.Forms.Adapters.EditTextAdapter()
        lbl409 = New B1.Forms.Adapters.StaticTextAdapter()
        txt409 = New B1.Forms.Adapters.EditTextAdapter()
        lbl410 = New B1.Forms.Adapters.StaticTextAdapter()
        txt410 = New B1.Forms.Adapters.EditTextAdapter()
        lbl411 = New B1.Forms.Adapters.StaticTextAdapter()
        txt411 = New B1.Forms.Adapters.EditTextAdapter()
        lbl414 = New B1.Forms.Adapters.StaticTextAdapter()
        txt414 = New B1.Forms.Adapters.ComboBoxAdapter()
        tabF8 = New Windows.Forms.TabPage()
        lbl420 = New B1.Forms.Adapters.StaticTextAdapter()
        txt420 = New B1.Forms.Adapters.EditTextAdapter()
        tabF9 = New Windows.Forms.TabPage()
        lbl421 = New B1.Forms.Adapters.StaticTextAdapter()
        txt421 = New B1.Forms.Adapters.EditTextAdapter()
        lbl422 = New B1.Forms.Adapters.StaticTextAdapter()
        txt422 = New B1.Forms.Adapters.EditTextAdapter()
        tabF4 = New Windows.Forms.TabPage()
        lblLDesc1 = New B1.Forms.Adapters.StaticTextAdapter()
        tabF5 = New Windows.Forms.TabPage()
        lblLDesc2 = New B1.Forms.Adapters.StaticTextAdapter()
        ckAltTom = New B1.Forms.Adapters.CheckBoxAdapter()
        fldFin.SuspendLayout()
        tabF1.SuspendLayout()
        tabF2.SuspendLayout()
        tabF3.SuspendLayout()
        tabF6.SuspendLayout()
        tabF7.SuspendLayout()
        tabF8.SuspendLayout()
        tabF9.SuspendLayout()
        tabF4.SuspendLayout()
        tabF5.SuspendLayout()
        SuspendLayout()
        ' 
        ' btnCancel
        ' 
        btnCancel.AffectsFormMode = True
        btnCancel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        btnCancel.Caption = "Cancelar"
        btnCancel.ChooseFromListUID = ""
        btnCancel.Description = ""
        btnCancel.DisplayDesc = False
        btnCancel.FontSize = -1
        btnCancel.FromPane = 0
        btnCancel.Image = ""
        btnCancel.LinkTo = ""
        btnCancel.Location = New Point(88, 443)
        btnCancel.Name = "btnCancel"
        btnCancel.RightJustified = False
        btnCancel.Size = New Size(75, 20)
        btnCancel.TabIndex = 13
        btnCancel.Text = "Cancelar"
        btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        btnCancel.ToPane = 0
        btnCancel.UseVisualStyleBackColor = True
        btnCancel.WithEvents = True
        ' 
        ' btnUP
        ' 
        btnUP.AffectsFormMode = True
        btnUP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        btnUP.Caption = "OK"
        btnUP.ChooseFromListUID = ""
        btnUP.Description = ""
        btnUP.DisplayDesc = False
        btnUP.FontSize = -1
        btnUP.FromPane = 0
        btnUP.Image = ""
        btnUP.LinkTo = ""
        btnUP.Location = New Point(12, 443)
        btnUP.Name = "btnUP"
        btnUP.RightJustified = False
        btnUP.Size = New Size(70, 20)
        btnUP.TabIndex = 37
        btnUP.Text = "OK"
        btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        btnUP.ToPane = 0
        btnUP.UseVisualStyleBackColor = True
        btnUP.WithEvents = True
        ' 
        ' fldFin
        ' 
        fldFin.Controls.Add(tabF1)
        fldFin.Controls.Add(tabF2)
        fldFin.Controls.Add(tabF3)
        fldFin.Controls.Add(tabF6)
        fldFin.Controls.Add(tabF7)
        fldFin.Controls.Add(tabF8)
        fldFin.Controls.Add(tabF9)
        fldFin.Controls.Add(tabF4)
        fldFin.Controls.Add(tabF5)
        fldFin.ItemSize = New Size(73, 18)
        fldFin.Location = New Point(10, 15)
        fldFin.Name = "fldFin"
        fldFin.SelectedIndex = 0
        fldFin.SelectedTabName = Nothing
        fldFin.Size = New Size(898, 418)
        fldFin.TabIndex = 105
        ' 
        ' tabF1
        ' 
        tabF1.Controls.Add(lblONFF)
        tabF1.Controls.Add(btnRemove)
        tabF1.Controls.Add(btnDocSAP)
        tabF1.Controls.Add(btnXmlNFe)
        tabF1.Controls.Add(lblODoc)
        tabF1.Controls.Add(lblONF)
        tabF1.Controls.Add(lblONFe)
        tabF1.Controls.Add(lblTpDoc)
        tabF1.Controls.Add(txtTpDocNf)
        tabF1.Location = New Point(4, 22)
        tabF1.Name = "tabF1"
        tabF1.Size = New Size(890, 392)
        tabF1.TabIndex = 9
        tabF1.Text = "Documentos fiscais"
        tabF1.UseVisualStyleBackColor = True
        ' 
        ' lblONFF
        ' 
        lblONFF.AffectsFormMode = True
        lblONFF.Caption = "Informações do pedido de emissão da Nota Fiscal Fácil"
        lblONFF.Description = ""
        lblONFF.DisplayDesc = False
        lblONFF.FontSize = -1
        lblONFF.FromPane = 0
        lblONFF.Image = Nothing
        lblONFF.LinkTo = ""
        lblONFF.Location = New Point(4, 215)
        lblONFF.Name = "lblONFF"
        lblONFF.RightJustified = False
        lblONFF.Size = New Size(285, 14)
        lblONFF.TabIndex = 154
        lblONFF.Text = "Informações do pedido de emissão da Nota Fiscal Fácil"
        lblONFF.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblONFF.ToPane = 0
        lblONFF.WithEvents = False
        ' 
        ' btnRemove
        ' 
        btnRemove.AffectsFormMode = True
        btnRemove.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        btnRemove.Caption = "Remove Selecionados"
        btnRemove.ChooseFromListUID = ""
        btnRemove.Description = ""
        btnRemove.DisplayDesc = False
        btnRemove.FontSize = -1
        btnRemove.FromPane = 0
        btnRemove.Image = ""
        btnRemove.LinkTo = ""
        btnRemove.Location = New Point(551, 6)
        btnRemove.Name = "btnRemove"
        btnRemove.RightJustified = False
        btnRemove.Size = New Size(122, 20)
        btnRemove.TabIndex = 39
        btnRemove.Text = "Remove Selecionados"
        btnRemove.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        btnRemove.ToPane = 0
        btnRemove.UseVisualStyleBackColor = True
        btnRemove.WithEvents = True
        ' 
        ' btnDocSAP
        ' 
        btnDocSAP.AffectsFormMode = True
        btnDocSAP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        btnDocSAP.Caption = "Importar Doc"
        btnDocSAP.ChooseFromListUID = ""
        btnDocSAP.Description = ""
        btnDocSAP.DisplayDesc = False
        btnDocSAP.FontSize = -1
        btnDocSAP.FromPane = 0
        btnDocSAP.Image = ""
        btnDocSAP.LinkTo = ""
        btnDocSAP.Location = New Point(446, 6)
        btnDocSAP.Name = "btnDocSAP"
        btnDocSAP.RightJustified = False
        btnDocSAP.Size = New Size(99, 20)
        btnDocSAP.TabIndex = 153
        btnDocSAP.Text = "Importar Doc"
        btnDocSAP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        btnDocSAP.ToPane = 0
        btnDocSAP.UseVisualStyleBackColor = True
        btnDocSAP.WithEvents = True
        ' 
        ' btnXmlNFe
        ' 
        btnXmlNFe.AffectsFormMode = True
        btnXmlNFe.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        btnXmlNFe.Caption = "Importar XML's"
        btnXmlNFe.ChooseFromListUID = ""
        btnXmlNFe.Description = ""
        btnXmlNFe.DisplayDesc = False
        btnXmlNFe.FontSize = -1
        btnXmlNFe.FromPane = 0
        btnXmlNFe.Image = ""
        btnXmlNFe.LinkTo = ""
        btnXmlNFe.Location = New Point(340, 6)
        btnXmlNFe.Name = "btnXmlNFe"
        btnXmlNFe.RightJustified = False
        btnXmlNFe.Size = New Size(99, 20)
        btnXmlNFe.TabIndex = 152
        btnXmlNFe.Text = "Importar XML's"
        btnXmlNFe.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        btnXmlNFe.ToPane = 0
        btnXmlNFe.UseVisualStyleBackColor = True
        btnXmlNFe.WithEvents = True
        ' 
        ' lblODoc
        ' 
        lblODoc.AffectsFormMode = True
        lblODoc.Caption = "Informações de outros documentos"
        lblODoc.Description = ""
        lblODoc.DisplayDesc = False
        lblODoc.FontSize = -1
        lblODoc.FromPane = 0
        lblODoc.Image = Nothing
        lblODoc.LinkTo = ""
        lblODoc.Location = New Point(3, 155)
        lblODoc.Name = "lblODoc"
        lblODoc.RightJustified = False
        lblODoc.Size = New Size(285, 14)
        lblODoc.TabIndex = 151
        lblODoc.Text = "Informações de outros documentos"
        lblODoc.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblODoc.ToPane = 0
        lblODoc.WithEvents = False
        ' 
        ' lblONF
        ' 
        lblONF.AffectsFormMode = True
        lblONF.Caption = "Informações de notas fiscais modelos, 01, 1A, Avulsa e 04"
        lblONF.Description = ""
        lblONF.DisplayDesc = False
        lblONF.FontSize = -1
        lblONF.FromPane = 0
        lblONF.Image = Nothing
        lblONF.LinkTo = ""
        lblONF.Location = New Point(4, 95)
        lblONF.Name = "lblONF"
        lblONF.RightJustified = False
        lblONF.Size = New Size(285, 14)
        lblONF.TabIndex = 150
        lblONF.Text = "Informações de notas fiscais modelos, 01, 1A, Avulsa e 04"
        lblONF.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblONF.ToPane = 0
        lblONF.WithEvents = False
        ' 
        ' lblONFe
        ' 
        lblONFe.AffectsFormMode = True
        lblONFe.Caption = "Informações de NF-e's"
        lblONFe.Description = ""
        lblONFe.DisplayDesc = False
        lblONFe.FontSize = -1
        lblONFe.FromPane = 0
        lblONFe.Image = Nothing
        lblONFe.LinkTo = ""
        lblONFe.Location = New Point(4, 35)
        lblONFe.Name = "lblONFe"
        lblONFe.RightJustified = False
        lblONFe.Size = New Size(130, 14)
        lblONFe.TabIndex = 149
        lblONFe.Text = "Informações de NF-e's"
        lblONFe.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblONFe.ToPane = 0
        lblONFe.WithEvents = False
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
        lblTpDoc.LinkTo = "txtTpDoc"
        lblTpDoc.Location = New Point(4, 10)
        lblTpDoc.Name = "lblTpDoc"
        lblTpDoc.RightJustified = False
        lblTpDoc.Size = New Size(160, 14)
        lblTpDoc.TabIndex = 114
        lblTpDoc.Text = "Tipo de documento"
        lblTpDoc.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lblTpDoc.ToPane = 0
        lblTpDoc.WithEvents = False
        ' 
        ' txtTpDocNf
        ' 
        txtTpDocNf.Active = False
        txtTpDocNf.AffectsFormMode = True
        txtTpDocNf.BackColor = -1
        txtTpDocNf.BorderStyle = BorderStyle.None
        txtTpDocNf.DataSourceTableName = Nothing
        txtTpDocNf.DataSourceUID = Nothing
        txtTpDocNf.Description = ""
        txtTpDocNf.DisplayDesc = True
        txtTpDocNf.FontSize = -1
        txtTpDocNf.FromPane = 0
        txtTpDocNf.LenDataSource = 1
        txtTpDocNf.LinkTo = "lblTpDoc"
        txtTpDocNf.Location = New Point(179, 10)
        txtTpDocNf.Multiline = True
        txtTpDocNf.Name = "txtTpDocNf"
        txtTpDocNf.RightJustified = False
        txtTpDocNf.ShowSearchIconOnGotFocus = False
        txtTpDocNf.Size = New Size(137, 14)
        txtTpDocNf.TabIndex = 113
        txtTpDocNf.TabOrder = 0
        txtTpDocNf.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txtTpDocNf.ToPane = 1
        txtTpDocNf.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txtTpDocNf.WithEvents = True
        ' 
        ' tabF2
        ' 
        tabF2.Controls.Add(lblCgAv)
        tabF2.Controls.Add(txtCgAv)
        tabF2.Controls.Add(btnICarga)
        tabF2.Controls.Add(lblOInfQ)
        tabF2.Controls.Add(lbl350)
        tabF2.Controls.Add(txt350)
        tabF2.Controls.Add(lbl351)
        tabF2.Controls.Add(txt351)
        tabF2.Controls.Add(lbl352)
        tabF2.Controls.Add(txt352)
        tabF2.Location = New Point(4, 22)
        tabF2.Name = "tabF2"
        tabF2.Padding = New Padding(3)
        tabF2.Size = New Size(890, 392)
        tabF2.TabIndex = 0
        tabF2.Text = "Carga"
        tabF2.UseVisualStyleBackColor = True
        ' 
        ' lblCgAv
        ' 
        lblCgAv.AffectsFormMode = True
        lblCgAv.Caption = "Valor Carga Averb."
        lblCgAv.Description = ""
        lblCgAv.DisplayDesc = False
        lblCgAv.FontSize = -1
        lblCgAv.FromPane = 0
        lblCgAv.Image = Nothing
        lblCgAv.LinkTo = "txtCgAv"
        lblCgAv.Location = New Point(539, 30)
        lblCgAv.Name = "lblCgAv"
        lblCgAv.RightJustified = False
        lblCgAv.Size = New Size(107, 14)
        lblCgAv.TabIndex = 39
        lblCgAv.Text = "Valor Carga Averb."
        lblCgAv.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lblCgAv.ToPane = 0
        lblCgAv.WithEvents = False
        ' 
        ' txtCgAv
        ' 
        txtCgAv.Active = False
        txtCgAv.AffectsFormMode = True
        txtCgAv.BackColor = -1
        txtCgAv.BorderStyle = BorderStyle.None
        txtCgAv.DataSourceTableName = Nothing
        txtCgAv.DataSourceUID = Nothing
        txtCgAv.Description = "Dever ser informado para todos os modais, com exceção para o Dutoviário."
        txtCgAv.DisplayDesc = True
        txtCgAv.FontSize = -1
        txtCgAv.FromPane = 0
        txtCgAv.LenDataSource = 53
        txtCgAv.LinkTo = "lblCgAv"
        txtCgAv.Location = New Point(652, 30)
        txtCgAv.Multiline = True
        txtCgAv.Name = "txtCgAv"
        txtCgAv.QuebraAutomaticaLinha = False
        txtCgAv.RightJustified = False
        txtCgAv.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txtCgAv.ShowSearchIconOnGotFocus = False
        txtCgAv.Size = New Size(215, 14)
        txtCgAv.String = ""
        txtCgAv.SuppressZeros = False
        txtCgAv.TabIndex = 40
        txtCgAv.TabOrder = 3
        txtCgAv.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txtCgAv.ToPane = 1
        txtCgAv.TypeDataSource = SAPbouiCOM.BoDataType.dt_PERCENT
        txtCgAv.Value = ""
        txtCgAv.WithEvents = False
        ' 
        ' btnICarga
        ' 
        btnICarga.AffectsFormMode = True
        btnICarga.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        btnICarga.Caption = "Importar Qtdes dos XMLs das NF-e's"
        btnICarga.ChooseFromListUID = ""
        btnICarga.Description = ""
        btnICarga.DisplayDesc = False
        btnICarga.FontSize = -1
        btnICarga.FromPane = 0
        btnICarga.Image = ""
        btnICarga.LinkTo = ""
        btnICarga.Location = New Point(679, 53)
        btnICarga.Name = "btnICarga"
        btnICarga.RightJustified = False
        btnICarga.Size = New Size(188, 20)
        btnICarga.TabIndex = 38
        btnICarga.Text = "Importar Qtdes dos XMLs das NF-e's"
        btnICarga.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        btnICarga.ToPane = 0
        btnICarga.UseVisualStyleBackColor = True
        btnICarga.WithEvents = True
        ' 
        ' lblOInfQ
        ' 
        lblOInfQ.AffectsFormMode = True
        lblOInfQ.Caption = "Informações de quantidades da Carga do CT-e"
        lblOInfQ.Description = ""
        lblOInfQ.DisplayDesc = False
        lblOInfQ.FontSize = -1
        lblOInfQ.FromPane = 0
        lblOInfQ.Image = Nothing
        lblOInfQ.LinkTo = ""
        lblOInfQ.Location = New Point(6, 57)
        lblOInfQ.Name = "lblOInfQ"
        lblOInfQ.RightJustified = False
        lblOInfQ.Size = New Size(640, 14)
        lblOInfQ.TabIndex = 11
        lblOInfQ.Text = "Informações de quantidades da Carga do CT-e"
        lblOInfQ.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblOInfQ.ToPane = 0
        lblOInfQ.WithEvents = False
        ' 
        ' lbl350
        ' 
        lbl350.AffectsFormMode = True
        lbl350.Caption = "Valor total da carga"
        lbl350.Description = ""
        lbl350.DisplayDesc = False
        lbl350.FontSize = -1
        lbl350.FromPane = 0
        lbl350.Image = Nothing
        lbl350.LinkTo = "txt350"
        lbl350.Location = New Point(539, 10)
        lbl350.Name = "lbl350"
        lbl350.RightJustified = False
        lbl350.Size = New Size(107, 14)
        lbl350.TabIndex = 3
        lbl350.Text = "Valor total da carga"
        lbl350.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl350.ToPane = 0
        lbl350.WithEvents = False
        ' 
        ' txt350
        ' 
        txt350.Active = False
        txt350.AffectsFormMode = True
        txt350.BackColor = -1
        txt350.BorderStyle = BorderStyle.None
        txt350.DataSourceTableName = Nothing
        txt350.DataSourceUID = Nothing
        txt350.Description = "Dever ser informado para todos os modais, com exceção para o Dutoviário."
        txt350.DisplayDesc = True
        txt350.FontSize = -1
        txt350.FromPane = 0
        txt350.LenDataSource = 53
        txt350.LinkTo = "lbl350"
        txt350.Location = New Point(652, 10)
        txt350.Multiline = True
        txt350.Name = "txt350"
        txt350.QuebraAutomaticaLinha = False
        txt350.RightJustified = False
        txt350.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt350.ShowSearchIconOnGotFocus = False
        txt350.Size = New Size(215, 14)
        txt350.String = ""
        txt350.SuppressZeros = False
        txt350.TabIndex = 4
        txt350.TabOrder = 1
        txt350.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt350.ToPane = 1
        txt350.TypeDataSource = SAPbouiCOM.BoDataType.dt_PERCENT
        txt350.Value = ""
        txt350.WithEvents = False
        ' 
        ' lbl351
        ' 
        lbl351.AffectsFormMode = True
        lbl351.Caption = "Produto predominante"
        lbl351.Description = ""
        lbl351.DisplayDesc = False
        lbl351.FontSize = -1
        lbl351.FromPane = 0
        lbl351.Image = Nothing
        lbl351.LinkTo = "txt351"
        lbl351.Location = New Point(6, 10)
        lbl351.Name = "lbl351"
        lbl351.RightJustified = False
        lbl351.Size = New Size(160, 14)
        lbl351.TabIndex = 5
        lbl351.Text = "Produto predominante"
        lbl351.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl351.ToPane = 0
        lbl351.WithEvents = False
        ' 
        ' txt351
        ' 
        txt351.Active = False
        txt351.AffectsFormMode = True
        txt351.BackColor = -1
        txt351.BorderStyle = BorderStyle.None
        txt351.DataSourceTableName = Nothing
        txt351.DataSourceUID = Nothing
        txt351.Description = "Informar a descrição do produto predominante."
        txt351.DisplayDesc = True
        txt351.FontSize = -1
        txt351.FromPane = 0
        txt351.LenDataSource = 60
        txt351.LinkTo = "lbl351"
        txt351.Location = New Point(172, 10)
        txt351.Multiline = True
        txt351.Name = "txt351"
        txt351.QuebraAutomaticaLinha = False
        txt351.RightJustified = False
        txt351.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt351.ShowSearchIconOnGotFocus = False
        txt351.Size = New Size(361, 14)
        txt351.String = ""
        txt351.SuppressZeros = False
        txt351.TabIndex = 6
        txt351.TabOrder = 0
        txt351.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt351.ToPane = 1
        txt351.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt351.Value = ""
        txt351.WithEvents = False
        ' 
        ' lbl352
        ' 
        lbl352.AffectsFormMode = True
        lbl352.Caption = "Outras características carga"
        lbl352.Description = ""
        lbl352.DisplayDesc = False
        lbl352.FontSize = -1
        lbl352.FromPane = 0
        lbl352.Image = Nothing
        lbl352.LinkTo = "txt352"
        lbl352.Location = New Point(6, 30)
        lbl352.Name = "lbl352"
        lbl352.RightJustified = False
        lbl352.Size = New Size(160, 14)
        lbl352.TabIndex = 7
        lbl352.Text = "Outras características carga"
        lbl352.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl352.ToPane = 0
        lbl352.WithEvents = False
        ' 
        ' txt352
        ' 
        txt352.Active = False
        txt352.AffectsFormMode = True
        txt352.BackColor = -1
        txt352.BorderStyle = BorderStyle.None
        txt352.DataSourceTableName = Nothing
        txt352.DataSourceUID = Nothing
        txt352.Description = """FRIA"", ""GRANEL"", ""REFRIGERADA"", ""Medidas: 12X12X12"" e etc."
        txt352.DisplayDesc = True
        txt352.FontSize = -1
        txt352.FromPane = 0
        txt352.LenDataSource = 30
        txt352.LinkTo = "lbl352"
        txt352.Location = New Point(172, 30)
        txt352.Multiline = True
        txt352.Name = "txt352"
        txt352.QuebraAutomaticaLinha = False
        txt352.RightJustified = False
        txt352.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt352.ShowSearchIconOnGotFocus = False
        txt352.Size = New Size(361, 14)
        txt352.String = ""
        txt352.SuppressZeros = False
        txt352.TabIndex = 8
        txt352.TabOrder = 2
        txt352.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt352.ToPane = 1
        txt352.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt352.Value = ""
        txt352.WithEvents = False
        ' 
        ' tabF3
        ' 
        tabF3.Controls.Add(lblOEDA)
        tabF3.Location = New Point(4, 22)
        tabF3.Name = "tabF3"
        tabF3.Padding = New Padding(3)
        tabF3.Size = New Size(890, 392)
        tabF3.TabIndex = 2
        tabF3.Text = "Doc. de Transp. Ant."
        tabF3.UseVisualStyleBackColor = True
        ' 
        ' lblOEDA
        ' 
        lblOEDA.AffectsFormMode = True
        lblOEDA.Caption = "Emissor dos documentos anteriores"
        lblOEDA.Description = ""
        lblOEDA.DisplayDesc = False
        lblOEDA.FontSize = -1
        lblOEDA.FromPane = 0
        lblOEDA.Image = Nothing
        lblOEDA.LinkTo = ""
        lblOEDA.Location = New Point(6, 15)
        lblOEDA.Name = "lblOEDA"
        lblOEDA.RightJustified = False
        lblOEDA.Size = New Size(685, 14)
        lblOEDA.TabIndex = 7
        lblOEDA.Text = "Emissor dos documentos anteriores"
        lblOEDA.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblOEDA.ToPane = 0
        lblOEDA.WithEvents = False
        ' 
        ' tabF6
        ' 
        tabF6.Controls.Add(lblOVec)
        tabF6.Location = New Point(4, 22)
        tabF6.Name = "tabF6"
        tabF6.Padding = New Padding(3)
        tabF6.Size = New Size(890, 392)
        tabF6.TabIndex = 5
        tabF6.Text = "Veículos Novos"
        tabF6.UseVisualStyleBackColor = True
        ' 
        ' lblOVec
        ' 
        lblOVec.AffectsFormMode = True
        lblOVec.Caption = "Informações dos veículos transportados"
        lblOVec.Description = ""
        lblOVec.DisplayDesc = False
        lblOVec.FontSize = -1
        lblOVec.FromPane = 0
        lblOVec.Image = Nothing
        lblOVec.LinkTo = ""
        lblOVec.Location = New Point(6, 10)
        lblOVec.Name = "lblOVec"
        lblOVec.RightJustified = False
        lblOVec.Size = New Size(840, 14)
        lblOVec.TabIndex = 10
        lblOVec.Text = "Informações dos veículos transportados"
        lblOVec.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblOVec.ToPane = 0
        lblOVec.WithEvents = False
        ' 
        ' tabF7
        ' 
        tabF7.Controls.Add(ckAltTom)
        tabF7.Controls.Add(btnMSCte)
        tabF7.Controls.Add(lblOu2)
        tabF7.Controls.Add(lblOu1)
        tabF7.Controls.Add(lblSNF)
        tabF7.Controls.Add(lbl400)
        tabF7.Controls.Add(txt400)
        tabF7.Controls.Add(lbl401)
        tabF7.Controls.Add(txt401)
        tabF7.Controls.Add(lbl402)
        tabF7.Controls.Add(txt402)
        tabF7.Controls.Add(lbl403)
        tabF7.Controls.Add(txt403)
        tabF7.Controls.Add(lbl404)
        tabF7.Controls.Add(txt404)
        tabF7.Controls.Add(lbl405)
        tabF7.Controls.Add(txt405)
        tabF7.Controls.Add(lbl406)
        tabF7.Controls.Add(txt406)
        tabF7.Controls.Add(lbl407)
        tabF7.Controls.Add(txt407)
        tabF7.Controls.Add(lbl408)
        tabF7.Controls.Add(txt408)
        tabF7.Controls.Add(lbl409)
        tabF7.Controls.Add(txt409)
        tabF7.Controls.Add(lbl410)
        tabF7.Controls.Add(txt410)
        tabF7.Controls.Add(lbl411)
        tabF7.Controls.Add(txt411)
        tabF7.Controls.Add(lbl414)
        tabF7.Controls.Add(txt414)
        tabF7.Location = New Point(4, 22)
        tabF7.Name = "tabF7"
        tabF7.Padding = New Padding(3)
        tabF7.Size = New Size(890, 392)
        tabF7.TabIndex = 6
        tabF7.Text = "CT-e de Substituição"
        tabF7.UseVisualStyleBackColor = True
        ' 
        ' btnMSCte
        ' 
        btnMSCte.AffectsFormMode = True
        btnMSCte.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Normal
        btnMSCte.Caption = "?"
        btnMSCte.ChooseFromListUID = ""
        btnMSCte.Description = ""
        btnMSCte.DisplayDesc = False
        btnMSCte.FontSize = -1
        btnMSCte.FromPane = 0
        btnMSCte.Image = ""
        btnMSCte.LinkTo = ""
        btnMSCte.Location = New Point(444, 204)
        btnMSCte.Name = "btnMSCte"
        btnMSCte.RightJustified = False
        btnMSCte.Size = New Size(26, 16)
        btnMSCte.TabIndex = 123
        btnMSCte.Text = "?"
        btnMSCte.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        btnMSCte.ToPane = 0
        btnMSCte.UseVisualStyleBackColor = True
        btnMSCte.WithEvents = True
        ' 
        ' lblOu2
        ' 
        lblOu2.AffectsFormMode = True
        lblOu2.Caption = "OU"
        lblOu2.Description = ""
        lblOu2.DisplayDesc = False
        lblOu2.FontSize = -1
        lblOu2.FromPane = 0
        lblOu2.Image = Nothing
        lblOu2.LinkTo = "txt403"
        lblOu2.Location = New Point(673, 131)
        lblOu2.Name = "lblOu2"
        lblOu2.RightJustified = False
        lblOu2.Size = New Size(24, 14)
        lblOu2.TabIndex = 43
        lblOu2.Text = "OU"
        lblOu2.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lblOu2.ToPane = 0
        lblOu2.WithEvents = False
        ' 
        ' lblOu1
        ' 
        lblOu1.AffectsFormMode = True
        lblOu1.Caption = "OU"
        lblOu1.Description = ""
        lblOu1.DisplayDesc = False
        lblOu1.FontSize = -1
        lblOu1.FromPane = 0
        lblOu1.Image = Nothing
        lblOu1.LinkTo = "txt403"
        lblOu1.Location = New Point(673, 98)
        lblOu1.Name = "lblOu1"
        lblOu1.RightJustified = False
        lblOu1.Size = New Size(24, 14)
        lblOu1.TabIndex = 42
        lblOu1.Text = "OU"
        lblOu1.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lblOu1.ToPane = 0
        lblOu1.WithEvents = False
        ' 
        ' lblSNF
        ' 
        lblSNF.AffectsFormMode = True
        lblSNF.Caption = "Informação da NF ou CT emitido pelo Tomador"
        lblSNF.Description = ""
        lblSNF.DisplayDesc = False
        lblSNF.FontSize = -1
        lblSNF.FromPane = 0
        lblSNF.Image = Nothing
        lblSNF.LinkTo = "txt402"
        lblSNF.Location = New Point(194, 141)
        lblSNF.Name = "lblSNF"
        lblSNF.RightJustified = False
        lblSNF.Size = New Size(295, 14)
        lblSNF.TabIndex = 41
        lblSNF.Text = "Informação da NF ou CT emitido pelo Tomador"
        lblSNF.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblSNF.ToPane = 0
        lblSNF.WithEvents = False
        ' 
        ' lbl400
        ' 
        lbl400.AffectsFormMode = True
        lbl400.Caption = "Chave CT-e a ser substituído"
        lbl400.Description = ""
        lbl400.DisplayDesc = False
        lbl400.FontSize = -1
        lbl400.FromPane = 0
        lbl400.Image = Nothing
        lbl400.LinkTo = "txt400"
        lbl400.Location = New Point(6, 10)
        lbl400.Name = "lbl400"
        lbl400.RightJustified = False
        lbl400.Size = New Size(185, 14)
        lbl400.TabIndex = 15
        lbl400.Text = "Chave CT-e a ser substituído"
        lbl400.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl400.ToPane = 0
        lbl400.WithEvents = False
        ' 
        ' txt400
        ' 
        txt400.Active = False
        txt400.AffectsFormMode = True
        txt400.BackColor = -1
        txt400.BorderStyle = BorderStyle.None
        txt400.DataSourceTableName = Nothing
        txt400.DataSourceUID = Nothing
        txt400.Description = ""
        txt400.DisplayDesc = False
        txt400.FontSize = -1
        txt400.FromPane = 0
        txt400.LenDataSource = 44
        txt400.LinkTo = "lbl400"
        txt400.Location = New Point(197, 10)
        txt400.Multiline = True
        txt400.Name = "txt400"
        txt400.QuebraAutomaticaLinha = False
        txt400.RightJustified = False
        txt400.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt400.ShowSearchIconOnGotFocus = False
        txt400.Size = New Size(300, 14)
        txt400.String = ""
        txt400.SuppressZeros = False
        txt400.TabIndex = 16
        txt400.TabOrder = 0
        txt400.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt400.ToPane = 1
        txt400.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt400.Value = ""
        txt400.WithEvents = False
        ' 
        ' lbl401
        ' 
        lbl401.AffectsFormMode = True
        lbl401.Caption = "Chave NF-e emitida pelo Tomador"
        lbl401.Description = ""
        lbl401.DisplayDesc = False
        lbl401.FontSize = -1
        lbl401.FromPane = 0
        lbl401.Image = Nothing
        lbl401.LinkTo = "txt401"
        lbl401.Location = New Point(194, 81)
        lbl401.Name = "lbl401"
        lbl401.RightJustified = False
        lbl401.Size = New Size(169, 14)
        lbl401.TabIndex = 17
        lbl401.Text = "Chave NF-e emitida pelo Tomador"
        lbl401.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl401.ToPane = 0
        lbl401.WithEvents = False
        ' 
        ' txt401
        ' 
        txt401.Active = False
        txt401.AffectsFormMode = True
        txt401.BackColor = -1
        txt401.BorderStyle = BorderStyle.None
        txt401.DataSourceTableName = Nothing
        txt401.DataSourceUID = Nothing
        txt401.Description = ""
        txt401.DisplayDesc = False
        txt401.FontSize = -1
        txt401.FromPane = 0
        txt401.LenDataSource = 44
        txt401.LinkTo = "lbl401"
        txt401.Location = New Point(369, 81)
        txt401.Multiline = True
        txt401.Name = "txt401"
        txt401.QuebraAutomaticaLinha = False
        txt401.RightJustified = False
        txt401.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt401.ShowSearchIconOnGotFocus = False
        txt401.Size = New Size(300, 14)
        txt401.String = ""
        txt401.SuppressZeros = False
        txt401.TabIndex = 18
        txt401.TabOrder = 3
        txt401.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt401.ToPane = 1
        txt401.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt401.Value = ""
        txt401.WithEvents = False
        ' 
        ' lbl402
        ' 
        lbl402.AffectsFormMode = True
        lbl402.Caption = "Chave CT-e emitido pelo Tomador"
        lbl402.Description = ""
        lbl402.DisplayDesc = False
        lbl402.FontSize = -1
        lbl402.FromPane = 0
        lbl402.Image = Nothing
        lbl402.LinkTo = "txt402"
        lbl402.Location = New Point(194, 112)
        lbl402.Name = "lbl402"
        lbl402.RightJustified = False
        lbl402.Size = New Size(169, 14)
        lbl402.TabIndex = 19
        lbl402.Text = "Chave CT-e emitido pelo Tomador"
        lbl402.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl402.ToPane = 0
        lbl402.WithEvents = False
        ' 
        ' txt402
        ' 
        txt402.Active = False
        txt402.AffectsFormMode = True
        txt402.BackColor = -1
        txt402.BorderStyle = BorderStyle.None
        txt402.DataSourceTableName = Nothing
        txt402.DataSourceUID = Nothing
        txt402.Description = ""
        txt402.DisplayDesc = False
        txt402.FontSize = -1
        txt402.FromPane = 0
        txt402.LenDataSource = 44
        txt402.LinkTo = "lbl402"
        txt402.Location = New Point(369, 112)
        txt402.Multiline = True
        txt402.Name = "txt402"
        txt402.QuebraAutomaticaLinha = False
        txt402.RightJustified = False
        txt402.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt402.ShowSearchIconOnGotFocus = False
        txt402.Size = New Size(300, 14)
        txt402.String = ""
        txt402.SuppressZeros = False
        txt402.TabIndex = 20
        txt402.TabOrder = 4
        txt402.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt402.ToPane = 1
        txt402.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt402.Value = ""
        txt402.WithEvents = False
        ' 
        ' lbl403
        ' 
        lbl403.AffectsFormMode = True
        lbl403.Caption = "CNPJ"
        lbl403.Description = ""
        lbl403.DisplayDesc = False
        lbl403.FontSize = -1
        lbl403.FromPane = 0
        lbl403.Image = Nothing
        lbl403.LinkTo = "txt403"
        lbl403.Location = New Point(194, 166)
        lbl403.Name = "lbl403"
        lbl403.RightJustified = False
        lbl403.Size = New Size(160, 14)
        lbl403.TabIndex = 21
        lbl403.Text = "CNPJ"
        lbl403.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl403.ToPane = 0
        lbl403.WithEvents = False
        ' 
        ' txt403
        ' 
        txt403.Active = False
        txt403.AffectsFormMode = True
        txt403.BackColor = -1
        txt403.BorderStyle = BorderStyle.None
        txt403.DataSourceTableName = Nothing
        txt403.DataSourceUID = Nothing
        txt403.Description = ""
        txt403.DisplayDesc = False
        txt403.FontSize = -1
        txt403.FromPane = 0
        txt403.LenDataSource = 14
        txt403.LinkTo = "lbl403"
        txt403.Location = New Point(369, 166)
        txt403.Multiline = True
        txt403.Name = "txt403"
        txt403.QuebraAutomaticaLinha = False
        txt403.RightJustified = False
        txt403.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt403.ShowSearchIconOnGotFocus = False
        txt403.Size = New Size(120, 14)
        txt403.String = ""
        txt403.SuppressZeros = False
        txt403.TabIndex = 22
        txt403.TabOrder = 5
        txt403.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt403.ToPane = 1
        txt403.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt403.Value = ""
        txt403.WithEvents = False
        ' 
        ' lbl404
        ' 
        lbl404.AffectsFormMode = True
        lbl404.Caption = "CPF"
        lbl404.Description = ""
        lbl404.DisplayDesc = False
        lbl404.FontSize = -1
        lbl404.FromPane = 0
        lbl404.Image = Nothing
        lbl404.LinkTo = "txt404"
        lbl404.Location = New Point(194, 186)
        lbl404.Name = "lbl404"
        lbl404.RightJustified = False
        lbl404.Size = New Size(160, 14)
        lbl404.TabIndex = 23
        lbl404.Text = "CPF"
        lbl404.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl404.ToPane = 0
        lbl404.WithEvents = False
        ' 
        ' txt404
        ' 
        txt404.Active = False
        txt404.AffectsFormMode = True
        txt404.BackColor = -1
        txt404.BorderStyle = BorderStyle.None
        txt404.DataSourceTableName = Nothing
        txt404.DataSourceUID = Nothing
        txt404.Description = ""
        txt404.DisplayDesc = False
        txt404.FontSize = -1
        txt404.FromPane = 0
        txt404.LenDataSource = 11
        txt404.LinkTo = "lbl404"
        txt404.Location = New Point(369, 186)
        txt404.Multiline = True
        txt404.Name = "txt404"
        txt404.QuebraAutomaticaLinha = False
        txt404.RightJustified = False
        txt404.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt404.ShowSearchIconOnGotFocus = False
        txt404.Size = New Size(120, 14)
        txt404.String = ""
        txt404.SuppressZeros = False
        txt404.TabIndex = 24
        txt404.TabOrder = 6
        txt404.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt404.ToPane = 1
        txt404.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt404.Value = ""
        txt404.WithEvents = False
        ' 
        ' lbl405
        ' 
        lbl405.AffectsFormMode = True
        lbl405.Caption = "Modelo do Documento Fiscal"
        lbl405.Description = ""
        lbl405.DisplayDesc = False
        lbl405.FontSize = -1
        lbl405.FromPane = 0
        lbl405.Image = Nothing
        lbl405.LinkTo = "txt405"
        lbl405.Location = New Point(194, 206)
        lbl405.Name = "lbl405"
        lbl405.RightJustified = False
        lbl405.Size = New Size(160, 14)
        lbl405.TabIndex = 25
        lbl405.Text = "Modelo do Documento Fiscal"
        lbl405.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl405.ToPane = 0
        lbl405.WithEvents = False
        ' 
        ' txt405
        ' 
        txt405.Active = False
        txt405.AffectsFormMode = True
        txt405.BackColor = -1
        txt405.BorderStyle = BorderStyle.None
        txt405.DataSourceTableName = Nothing
        txt405.DataSourceUID = Nothing
        txt405.Description = ""
        txt405.DisplayDesc = False
        txt405.FontSize = -1
        txt405.FromPane = 0
        txt405.LenDataSource = 2
        txt405.LinkTo = "lbl405"
        txt405.Location = New Point(369, 206)
        txt405.Multiline = True
        txt405.Name = "txt405"
        txt405.QuebraAutomaticaLinha = False
        txt405.RightJustified = False
        txt405.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt405.ShowSearchIconOnGotFocus = False
        txt405.Size = New Size(69, 14)
        txt405.String = ""
        txt405.SuppressZeros = False
        txt405.TabIndex = 26
        txt405.TabOrder = 7
        txt405.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt405.ToPane = 1
        txt405.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt405.Value = ""
        txt405.WithEvents = False
        ' 
        ' lbl406
        ' 
        lbl406.AffectsFormMode = True
        lbl406.Caption = "Série do documento fiscal"
        lbl406.Description = ""
        lbl406.DisplayDesc = False
        lbl406.FontSize = -1
        lbl406.FromPane = 0
        lbl406.Image = Nothing
        lbl406.LinkTo = "txt406"
        lbl406.Location = New Point(194, 226)
        lbl406.Name = "lbl406"
        lbl406.RightJustified = False
        lbl406.Size = New Size(160, 14)
        lbl406.TabIndex = 28
        lbl406.Text = "Série do documento fiscal"
        lbl406.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl406.ToPane = 0
        lbl406.WithEvents = False
        ' 
        ' txt406
        ' 
        txt406.Active = False
        txt406.AffectsFormMode = True
        txt406.BackColor = -1
        txt406.BorderStyle = BorderStyle.None
        txt406.DataSourceTableName = Nothing
        txt406.DataSourceUID = Nothing
        txt406.Description = ""
        txt406.DisplayDesc = False
        txt406.FontSize = -1
        txt406.FromPane = 0
        txt406.LenDataSource = 3
        txt406.LinkTo = "lbl406"
        txt406.Location = New Point(369, 226)
        txt406.Multiline = True
        txt406.Name = "txt406"
        txt406.QuebraAutomaticaLinha = False
        txt406.RightJustified = False
        txt406.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt406.ShowSearchIconOnGotFocus = False
        txt406.Size = New Size(69, 14)
        txt406.String = ""
        txt406.SuppressZeros = False
        txt406.TabIndex = 27
        txt406.TabOrder = 8
        txt406.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt406.ToPane = 1
        txt406.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt406.Value = ""
        txt406.WithEvents = False
        ' 
        ' lbl407
        ' 
        lbl407.AffectsFormMode = True
        lbl407.Caption = "Subsérie do documento fiscal"
        lbl407.Description = ""
        lbl407.DisplayDesc = False
        lbl407.FontSize = -1
        lbl407.FromPane = 0
        lbl407.Image = Nothing
        lbl407.LinkTo = "txt407"
        lbl407.Location = New Point(194, 246)
        lbl407.Name = "lbl407"
        lbl407.RightJustified = False
        lbl407.Size = New Size(160, 14)
        lbl407.TabIndex = 29
        lbl407.Text = "Subsérie do documento fiscal"
        lbl407.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl407.ToPane = 0
        lbl407.WithEvents = False
        ' 
        ' txt407
        ' 
        txt407.Active = False
        txt407.AffectsFormMode = True
        txt407.BackColor = -1
        txt407.BorderStyle = BorderStyle.None
        txt407.DataSourceTableName = Nothing
        txt407.DataSourceUID = Nothing
        txt407.Description = ""
        txt407.DisplayDesc = False
        txt407.FontSize = -1
        txt407.FromPane = 0
        txt407.LenDataSource = 3
        txt407.LinkTo = "lbl407"
        txt407.Location = New Point(369, 246)
        txt407.Multiline = True
        txt407.Name = "txt407"
        txt407.QuebraAutomaticaLinha = False
        txt407.RightJustified = False
        txt407.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt407.ShowSearchIconOnGotFocus = False
        txt407.Size = New Size(69, 14)
        txt407.String = ""
        txt407.SuppressZeros = False
        txt407.TabIndex = 30
        txt407.TabOrder = 9
        txt407.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt407.ToPane = 1
        txt407.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt407.Value = ""
        txt407.WithEvents = False
        ' 
        ' lbl408
        ' 
        lbl408.AffectsFormMode = True
        lbl408.Caption = "Número do documento fiscal"
        lbl408.Description = ""
        lbl408.DisplayDesc = False
        lbl408.FontSize = -1
        lbl408.FromPane = 0
        lbl408.Image = Nothing
        lbl408.LinkTo = "txt408"
        lbl408.Location = New Point(194, 266)
        lbl408.Name = "lbl408"
        lbl408.RightJustified = False
        lbl408.Size = New Size(160, 14)
        lbl408.TabIndex = 31
        lbl408.Text = "Número do documento fiscal"
        lbl408.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl408.ToPane = 0
        lbl408.WithEvents = False
        ' 
        ' txt408
        ' 
        txt408.Active = False
        txt408.AffectsFormMode = True
        txt408.BackColor = -1
        txt408.BorderStyle = BorderStyle.None
        txt408.DataSourceTableName = Nothing
        txt408.DataSourceUID = Nothing
        txt408.Description = ""
        txt408.DisplayDesc = False
        txt408.FontSize = -1
        txt408.FromPane = 0
        txt408.LenDataSource = 6
        txt408.LinkTo = "lbl408"
        txt408.Location = New Point(369, 266)
        txt408.Multiline = True
        txt408.Name = "txt408"
        txt408.QuebraAutomaticaLinha = False
        txt408.RightJustified = False
        txt408.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt408.ShowSearchIconOnGotFocus = False
        txt408.Size = New Size(120, 14)
        txt408.String = ""
        txt408.SuppressZeros = False
        txt408.TabIndex = 32
        txt408.TabOrder = 10
        txt408.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt408.ToPane = 1
        txt408.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt408.Value = ""
        txt408.WithEvents = False
        ' 
        ' lbl409
        ' 
        lbl409.AffectsFormMode = True
        lbl409.Caption = "Valor do documento fiscal"
        lbl409.Description = ""
        lbl409.DisplayDesc = False
        lbl409.FontSize = -1
        lbl409.FromPane = 0
        lbl409.Image = Nothing
        lbl409.LinkTo = "txt409"
        lbl409.Location = New Point(194, 286)
        lbl409.Name = "lbl409"
        lbl409.RightJustified = False
        lbl409.Size = New Size(160, 14)
        lbl409.TabIndex = 33
        lbl409.Text = "Valor do documento fiscal"
        lbl409.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl409.ToPane = 0
        lbl409.WithEvents = False
        ' 
        ' txt409
        ' 
        txt409.Active = False
        txt409.AffectsFormMode = True
        txt409.BackColor = -1
        txt409.BorderStyle = BorderStyle.None
        txt409.DataSourceTableName = Nothing
        txt409.DataSourceUID = Nothing
        txt409.Description = ""
        txt409.DisplayDesc = False
        txt409.FontSize = -1
        txt409.FromPane = 0
        txt409.LenDataSource = 53
        txt409.LinkTo = "lbl409"
        txt409.Location = New Point(369, 286)
        txt409.Multiline = True
        txt409.Name = "txt409"
        txt409.QuebraAutomaticaLinha = False
        txt409.RightJustified = False
        txt409.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt409.ShowSearchIconOnGotFocus = False
        txt409.Size = New Size(120, 14)
        txt409.String = ""
        txt409.SuppressZeros = False
        txt409.TabIndex = 34
        txt409.TabOrder = 11
        txt409.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt409.ToPane = 1
        txt409.TypeDataSource = SAPbouiCOM.BoDataType.dt_PERCENT
        txt409.Value = ""
        txt409.WithEvents = False
        ' 
        ' lbl410
        ' 
        lbl410.AffectsFormMode = True
        lbl410.Caption = "Data emissão documento fiscal"
        lbl410.Description = ""
        lbl410.DisplayDesc = False
        lbl410.FontSize = -1
        lbl410.FromPane = 0
        lbl410.Image = Nothing
        lbl410.LinkTo = "txt410"
        lbl410.Location = New Point(194, 306)
        lbl410.Name = "lbl410"
        lbl410.RightJustified = False
        lbl410.Size = New Size(160, 14)
        lbl410.TabIndex = 35
        lbl410.Text = "Data emissão documento fiscal"
        lbl410.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl410.ToPane = 0
        lbl410.WithEvents = False
        ' 
        ' txt410
        ' 
        txt410.Active = False
        txt410.AffectsFormMode = True
        txt410.BackColor = -1
        txt410.BorderStyle = BorderStyle.None
        txt410.DataSourceTableName = Nothing
        txt410.DataSourceUID = Nothing
        txt410.Description = ""
        txt410.DisplayDesc = False
        txt410.FontSize = -1
        txt410.FromPane = 0
        txt410.LenDataSource = 10
        txt410.LinkTo = "lbl410"
        txt410.Location = New Point(369, 306)
        txt410.Multiline = True
        txt410.Name = "txt410"
        txt410.QuebraAutomaticaLinha = False
        txt410.RightJustified = False
        txt410.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt410.ShowSearchIconOnGotFocus = False
        txt410.Size = New Size(120, 14)
        txt410.String = ""
        txt410.SuppressZeros = False
        txt410.TabIndex = 36
        txt410.TabOrder = 12
        txt410.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt410.ToPane = 1
        txt410.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        txt410.Value = ""
        txt410.WithEvents = False
        ' 
        ' lbl411
        ' 
        lbl411.AffectsFormMode = True
        lbl411.Caption = "Chave do CT-e de Anulação"
        lbl411.Description = ""
        lbl411.DisplayDesc = False
        lbl411.FontSize = -1
        lbl411.FromPane = 0
        lbl411.Image = Nothing
        lbl411.LinkTo = "txt411"
        lbl411.Location = New Point(6, 27)
        lbl411.Name = "lbl411"
        lbl411.RightJustified = False
        lbl411.Size = New Size(160, 14)
        lbl411.TabIndex = 37
        lbl411.Text = "Chave do CT-e de Anulação"
        lbl411.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl411.ToPane = 0
        lbl411.WithEvents = False
        ' 
        ' txt411
        ' 
        txt411.Active = False
        txt411.AffectsFormMode = True
        txt411.BackColor = -1
        txt411.BorderStyle = BorderStyle.None
        txt411.DataSourceTableName = Nothing
        txt411.DataSourceUID = Nothing
        txt411.Description = ""
        txt411.DisplayDesc = False
        txt411.FontSize = -1
        txt411.FromPane = 0
        txt411.LenDataSource = 44
        txt411.LinkTo = "lbl411"
        txt411.Location = New Point(197, 27)
        txt411.Multiline = True
        txt411.Name = "txt411"
        txt411.QuebraAutomaticaLinha = False
        txt411.RightJustified = False
        txt411.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt411.ShowSearchIconOnGotFocus = False
        txt411.Size = New Size(300, 14)
        txt411.String = ""
        txt411.SuppressZeros = False
        txt411.TabIndex = 38
        txt411.TabOrder = 1
        txt411.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt411.ToPane = 1
        txt411.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt411.Value = ""
        txt411.WithEvents = False
        ' 
        ' lbl414
        ' 
        lbl414.AffectsFormMode = True
        lbl414.Caption = "Tomador é contribuinte do ICMS"
        lbl414.Description = ""
        lbl414.DisplayDesc = False
        lbl414.FontSize = -1
        lbl414.FromPane = 0
        lbl414.Image = Nothing
        lbl414.LinkTo = "txt414"
        lbl414.Location = New Point(6, 47)
        lbl414.Name = "lbl414"
        lbl414.RightJustified = False
        lbl414.Size = New Size(185, 14)
        lbl414.TabIndex = 39
        lbl414.Text = "Tomador é contribuinte do ICMS"
        lbl414.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl414.ToPane = 0
        lbl414.WithEvents = False
        ' 
        ' txt414
        ' 
        txt414.Active = False
        txt414.AffectsFormMode = True
        txt414.BackColor = -1
        txt414.BorderStyle = BorderStyle.None
        txt414.DataSourceTableName = Nothing
        txt414.DataSourceUID = Nothing
        txt414.Description = ""
        txt414.DisplayDesc = True
        txt414.FontSize = -1
        txt414.FromPane = 0
        txt414.LenDataSource = 1
        txt414.LinkTo = "lbl414"
        txt414.Location = New Point(197, 47)
        txt414.Multiline = True
        txt414.Name = "txt414"
        txt414.RightJustified = False
        txt414.ShowSearchIconOnGotFocus = False
        txt414.Size = New Size(159, 14)
        txt414.TabIndex = 40
        txt414.TabOrder = 2
        txt414.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt414.ToPane = 1
        txt414.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt414.WithEvents = True
        ' 
        ' tabF8
        ' 
        tabF8.Controls.Add(lbl420)
        tabF8.Controls.Add(txt420)
        tabF8.Location = New Point(4, 22)
        tabF8.Name = "tabF8"
        tabF8.Padding = New Padding(3)
        tabF8.Size = New Size(890, 392)
        tabF8.TabIndex = 7
        tabF8.Text = "CT-e de Complemento"
        tabF8.UseVisualStyleBackColor = True
        ' 
        ' lbl420
        ' 
        lbl420.AffectsFormMode = True
        lbl420.Caption = "Chave do CT-e complementado"
        lbl420.Description = ""
        lbl420.DisplayDesc = False
        lbl420.FontSize = -1
        lbl420.FromPane = 0
        lbl420.Image = Nothing
        lbl420.LinkTo = "txt420"
        lbl420.Location = New Point(6, 10)
        lbl420.Name = "lbl420"
        lbl420.RightJustified = False
        lbl420.Size = New Size(160, 14)
        lbl420.TabIndex = 1
        lbl420.Text = "Chave do CT-e complementado"
        lbl420.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl420.ToPane = 0
        lbl420.WithEvents = False
        ' 
        ' txt420
        ' 
        txt420.Active = False
        txt420.AffectsFormMode = True
        txt420.BackColor = -1
        txt420.BorderStyle = BorderStyle.None
        txt420.DataSourceTableName = Nothing
        txt420.DataSourceUID = Nothing
        txt420.Description = ""
        txt420.DisplayDesc = False
        txt420.FontSize = -1
        txt420.FromPane = 0
        txt420.LenDataSource = 44
        txt420.LinkTo = "lbl420"
        txt420.Location = New Point(196, 10)
        txt420.Multiline = True
        txt420.Name = "txt420"
        txt420.QuebraAutomaticaLinha = False
        txt420.RightJustified = False
        txt420.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt420.ShowSearchIconOnGotFocus = False
        txt420.Size = New Size(300, 14)
        txt420.String = ""
        txt420.SuppressZeros = False
        txt420.TabIndex = 2
        txt420.TabOrder = 0
        txt420.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt420.ToPane = 1
        txt420.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt420.Value = ""
        txt420.WithEvents = False
        ' 
        ' tabF9
        ' 
        tabF9.Controls.Add(lbl421)
        tabF9.Controls.Add(txt421)
        tabF9.Controls.Add(lbl422)
        tabF9.Controls.Add(txt422)
        tabF9.Location = New Point(4, 22)
        tabF9.Name = "tabF9"
        tabF9.Padding = New Padding(3)
        tabF9.Size = New Size(890, 392)
        tabF9.TabIndex = 8
        tabF9.Text = "CT-e de Anulação"
        tabF9.UseVisualStyleBackColor = True
        ' 
        ' lbl421
        ' 
        lbl421.AffectsFormMode = True
        lbl421.Caption = "Chave do CT-e a ser anulado"
        lbl421.Description = ""
        lbl421.DisplayDesc = False
        lbl421.FontSize = -1
        lbl421.FromPane = 0
        lbl421.Image = Nothing
        lbl421.LinkTo = "txt421"
        lbl421.Location = New Point(6, 10)
        lbl421.Name = "lbl421"
        lbl421.RightJustified = False
        lbl421.Size = New Size(212, 14)
        lbl421.TabIndex = 3
        lbl421.Text = "Chave do CT-e a ser anulado"
        lbl421.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl421.ToPane = 0
        lbl421.WithEvents = False
        ' 
        ' txt421
        ' 
        txt421.Active = False
        txt421.AffectsFormMode = True
        txt421.BackColor = -1
        txt421.BorderStyle = BorderStyle.None
        txt421.DataSourceTableName = Nothing
        txt421.DataSourceUID = Nothing
        txt421.Description = ""
        txt421.DisplayDesc = False
        txt421.FontSize = -1
        txt421.FromPane = 0
        txt421.LenDataSource = 44
        txt421.LinkTo = "lbl421"
        txt421.Location = New Point(287, 10)
        txt421.Multiline = True
        txt421.Name = "txt421"
        txt421.QuebraAutomaticaLinha = False
        txt421.RightJustified = False
        txt421.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt421.ShowSearchIconOnGotFocus = False
        txt421.Size = New Size(300, 14)
        txt421.String = ""
        txt421.SuppressZeros = False
        txt421.TabIndex = 4
        txt421.TabOrder = 0
        txt421.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt421.ToPane = 1
        txt421.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        txt421.Value = ""
        txt421.WithEvents = False
        ' 
        ' lbl422
        ' 
        lbl422.AffectsFormMode = True
        lbl422.Caption = "Data de emissão da declaração do tomador"
        lbl422.Description = ""
        lbl422.DisplayDesc = False
        lbl422.FontSize = -1
        lbl422.FromPane = 0
        lbl422.Image = Nothing
        lbl422.LinkTo = "txt422"
        lbl422.Location = New Point(6, 30)
        lbl422.Name = "lbl422"
        lbl422.RightJustified = False
        lbl422.Size = New Size(229, 14)
        lbl422.TabIndex = 5
        lbl422.Text = "Data de emissão da declaração do tomador"
        lbl422.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lbl422.ToPane = 0
        lbl422.WithEvents = False
        ' 
        ' txt422
        ' 
        txt422.Active = False
        txt422.AffectsFormMode = True
        txt422.BackColor = -1
        txt422.BorderStyle = BorderStyle.None
        txt422.DataSourceTableName = Nothing
        txt422.DataSourceUID = Nothing
        txt422.Description = ""
        txt422.DisplayDesc = False
        txt422.FontSize = -1
        txt422.FromPane = 0
        txt422.LenDataSource = 10
        txt422.LinkTo = "lbl422"
        txt422.Location = New Point(287, 30)
        txt422.Multiline = True
        txt422.Name = "txt422"
        txt422.QuebraAutomaticaLinha = False
        txt422.RightJustified = False
        txt422.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt422.ShowSearchIconOnGotFocus = False
        txt422.Size = New Size(115, 14)
        txt422.String = ""
        txt422.SuppressZeros = False
        txt422.TabIndex = 6
        txt422.TabOrder = 1
        txt422.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        txt422.ToPane = 1
        txt422.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        txt422.Value = ""
        txt422.WithEvents = False
        ' 
        ' tabF4
        ' 
        tabF4.Controls.Add(lblLDesc1)
        tabF4.Location = New Point(4, 22)
        tabF4.Name = "tabF4"
        tabF4.Padding = New Padding(3)
        tabF4.Size = New Size(890, 392)
        tabF4.TabIndex = 3
        tabF4.Text = "Seguro"
        tabF4.UseVisualStyleBackColor = True
        ' 
        ' lblLDesc1
        ' 
        lblLDesc1.AffectsFormMode = True
        lblLDesc1.Caption = "Layout descontinuado"
        lblLDesc1.Description = ""
        lblLDesc1.DisplayDesc = False
        lblLDesc1.FontSize = -1
        lblLDesc1.FromPane = 0
        lblLDesc1.Image = Nothing
        lblLDesc1.LinkTo = "txtCA"
        lblLDesc1.Location = New Point(6, 13)
        lblLDesc1.Name = "lblLDesc1"
        lblLDesc1.RightJustified = False
        lblLDesc1.Size = New Size(160, 14)
        lblLDesc1.TabIndex = 97
        lblLDesc1.Text = "Layout descontinuado"
        lblLDesc1.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lblLDesc1.ToPane = 0
        lblLDesc1.WithEvents = False
        ' 
        ' tabF5
        ' 
        tabF5.Controls.Add(lblLDesc2)
        tabF5.Location = New Point(4, 22)
        tabF5.Name = "tabF5"
        tabF5.Padding = New Padding(3)
        tabF5.Size = New Size(890, 392)
        tabF5.TabIndex = 4
        tabF5.Text = "Produtos Perigosos"
        tabF5.UseVisualStyleBackColor = True
        ' 
        ' lblLDesc2
        ' 
        lblLDesc2.AffectsFormMode = True
        lblLDesc2.Caption = "Layout descontinuado"
        lblLDesc2.Description = ""
        lblLDesc2.DisplayDesc = False
        lblLDesc2.FontSize = -1
        lblLDesc2.FromPane = 0
        lblLDesc2.Image = Nothing
        lblLDesc2.LinkTo = "txtCA"
        lblLDesc2.Location = New Point(6, 13)
        lblLDesc2.Name = "lblLDesc2"
        lblLDesc2.RightJustified = False
        lblLDesc2.Size = New Size(160, 14)
        lblLDesc2.TabIndex = 98
        lblLDesc2.Text = "Layout descontinuado"
        lblLDesc2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        lblLDesc2.ToPane = 0
        lblLDesc2.WithEvents = False
        ' 
        ' ckAltTom
        ' 
        ckAltTom.AffectsFormMode = False
        ckAltTom.Caption = "Alteração de Tomador"
        ckAltTom.DataSourceTableName = ""
        ckAltTom.DataSourceUID = Nothing
        ckAltTom.Description = ""
        ckAltTom.DisplayDesc = False
        ckAltTom.FontSize = -1
        ckAltTom.FromPane = 0
        ckAltTom.Image = Nothing
        ckAltTom.LinkTo = ""
        ckAltTom.Location = New Point(534, 10)
        ckAltTom.Name = "ckAltTom"
        ckAltTom.RightJustified = False
        ckAltTom.Size = New Size(135, 14)
        ckAltTom.TabIndex = 214
        ckAltTom.Text = "Alteração de Tomador"
        ckAltTom.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        ckAltTom.ToPane = 0
        ckAltTom.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        ckAltTom.UseVisualStyleBackColor = True
        ckAltTom.ValOff = Nothing
        ckAltTom.ValOn = Nothing
        ckAltTom.WithEvents = False
        ' 
        ' AGLCTeFrFinEmi
        ' 
        BorderType = 4
        Controls.Add(fldFin)
        Controls.Add(btnUP)
        Controls.Add(btnCancel)
        LocationCenter = True
        Name = "AGLCTeFrFinEmi"
        Size = New Size(929, 478)
        Title = "Finalidade da Emissão"
        Me.WithEvents = True
        fldFin.ResumeLayout(False)
        tabF1.ResumeLayout(False)
        tabF1.PerformLayout()
        tabF2.ResumeLayout(False)
        tabF2.PerformLayout()
        tabF3.ResumeLayout(False)
        tabF6.ResumeLayout(False)
        tabF7.ResumeLayout(False)
        tabF7.PerformLayout()
        tabF8.ResumeLayout(False)
        tabF8.PerformLayout()
        tabF9.ResumeLayout(False)
        tabF9.PerformLayout()
        tabF4.ResumeLayout(False)
        tabF5.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

End Class
End Namespace
