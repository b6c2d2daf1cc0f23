Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AGLCTeOSFrFiEmSCA
    Inherits B1.Forms.Adapters.FormAdapter

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.tabF9 = New System.Windows.Forms.TabPage()
        Me.lbl421 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt421 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl422 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt422 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabF8 = New System.Windows.Forms.TabPage()
        Me.lbl420 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt420 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabF7 = New System.Windows.Forms.TabPage()
        Me.btnMSCte = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblOu2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOu1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblSNF = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl400 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt400 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl401 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt401 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl402 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt402 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl403 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt403 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl404 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt404 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl405 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt405 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl406 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt406 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl407 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt407 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl408 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt408 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl409 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt409 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl410 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt410 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl411 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt411 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl414 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt414 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.tabF1 = New System.Windows.Forms.TabPage()
        Me.btnCsvGTVe = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblOInfG = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOInfS = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOInfD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl15 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt15 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl10 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt10 = New B1.Forms.Adapters.EditTextAdapter()
        Me.fldFin = New B1.Forms.Adapters.FolderAdapter()
        Me.tabF9.SuspendLayout()
        Me.tabF8.SuspendLayout()
        Me.tabF7.SuspendLayout()
        Me.tabF1.SuspendLayout()
        Me.fldFin.SuspendLayout()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 390)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.btnUP.Location = New System.Drawing.Point(12, 390)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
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
        Me.tabF9.Size = New System.Drawing.Size(890, 343)
        Me.tabF9.TabIndex = 8
        Me.tabF9.Text = "CT-e OS Anulação"
        Me.tabF9.UseVisualStyleBackColor = True
        '
        'lbl421
        '
        Me.lbl421.AffectsFormMode = True
        Me.lbl421.Caption = "Chave do CT-e OS a ser anulado"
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
        Me.lbl421.Text = "Chave do CT-e OS a ser anulado"
        Me.lbl421.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt421.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt421.ToPane = 1
        Me.txt421.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl422.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt422.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt422.ToPane = 1
        Me.txt422.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt422.Value = ""
        Me.txt422.WithEvents = False
        '
        'tabF8
        '
        Me.tabF8.Controls.Add(Me.lbl420)
        Me.tabF8.Controls.Add(Me.txt420)
        Me.tabF8.Location = New System.Drawing.Point(4, 22)
        Me.tabF8.Name = "tabF8"
        Me.tabF8.Padding = New System.Windows.Forms.Padding(3)
        Me.tabF8.Size = New System.Drawing.Size(890, 343)
        Me.tabF8.TabIndex = 7
        Me.tabF8.Text = "CT-e OS Complemento"
        Me.tabF8.UseVisualStyleBackColor = True
        '
        'lbl420
        '
        Me.lbl420.AffectsFormMode = True
        Me.lbl420.Caption = "Chave do CT-e OS complementado"
        Me.lbl420.Description = ""
        Me.lbl420.DisplayDesc = False
        Me.lbl420.FontSize = -1
        Me.lbl420.FromPane = 0
        Me.lbl420.Image = Nothing
        Me.lbl420.LinkTo = "txt420"
        Me.lbl420.Location = New System.Drawing.Point(6, 10)
        Me.lbl420.Name = "lbl420"
        Me.lbl420.RightJustified = False
        Me.lbl420.Size = New System.Drawing.Size(177, 14)
        Me.lbl420.TabIndex = 1
        Me.lbl420.Text = "Chave do CT-e OS complementado"
        Me.lbl420.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt420.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt420.ToPane = 1
        Me.txt420.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt420.Value = ""
        Me.txt420.WithEvents = False
        '
        'tabF7
        '
        Me.tabF7.Controls.Add(Me.btnMSCte)
        Me.tabF7.Controls.Add(Me.lblOu2)
        Me.tabF7.Controls.Add(Me.lblOu1)
        Me.tabF7.Controls.Add(Me.lblSNF)
        Me.tabF7.Controls.Add(Me.lbl400)
        Me.tabF7.Controls.Add(Me.txt400)
        Me.tabF7.Controls.Add(Me.lbl401)
        Me.tabF7.Controls.Add(Me.txt401)
        Me.tabF7.Controls.Add(Me.lbl402)
        Me.tabF7.Controls.Add(Me.txt402)
        Me.tabF7.Controls.Add(Me.lbl403)
        Me.tabF7.Controls.Add(Me.txt403)
        Me.tabF7.Controls.Add(Me.lbl404)
        Me.tabF7.Controls.Add(Me.txt404)
        Me.tabF7.Controls.Add(Me.lbl405)
        Me.tabF7.Controls.Add(Me.txt405)
        Me.tabF7.Controls.Add(Me.lbl406)
        Me.tabF7.Controls.Add(Me.txt406)
        Me.tabF7.Controls.Add(Me.lbl407)
        Me.tabF7.Controls.Add(Me.txt407)
        Me.tabF7.Controls.Add(Me.lbl408)
        Me.tabF7.Controls.Add(Me.txt408)
        Me.tabF7.Controls.Add(Me.lbl409)
        Me.tabF7.Controls.Add(Me.txt409)
        Me.tabF7.Controls.Add(Me.lbl410)
        Me.tabF7.Controls.Add(Me.txt410)
        Me.tabF7.Controls.Add(Me.lbl411)
        Me.tabF7.Controls.Add(Me.txt411)
        Me.tabF7.Controls.Add(Me.lbl414)
        Me.tabF7.Controls.Add(Me.txt414)
        Me.tabF7.Location = New System.Drawing.Point(4, 22)
        Me.tabF7.Name = "tabF7"
        Me.tabF7.Padding = New System.Windows.Forms.Padding(3)
        Me.tabF7.Size = New System.Drawing.Size(890, 343)
        Me.tabF7.TabIndex = 6
        Me.tabF7.Text = "CT-e OS Substituição"
        Me.tabF7.UseVisualStyleBackColor = True
        '
        'btnMSCte
        '
        Me.btnMSCte.AffectsFormMode = True
        Me.btnMSCte.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMSCte.Caption = "?"
        Me.btnMSCte.ChooseFromListUID = ""
        Me.btnMSCte.Description = ""
        Me.btnMSCte.DisplayDesc = False
        Me.btnMSCte.FontSize = -1
        Me.btnMSCte.FromPane = 0
        Me.btnMSCte.Image = ""
        Me.btnMSCte.LinkTo = ""
        Me.btnMSCte.Location = New System.Drawing.Point(444, 204)
        Me.btnMSCte.Name = "btnMSCte"
        Me.btnMSCte.RightJustified = False
        Me.btnMSCte.Size = New System.Drawing.Size(26, 16)
        Me.btnMSCte.TabIndex = 123
        Me.btnMSCte.Text = "?"
        Me.btnMSCte.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnMSCte.ToPane = 0
        Me.btnMSCte.UseVisualStyleBackColor = True
        Me.btnMSCte.WithEvents = True
        '
        'lblOu2
        '
        Me.lblOu2.AffectsFormMode = True
        Me.lblOu2.Caption = "OU"
        Me.lblOu2.Description = ""
        Me.lblOu2.DisplayDesc = False
        Me.lblOu2.FontSize = -1
        Me.lblOu2.FromPane = 0
        Me.lblOu2.Image = Nothing
        Me.lblOu2.LinkTo = "txt403"
        Me.lblOu2.Location = New System.Drawing.Point(673, 131)
        Me.lblOu2.Name = "lblOu2"
        Me.lblOu2.RightJustified = False
        Me.lblOu2.Size = New System.Drawing.Size(24, 14)
        Me.lblOu2.TabIndex = 43
        Me.lblOu2.Text = "OU"
        Me.lblOu2.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblOu2.ToPane = 0
        Me.lblOu2.WithEvents = False
        '
        'lblOu1
        '
        Me.lblOu1.AffectsFormMode = True
        Me.lblOu1.Caption = "OU"
        Me.lblOu1.Description = ""
        Me.lblOu1.DisplayDesc = False
        Me.lblOu1.FontSize = -1
        Me.lblOu1.FromPane = 0
        Me.lblOu1.Image = Nothing
        Me.lblOu1.LinkTo = "txt403"
        Me.lblOu1.Location = New System.Drawing.Point(673, 98)
        Me.lblOu1.Name = "lblOu1"
        Me.lblOu1.RightJustified = False
        Me.lblOu1.Size = New System.Drawing.Size(24, 14)
        Me.lblOu1.TabIndex = 42
        Me.lblOu1.Text = "OU"
        Me.lblOu1.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblOu1.ToPane = 0
        Me.lblOu1.WithEvents = False
        '
        'lblSNF
        '
        Me.lblSNF.AffectsFormMode = True
        Me.lblSNF.Caption = "Informação da NF ou CT emitido pelo Tomador"
        Me.lblSNF.Description = ""
        Me.lblSNF.DisplayDesc = False
        Me.lblSNF.FontSize = -1
        Me.lblSNF.FromPane = 0
        Me.lblSNF.Image = Nothing
        Me.lblSNF.LinkTo = "txt402"
        Me.lblSNF.Location = New System.Drawing.Point(194, 141)
        Me.lblSNF.Name = "lblSNF"
        Me.lblSNF.RightJustified = False
        Me.lblSNF.Size = New System.Drawing.Size(295, 14)
        Me.lblSNF.TabIndex = 41
        Me.lblSNF.Text = "Informação da NF ou CT emitido pelo Tomador"
        Me.lblSNF.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblSNF.ToPane = 0
        Me.lblSNF.WithEvents = False
        '
        'lbl400
        '
        Me.lbl400.AffectsFormMode = True
        Me.lbl400.Caption = "Chave CT-e OS a ser substituído"
        Me.lbl400.Description = ""
        Me.lbl400.DisplayDesc = False
        Me.lbl400.FontSize = -1
        Me.lbl400.FromPane = 0
        Me.lbl400.Image = Nothing
        Me.lbl400.LinkTo = "txt400"
        Me.lbl400.Location = New System.Drawing.Point(6, 10)
        Me.lbl400.Name = "lbl400"
        Me.lbl400.RightJustified = False
        Me.lbl400.Size = New System.Drawing.Size(185, 14)
        Me.lbl400.TabIndex = 15
        Me.lbl400.Text = "Chave CT-e OS a ser substituído"
        Me.lbl400.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl400.ToPane = 0
        Me.lbl400.WithEvents = False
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
        Me.txt400.Location = New System.Drawing.Point(197, 10)
        Me.txt400.Multiline = True
        Me.txt400.Name = "txt400"
        Me.txt400.QuebraAutomaticaLinha = False
        Me.txt400.RightJustified = False
        Me.txt400.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt400.ShowSearchIconOnGotFocus = False
        Me.txt400.Size = New System.Drawing.Size(300, 14)
        Me.txt400.String = ""
        Me.txt400.SuppressZeros = False
        Me.txt400.TabIndex = 16
        Me.txt400.TabOrder = 0
        Me.txt400.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt400.ToPane = 1
        Me.txt400.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt400.Value = ""
        Me.txt400.WithEvents = False
        '
        'lbl401
        '
        Me.lbl401.AffectsFormMode = True
        Me.lbl401.Caption = "Chave NF-e emitida pelo Tomador"
        Me.lbl401.Description = ""
        Me.lbl401.DisplayDesc = False
        Me.lbl401.FontSize = -1
        Me.lbl401.FromPane = 0
        Me.lbl401.Image = Nothing
        Me.lbl401.LinkTo = "txt401"
        Me.lbl401.Location = New System.Drawing.Point(194, 81)
        Me.lbl401.Name = "lbl401"
        Me.lbl401.RightJustified = False
        Me.lbl401.Size = New System.Drawing.Size(169, 14)
        Me.lbl401.TabIndex = 17
        Me.lbl401.Text = "Chave NF-e emitida pelo Tomador"
        Me.lbl401.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl401.ToPane = 0
        Me.lbl401.WithEvents = False
        '
        'txt401
        '
        Me.txt401.Active = False
        Me.txt401.AffectsFormMode = True
        Me.txt401.BackColor = -1
        Me.txt401.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt401.DataSourceTableName = Nothing
        Me.txt401.DataSourceUID = Nothing
        Me.txt401.Description = ""
        Me.txt401.DisplayDesc = False
        Me.txt401.FontSize = -1
        Me.txt401.FromPane = 0
        Me.txt401.LenDataSource = 44
        Me.txt401.LinkTo = "lbl401"
        Me.txt401.Location = New System.Drawing.Point(369, 81)
        Me.txt401.Multiline = True
        Me.txt401.Name = "txt401"
        Me.txt401.QuebraAutomaticaLinha = False
        Me.txt401.RightJustified = False
        Me.txt401.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt401.ShowSearchIconOnGotFocus = False
        Me.txt401.Size = New System.Drawing.Size(300, 14)
        Me.txt401.String = ""
        Me.txt401.SuppressZeros = False
        Me.txt401.TabIndex = 18
        Me.txt401.TabOrder = 3
        Me.txt401.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt401.ToPane = 1
        Me.txt401.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt401.Value = ""
        Me.txt401.WithEvents = False
        '
        'lbl402
        '
        Me.lbl402.AffectsFormMode = True
        Me.lbl402.Caption = "Chave CT-e emitido pelo Tomador"
        Me.lbl402.Description = ""
        Me.lbl402.DisplayDesc = False
        Me.lbl402.FontSize = -1
        Me.lbl402.FromPane = 0
        Me.lbl402.Image = Nothing
        Me.lbl402.LinkTo = "txt402"
        Me.lbl402.Location = New System.Drawing.Point(194, 112)
        Me.lbl402.Name = "lbl402"
        Me.lbl402.RightJustified = False
        Me.lbl402.Size = New System.Drawing.Size(169, 14)
        Me.lbl402.TabIndex = 19
        Me.lbl402.Text = "Chave CT-e emitido pelo Tomador"
        Me.lbl402.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl402.ToPane = 0
        Me.lbl402.WithEvents = False
        '
        'txt402
        '
        Me.txt402.Active = False
        Me.txt402.AffectsFormMode = True
        Me.txt402.BackColor = -1
        Me.txt402.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt402.DataSourceTableName = Nothing
        Me.txt402.DataSourceUID = Nothing
        Me.txt402.Description = ""
        Me.txt402.DisplayDesc = False
        Me.txt402.FontSize = -1
        Me.txt402.FromPane = 0
        Me.txt402.LenDataSource = 44
        Me.txt402.LinkTo = "lbl402"
        Me.txt402.Location = New System.Drawing.Point(369, 112)
        Me.txt402.Multiline = True
        Me.txt402.Name = "txt402"
        Me.txt402.QuebraAutomaticaLinha = False
        Me.txt402.RightJustified = False
        Me.txt402.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt402.ShowSearchIconOnGotFocus = False
        Me.txt402.Size = New System.Drawing.Size(300, 14)
        Me.txt402.String = ""
        Me.txt402.SuppressZeros = False
        Me.txt402.TabIndex = 20
        Me.txt402.TabOrder = 4
        Me.txt402.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt402.ToPane = 1
        Me.txt402.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt402.Value = ""
        Me.txt402.WithEvents = False
        '
        'lbl403
        '
        Me.lbl403.AffectsFormMode = True
        Me.lbl403.Caption = "CNPJ"
        Me.lbl403.Description = ""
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
        Me.lbl403.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt403.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt403.ToPane = 1
        Me.txt403.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl404.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt404.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt404.ToPane = 1
        Me.txt404.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl405.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt405.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt405.ToPane = 1
        Me.txt405.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt405.Value = ""
        Me.txt405.WithEvents = False
        '
        'lbl406
        '
        Me.lbl406.AffectsFormMode = True
        Me.lbl406.Caption = "Série do documento fiscal"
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
        Me.lbl406.Text = "Série do documento fiscal"
        Me.lbl406.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt406.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt406.ToPane = 1
        Me.txt406.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt406.Value = ""
        Me.txt406.WithEvents = False
        '
        'lbl407
        '
        Me.lbl407.AffectsFormMode = True
        Me.lbl407.Caption = "Subsérie do documento fiscal"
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
        Me.lbl407.Text = "Subsérie do documento fiscal"
        Me.lbl407.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt407.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt407.ToPane = 1
        Me.txt407.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl408.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt408.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt408.ToPane = 1
        Me.txt408.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl409.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt409.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt409.ToPane = 1
        Me.txt409.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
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
        Me.lbl410.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt410.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt410.ToPane = 1
        Me.txt410.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt410.Value = ""
        Me.txt410.WithEvents = False
        '
        'lbl411
        '
        Me.lbl411.AffectsFormMode = True
        Me.lbl411.Caption = "Chave do CT-e OS de Anulação"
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
        Me.lbl411.Text = "Chave do CT-e OS de Anulação"
        Me.lbl411.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt411.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt411.ToPane = 1
        Me.txt411.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.txt414.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt414.DataSourceTableName = Nothing
        Me.txt414.DataSourceUID = Nothing
        Me.txt414.Description = ""
        Me.txt414.DisplayDesc = True
        Me.txt414.FontSize = -1
        Me.txt414.FromPane = 0
        Me.txt414.LenDataSource = 1
        Me.txt414.LinkTo = "lbl414"
        Me.txt414.Location = New System.Drawing.Point(197, 47)
        Me.txt414.Multiline = True
        Me.txt414.Name = "txt414"
        Me.txt414.RightJustified = False
        Me.txt414.ShowSearchIconOnGotFocus = False
        Me.txt414.Size = New System.Drawing.Size(159, 14)
        Me.txt414.TabIndex = 40
        Me.txt414.TabOrder = 2
        Me.txt414.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt414.ToPane = 1
        Me.txt414.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt414.WithEvents = True
        '
        'tabF1
        '
        Me.tabF1.Controls.Add(Me.btnCsvGTVe)
        Me.tabF1.Controls.Add(Me.lblOInfG)
        Me.tabF1.Controls.Add(Me.lblOInfS)
        Me.tabF1.Controls.Add(Me.lblOInfD)
        Me.tabF1.Controls.Add(Me.lbl15)
        Me.tabF1.Controls.Add(Me.txt15)
        Me.tabF1.Controls.Add(Me.lbl10)
        Me.tabF1.Controls.Add(Me.txt10)
        Me.tabF1.Location = New System.Drawing.Point(4, 22)
        Me.tabF1.Name = "tabF1"
        Me.tabF1.Size = New System.Drawing.Size(890, 343)
        Me.tabF1.TabIndex = 9
        Me.tabF1.Text = "Documentos fiscais"
        Me.tabF1.UseVisualStyleBackColor = True
        '
        'btnCsvGTVe
        '
        Me.btnCsvGTVe.AffectsFormMode = True
        Me.btnCsvGTVe.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCsvGTVe.Caption = "Importar csv"
        Me.btnCsvGTVe.ChooseFromListUID = ""
        Me.btnCsvGTVe.Description = ""
        Me.btnCsvGTVe.DisplayDesc = False
        Me.btnCsvGTVe.FontSize = -1
        Me.btnCsvGTVe.FromPane = 0
        Me.btnCsvGTVe.Image = ""
        Me.btnCsvGTVe.LinkTo = ""
        Me.btnCsvGTVe.Location = New System.Drawing.Point(136, 236)
        Me.btnCsvGTVe.Name = "btnCsvGTVe"
        Me.btnCsvGTVe.RightJustified = False
        Me.btnCsvGTVe.Size = New System.Drawing.Size(99, 18)
        Me.btnCsvGTVe.TabIndex = 153
        Me.btnCsvGTVe.Text = "Importar csv"
        Me.btnCsvGTVe.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnCsvGTVe.ToPane = 0
        Me.btnCsvGTVe.UseVisualStyleBackColor = True
        Me.btnCsvGTVe.WithEvents = True
        '
        'lblOInfG
        '
        Me.lblOInfG.AffectsFormMode = True
        Me.lblOInfG.Caption = "Informações do GTV-e"
        Me.lblOInfG.Description = ""
        Me.lblOInfG.DisplayDesc = False
        Me.lblOInfG.FontSize = -1
        Me.lblOInfG.FromPane = 0
        Me.lblOInfG.Image = Nothing
        Me.lblOInfG.LinkTo = ""
        Me.lblOInfG.Location = New System.Drawing.Point(6, 237)
        Me.lblOInfG.Name = "lblOInfG"
        Me.lblOInfG.RightJustified = False
        Me.lblOInfG.Size = New System.Drawing.Size(124, 14)
        Me.lblOInfG.TabIndex = 50
        Me.lblOInfG.Text = "Informações do GTV-e"
        Me.lblOInfG.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOInfG.ToPane = 0
        Me.lblOInfG.WithEvents = False
        '
        'lblOInfS
        '
        Me.lblOInfS.AffectsFormMode = True
        Me.lblOInfS.Caption = "Informações de Seguro da Carga"
        Me.lblOInfS.Description = ""
        Me.lblOInfS.DisplayDesc = False
        Me.lblOInfS.FontSize = -1
        Me.lblOInfS.FromPane = 0
        Me.lblOInfS.Image = Nothing
        Me.lblOInfS.LinkTo = ""
        Me.lblOInfS.Location = New System.Drawing.Point(6, 133)
        Me.lblOInfS.Name = "lblOInfS"
        Me.lblOInfS.RightJustified = False
        Me.lblOInfS.Size = New System.Drawing.Size(640, 14)
        Me.lblOInfS.TabIndex = 49
        Me.lblOInfS.Text = "Informações de Seguro da Carga"
        Me.lblOInfS.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOInfS.ToPane = 0
        Me.lblOInfS.WithEvents = False
        '
        'lblOInfD
        '
        Me.lblOInfD.AffectsFormMode = True
        Me.lblOInfD.Caption = "Informações dos documentos referenciados"
        Me.lblOInfD.Description = ""
        Me.lblOInfD.DisplayDesc = False
        Me.lblOInfD.FontSize = -1
        Me.lblOInfD.FromPane = 0
        Me.lblOInfD.Image = Nothing
        Me.lblOInfD.LinkTo = ""
        Me.lblOInfD.Location = New System.Drawing.Point(6, 32)
        Me.lblOInfD.Name = "lblOInfD"
        Me.lblOInfD.RightJustified = False
        Me.lblOInfD.Size = New System.Drawing.Size(640, 14)
        Me.lblOInfD.TabIndex = 48
        Me.lblOInfD.Text = "Informações dos documentos referenciados"
        Me.lblOInfD.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOInfD.ToPane = 0
        Me.lblOInfD.WithEvents = False
        '
        'lbl15
        '
        Me.lbl15.AffectsFormMode = True
        Me.lbl15.Caption = "Quantidade"
        Me.lbl15.Description = ""
        Me.lbl15.DisplayDesc = False
        Me.lbl15.FontSize = -1
        Me.lbl15.FromPane = 0
        Me.lbl15.Image = Nothing
        Me.lbl15.LinkTo = "txt15"
        Me.lbl15.Location = New System.Drawing.Point(528, 12)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.RightJustified = False
        Me.lbl15.Size = New System.Drawing.Size(65, 14)
        Me.lbl15.TabIndex = 44
        Me.lbl15.Text = "Quantidade"
        Me.lbl15.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt15.Description = "Dever ser informado para todos os modais, com exceção para o Dutoviário."
        Me.txt15.DisplayDesc = True
        Me.txt15.FontSize = -1
        Me.txt15.FromPane = 0
        Me.txt15.LenDataSource = 53
        Me.txt15.LinkTo = "lbl15"
        Me.txt15.Location = New System.Drawing.Point(599, 12)
        Me.txt15.Multiline = True
        Me.txt15.Name = "txt15"
        Me.txt15.QuebraAutomaticaLinha = False
        Me.txt15.RightJustified = False
        Me.txt15.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt15.ShowSearchIconOnGotFocus = False
        Me.txt15.Size = New System.Drawing.Size(79, 14)
        Me.txt15.String = ""
        Me.txt15.SuppressZeros = False
        Me.txt15.TabIndex = 45
        Me.txt15.TabOrder = 2
        Me.txt15.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt15.ToPane = 1
        Me.txt15.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txt15.Value = ""
        Me.txt15.WithEvents = False
        '
        'lbl10
        '
        Me.lbl10.AffectsFormMode = True
        Me.lbl10.Caption = "Descrição do Serviço prestado"
        Me.lbl10.Description = ""
        Me.lbl10.DisplayDesc = False
        Me.lbl10.FontSize = -1
        Me.lbl10.FromPane = 0
        Me.lbl10.Image = Nothing
        Me.lbl10.LinkTo = "txt10"
        Me.lbl10.Location = New System.Drawing.Point(6, 12)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.RightJustified = False
        Me.lbl10.Size = New System.Drawing.Size(153, 14)
        Me.lbl10.TabIndex = 46
        Me.lbl10.Text = "Descrição do Serviço prestado"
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
        Me.txt10.Description = "Informar a descrição do produto predominante."
        Me.txt10.DisplayDesc = True
        Me.txt10.FontSize = -1
        Me.txt10.FromPane = 0
        Me.txt10.LenDataSource = 60
        Me.txt10.LinkTo = "lbl10"
        Me.txt10.Location = New System.Drawing.Point(165, 12)
        Me.txt10.Multiline = True
        Me.txt10.Name = "txt10"
        Me.txt10.QuebraAutomaticaLinha = False
        Me.txt10.RightJustified = False
        Me.txt10.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt10.ShowSearchIconOnGotFocus = False
        Me.txt10.Size = New System.Drawing.Size(357, 14)
        Me.txt10.String = ""
        Me.txt10.SuppressZeros = False
        Me.txt10.TabIndex = 47
        Me.txt10.TabOrder = 1
        Me.txt10.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt10.ToPane = 1
        Me.txt10.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt10.Value = ""
        Me.txt10.WithEvents = False
        '
        'fldFin
        '
        Me.fldFin.Controls.Add(Me.tabF1)
        Me.fldFin.Controls.Add(Me.tabF7)
        Me.fldFin.Controls.Add(Me.tabF8)
        Me.fldFin.Controls.Add(Me.tabF9)
        Me.fldFin.ItemSize = New System.Drawing.Size(73, 18)
        Me.fldFin.Location = New System.Drawing.Point(10, 15)
        Me.fldFin.Name = "fldFin"
        Me.fldFin.SelectedIndex = 0
        Me.fldFin.SelectedTabName = Nothing
        Me.fldFin.Size = New System.Drawing.Size(898, 369)
        Me.fldFin.TabIndex = 105
        '
        'AGLCTeOSFrFiEmSCA
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.fldFin)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeOSFrFiEmSCA"
        Me.Size = New System.Drawing.Size(929, 425)
        Me.Title = "Finalidade da Emissão"
        Me.WithEvents = True
        Me.tabF9.ResumeLayout(False)
        Me.tabF9.PerformLayout()
        Me.tabF8.ResumeLayout(False)
        Me.tabF8.PerformLayout()
        Me.tabF7.ResumeLayout(False)
        Me.tabF7.PerformLayout()
        Me.tabF1.ResumeLayout(False)
        Me.tabF1.PerformLayout()
        Me.fldFin.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents tabF9 As System.Windows.Forms.TabPage
    Friend WithEvents lbl421 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt421 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl422 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt422 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents tabF8 As System.Windows.Forms.TabPage
    Friend WithEvents lbl420 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt420 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents tabF7 As System.Windows.Forms.TabPage
    Friend WithEvents btnMSCte As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblOu2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOu1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblSNF As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl400 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt400 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl401 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt401 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl402 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt402 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl403 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt403 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl404 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt404 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl405 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt405 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl406 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt406 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl407 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt407 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl408 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt408 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl409 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt409 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl410 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt410 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl411 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt411 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl414 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt414 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents tabF1 As System.Windows.Forms.TabPage
    Friend WithEvents fldFin As B1.Forms.Adapters.FolderAdapter
    Friend WithEvents lblOInfS As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOInfD As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl15 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt15 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl10 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt10 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblOInfG As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnCsvGTVe As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
