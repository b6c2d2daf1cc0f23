Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AGLCTeFrMAer
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblPeriAe As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOIM As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblONCar As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOTar As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOMA As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl450 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt450 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl451 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt451 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl452 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt452 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl455 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt455 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl456 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt456 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl457 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt457 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl458 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt458 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AGLCTeFrMAer))
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblPeriAe = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOIM = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblONCar = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOTar = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOMA = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl450 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt450 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl451 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt451 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl452 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt452 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl455 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt455 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl456 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt456 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl457 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt457 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl458 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt458 = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 366)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 366)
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
        Me.lblPeriAe.Location = New System.Drawing.Point(463, 96)
        Me.lblPeriAe.Name = "lblPeriAe"
        Me.lblPeriAe.RightJustified = False
        Me.lblPeriAe.Size = New System.Drawing.Size(341, 14)
        Me.lblPeriAe.TabIndex = 173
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
        Me.lblOIM.Location = New System.Drawing.Point(10, 208)
        Me.lblOIM.Name = "lblOIM"
        Me.lblOIM.RightJustified = False
        Me.lblOIM.Size = New System.Drawing.Size(450, 14)
        Me.lblOIM.TabIndex = 172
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
        Me.lblONCar.Location = New System.Drawing.Point(10, 148)
        Me.lblONCar.Name = "lblONCar"
        Me.lblONCar.RightJustified = False
        Me.lblONCar.Size = New System.Drawing.Size(341, 14)
        Me.lblONCar.TabIndex = 171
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
        Me.lblOTar.Location = New System.Drawing.Point(463, 15)
        Me.lblOTar.Name = "lblOTar"
        Me.lblOTar.RightJustified = False
        Me.lblOTar.Size = New System.Drawing.Size(341, 14)
        Me.lblOTar.TabIndex = 170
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
        Me.lblOMA.Location = New System.Drawing.Point(10, 15)
        Me.lblOMA.Name = "lblOMA"
        Me.lblOMA.RightJustified = False
        Me.lblOMA.Size = New System.Drawing.Size(341, 14)
        Me.lblOMA.TabIndex = 169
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
        Me.lbl450.Location = New System.Drawing.Point(10, 36)
        Me.lbl450.Name = "lbl450"
        Me.lbl450.RightJustified = False
        Me.lbl450.Size = New System.Drawing.Size(128, 14)
        Me.lbl450.TabIndex = 155
        Me.lbl450.Text = "Número da Minuta"
        Me.lbl450.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt450.Location = New System.Drawing.Point(144, 36)
        Me.txt450.Multiline = True
        Me.txt450.Name = "txt450"
        Me.txt450.QuebraAutomaticaLinha = False
        Me.txt450.RightJustified = False
        Me.txt450.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt450.ShowSearchIconOnGotFocus = False
        Me.txt450.Size = New System.Drawing.Size(166, 14)
        Me.txt450.String = ""
        Me.txt450.SuppressZeros = False
        Me.txt450.TabIndex = 156
        Me.txt450.TabOrder = 0
        Me.txt450.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.lbl451.Location = New System.Drawing.Point(10, 56)
        Me.lbl451.Name = "lbl451"
        Me.lbl451.RightJustified = False
        Me.lbl451.Size = New System.Drawing.Size(128, 14)
        Me.lbl451.TabIndex = 157
        Me.lbl451.Text = "Nº Operacional CT Aéreo"
        Me.lbl451.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt451.Location = New System.Drawing.Point(144, 56)
        Me.txt451.Multiline = True
        Me.txt451.Name = "txt451"
        Me.txt451.QuebraAutomaticaLinha = False
        Me.txt451.RightJustified = False
        Me.txt451.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt451.ShowSearchIconOnGotFocus = False
        Me.txt451.Size = New System.Drawing.Size(166, 14)
        Me.txt451.String = ""
        Me.txt451.SuppressZeros = False
        Me.txt451.TabIndex = 158
        Me.txt451.TabOrder = 1
        Me.txt451.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.lbl452.Location = New System.Drawing.Point(10, 76)
        Me.lbl452.Name = "lbl452"
        Me.lbl452.RightJustified = False
        Me.lbl452.Size = New System.Drawing.Size(128, 14)
        Me.lbl452.TabIndex = 159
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
        Me.txt452.Location = New System.Drawing.Point(144, 76)
        Me.txt452.Multiline = True
        Me.txt452.Name = "txt452"
        Me.txt452.QuebraAutomaticaLinha = False
        Me.txt452.RightJustified = False
        Me.txt452.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt452.ShowSearchIconOnGotFocus = False
        Me.txt452.Size = New System.Drawing.Size(166, 14)
        Me.txt452.String = ""
        Me.txt452.SuppressZeros = False
        Me.txt452.TabIndex = 160
        Me.txt452.TabOrder = 2
        Me.txt452.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.lbl455.Location = New System.Drawing.Point(463, 36)
        Me.lbl455.Name = "lbl455"
        Me.lbl455.RightJustified = False
        Me.lbl455.Size = New System.Drawing.Size(128, 14)
        Me.lbl455.TabIndex = 161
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
        Me.txt455.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt455.DataSourceTableName = Nothing
        Me.txt455.DataSourceUID = Nothing
        Me.txt455.Description = ""
        Me.txt455.DisplayDesc = True
        Me.txt455.FontSize = -1
        Me.txt455.FromPane = 0
        Me.txt455.LenDataSource = 1
        Me.txt455.LinkTo = "lbl455"
        Me.txt455.Location = New System.Drawing.Point(597, 36)
        Me.txt455.Multiline = True
        Me.txt455.Name = "txt455"
        Me.txt455.RightJustified = False
        Me.txt455.ShowSearchIconOnGotFocus = False
        Me.txt455.Size = New System.Drawing.Size(166, 14)
        Me.txt455.TabIndex = 162
        Me.txt455.TabOrder = 5
        Me.txt455.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt455.ToPane = 1
        Me.txt455.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt455.WithEvents = False
        '
        'lbl456
        '
        Me.lbl456.AffectsFormMode = True
        Me.lbl456.Caption = "Código da tarifa"
        Me.lbl456.Description = ""
        Me.lbl456.DisplayDesc = False
        Me.lbl456.FontSize = -1
        Me.lbl456.FromPane = 0
        Me.lbl456.Image = Nothing
        Me.lbl456.LinkTo = "txt456"
        Me.lbl456.Location = New System.Drawing.Point(463, 56)
        Me.lbl456.Name = "lbl456"
        Me.lbl456.RightJustified = False
        Me.lbl456.Size = New System.Drawing.Size(128, 14)
        Me.lbl456.TabIndex = 163
        Me.lbl456.Text = "Código da tarifa"
        Me.lbl456.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt456.Location = New System.Drawing.Point(597, 56)
        Me.txt456.Multiline = True
        Me.txt456.Name = "txt456"
        Me.txt456.QuebraAutomaticaLinha = False
        Me.txt456.RightJustified = False
        Me.txt456.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt456.ShowSearchIconOnGotFocus = False
        Me.txt456.Size = New System.Drawing.Size(166, 14)
        Me.txt456.String = ""
        Me.txt456.SuppressZeros = False
        Me.txt456.TabIndex = 164
        Me.txt456.TabOrder = 6
        Me.txt456.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt456.ToPane = 1
        Me.txt456.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt456.Value = ""
        Me.txt456.WithEvents = False
        '
        'lbl457
        '
        Me.lbl457.AffectsFormMode = True
        Me.lbl457.Caption = "Valor da tarifa"
        Me.lbl457.Description = ""
        Me.lbl457.DisplayDesc = False
        Me.lbl457.FontSize = -1
        Me.lbl457.FromPane = 0
        Me.lbl457.Image = Nothing
        Me.lbl457.LinkTo = "txt457"
        Me.lbl457.Location = New System.Drawing.Point(463, 76)
        Me.lbl457.Name = "lbl457"
        Me.lbl457.RightJustified = False
        Me.lbl457.Size = New System.Drawing.Size(128, 14)
        Me.lbl457.TabIndex = 165
        Me.lbl457.Text = "Valor da tarifa"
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
        Me.txt457.Location = New System.Drawing.Point(597, 76)
        Me.txt457.Multiline = True
        Me.txt457.Name = "txt457"
        Me.txt457.QuebraAutomaticaLinha = False
        Me.txt457.RightJustified = False
        Me.txt457.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt457.ShowSearchIconOnGotFocus = False
        Me.txt457.Size = New System.Drawing.Size(166, 14)
        Me.txt457.String = ""
        Me.txt457.SuppressZeros = False
        Me.txt457.TabIndex = 166
        Me.txt457.TabOrder = 7
        Me.txt457.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt457.ToPane = 1
        Me.txt457.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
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
        Me.lbl458.Location = New System.Drawing.Point(10, 174)
        Me.lbl458.Name = "lbl458"
        Me.lbl458.RightJustified = False
        Me.lbl458.Size = New System.Drawing.Size(128, 14)
        Me.lbl458.TabIndex = 167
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
        Me.txt458.Location = New System.Drawing.Point(144, 174)
        Me.txt458.Multiline = True
        Me.txt458.Name = "txt458"
        Me.txt458.QuebraAutomaticaLinha = False
        Me.txt458.RightJustified = False
        Me.txt458.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt458.ShowSearchIconOnGotFocus = False
        Me.txt458.Size = New System.Drawing.Size(166, 14)
        Me.txt458.String = ""
        Me.txt458.SuppressZeros = False
        Me.txt458.TabIndex = 168
        Me.txt458.TabOrder = 8
        Me.txt458.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt458.ToPane = 1
        Me.txt458.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt458.Value = ""
        Me.txt458.WithEvents = False
        '
        'AGLCTeFrMAer
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblPeriAe)
        Me.Controls.Add(Me.lblOIM)
        Me.Controls.Add(Me.lblONCar)
        Me.Controls.Add(Me.lblOTar)
        Me.Controls.Add(Me.lblOMA)
        Me.Controls.Add(Me.lbl450)
        Me.Controls.Add(Me.txt450)
        Me.Controls.Add(Me.lbl451)
        Me.Controls.Add(Me.txt451)
        Me.Controls.Add(Me.lbl452)
        Me.Controls.Add(Me.txt452)
        Me.Controls.Add(Me.lbl455)
        Me.Controls.Add(Me.txt455)
        Me.Controls.Add(Me.lbl456)
        Me.Controls.Add(Me.txt456)
        Me.Controls.Add(Me.lbl457)
        Me.Controls.Add(Me.txt457)
        Me.Controls.Add(Me.lbl458)
        Me.Controls.Add(Me.txt458)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrMAer"
        Me.Size = New System.Drawing.Size(822, 401)
        Me.Title = "Modal Aéreo"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
