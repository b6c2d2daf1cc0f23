Imports B1Forms = B1.Forms.Adapters

Namespace Forms
Partial Class AGLCTeNF
    Inherits B1Forms.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt1 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt3 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl4 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt4 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl5 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt5 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl6 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt6 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl7 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt7 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl8 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt8 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl9 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt9 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl10 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt10 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl11 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt11 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl12 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt12 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl13 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt13 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl14 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt14 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl15 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt15 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl16 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblTUNT As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtTUNT As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblUC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblUT As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt16 As B1.Forms.Adapters.EditTextAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt3 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl4 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt4 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl5 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt5 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl6 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt6 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl7 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt7 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl8 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt8 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl9 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt9 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl10 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt10 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl11 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt11 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl12 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt12 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl13 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt13 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl14 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt14 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl15 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt15 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl16 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt16 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblTUNT = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtTUNT = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblUC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblUT = New B1.Forms.Adapters.StaticTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 477)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 477)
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
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "Número do Romaneio da NF"
        Me.lbl1.Description = ""
        Me.lbl1.DisplayDesc = False
        Me.lbl1.FontSize = -1
        Me.lbl1.FromPane = 0
        Me.lbl1.Image = Nothing
        Me.lbl1.LinkTo = "txt1"
        Me.lbl1.Location = New System.Drawing.Point(10, 154)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightJustified = False
        Me.lbl1.Size = New System.Drawing.Size(160, 14)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Número do Romaneio da NF"
        Me.lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl1.ToPane = 0
        Me.lbl1.WithEvents = False
        '
        'txt1
        '
        Me.txt1.Active = False
        Me.txt1.AffectsFormMode = True
        Me.txt1.BackColor = -1
        Me.txt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt1.DataSourceTableName = Nothing
        Me.txt1.DataSourceUID = Nothing
        Me.txt1.Description = ""
        Me.txt1.DisplayDesc = False
        Me.txt1.FontSize = -1
        Me.txt1.FromPane = 0
        Me.txt1.LenDataSource = 20
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(185, 154)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.QuebraAutomaticaLinha = False
        Me.txt1.RightJustified = False
        Me.txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt1.Size = New System.Drawing.Size(145, 14)
        Me.txt1.String = ""
        Me.txt1.SuppressZeros = False
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 14
        Me.txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt1.Value = ""
        Me.txt1.WithEvents = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Número do Pedido da NF"
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(353, 154)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(160, 14)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Número do Pedido da NF"
        Me.lbl2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl2.ToPane = 0
        Me.lbl2.WithEvents = False
        '
        'txt2
        '
        Me.txt2.Active = False
        Me.txt2.AffectsFormMode = True
        Me.txt2.BackColor = -1
        Me.txt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt2.DataSourceTableName = Nothing
        Me.txt2.DataSourceUID = Nothing
        Me.txt2.Description = ""
        Me.txt2.DisplayDesc = False
        Me.txt2.FontSize = -1
        Me.txt2.FromPane = 0
        Me.txt2.LenDataSource = 20
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(528, 154)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.Size = New System.Drawing.Size(145, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 1
        Me.txt2.TabOrder = 15
        Me.txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Modelo da Nota Fiscal"
        Me.lbl3.Description = ""
        Me.lbl3.DisplayDesc = False
        Me.lbl3.FontSize = -1
        Me.lbl3.FromPane = 0
        Me.lbl3.Image = Nothing
        Me.lbl3.LinkTo = "txt3"
        Me.lbl3.Location = New System.Drawing.Point(10, 14)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.RightJustified = False
        Me.lbl3.Size = New System.Drawing.Size(160, 14)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "Modelo da Nota Fiscal"
        Me.lbl3.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl3.ToPane = 0
        Me.lbl3.WithEvents = False
        '
        'txt3
        '
        Me.txt3.Active = False
        Me.txt3.AffectsFormMode = True
        Me.txt3.BackColor = -1
        Me.txt3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt3.DataSourceTableName = Nothing
        Me.txt3.DataSourceUID = Nothing
        Me.txt3.Description = ""
        Me.txt3.DisplayDesc = True
        Me.txt3.FontSize = -1
        Me.txt3.FromPane = 0
        Me.txt3.LenDataSource = 2
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(185, 14)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.RightJustified = False
        Me.txt3.Size = New System.Drawing.Size(145, 14)
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 0
        Me.txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt3.WithEvents = False
        '
        'lbl4
        '
        Me.lbl4.AffectsFormMode = True
        Me.lbl4.Caption = "Série"
        Me.lbl4.Description = ""
        Me.lbl4.DisplayDesc = False
        Me.lbl4.FontSize = -1
        Me.lbl4.FromPane = 0
        Me.lbl4.Image = Nothing
        Me.lbl4.LinkTo = "txt4"
        Me.lbl4.Location = New System.Drawing.Point(10, 34)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.RightJustified = False
        Me.lbl4.Size = New System.Drawing.Size(160, 14)
        Me.lbl4.TabIndex = 3
        Me.lbl4.Text = "Série"
        Me.lbl4.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl4.ToPane = 0
        Me.lbl4.WithEvents = False
        '
        'txt4
        '
        Me.txt4.Active = False
        Me.txt4.AffectsFormMode = True
        Me.txt4.BackColor = -1
        Me.txt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt4.DataSourceTableName = Nothing
        Me.txt4.DataSourceUID = Nothing
        Me.txt4.Description = ""
        Me.txt4.DisplayDesc = False
        Me.txt4.FontSize = -1
        Me.txt4.FromPane = 0
        Me.txt4.LenDataSource = 3
        Me.txt4.LinkTo = "lbl4"
        Me.txt4.Location = New System.Drawing.Point(185, 34)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.QuebraAutomaticaLinha = False
        Me.txt4.RightJustified = False
        Me.txt4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt4.Size = New System.Drawing.Size(145, 14)
        Me.txt4.String = ""
        Me.txt4.SuppressZeros = False
        Me.txt4.TabIndex = 3
        Me.txt4.TabOrder = 2
        Me.txt4.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt4.ToPane = 1
        Me.txt4.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt4.Value = ""
        Me.txt4.WithEvents = False
        '
        'lbl5
        '
        Me.lbl5.AffectsFormMode = True
        Me.lbl5.Caption = "Número "
        Me.lbl5.Description = ""
        Me.lbl5.DisplayDesc = False
        Me.lbl5.FontSize = -1
        Me.lbl5.FromPane = 0
        Me.lbl5.Image = Nothing
        Me.lbl5.LinkTo = "txt5"
        Me.lbl5.Location = New System.Drawing.Point(353, 34)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.RightJustified = False
        Me.lbl5.Size = New System.Drawing.Size(160, 14)
        Me.lbl5.TabIndex = 4
        Me.lbl5.Text = "Número "
        Me.lbl5.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl5.ToPane = 0
        Me.lbl5.WithEvents = False
        '
        'txt5
        '
        Me.txt5.Active = False
        Me.txt5.AffectsFormMode = True
        Me.txt5.BackColor = -1
        Me.txt5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt5.DataSourceTableName = Nothing
        Me.txt5.DataSourceUID = Nothing
        Me.txt5.Description = ""
        Me.txt5.DisplayDesc = False
        Me.txt5.FontSize = -1
        Me.txt5.FromPane = 0
        Me.txt5.LenDataSource = 20
        Me.txt5.LinkTo = "lbl5"
        Me.txt5.Location = New System.Drawing.Point(528, 34)
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.QuebraAutomaticaLinha = False
        Me.txt5.RightJustified = False
        Me.txt5.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt5.Size = New System.Drawing.Size(145, 14)
        Me.txt5.String = ""
        Me.txt5.SuppressZeros = False
        Me.txt5.TabIndex = 4
        Me.txt5.TabOrder = 3
        Me.txt5.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt5.ToPane = 1
        Me.txt5.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt5.Value = ""
        Me.txt5.WithEvents = False
        '
        'lbl6
        '
        Me.lbl6.AffectsFormMode = True
        Me.lbl6.Caption = "Data de Emissão"
        Me.lbl6.Description = ""
        Me.lbl6.DisplayDesc = False
        Me.lbl6.FontSize = -1
        Me.lbl6.FromPane = 0
        Me.lbl6.Image = Nothing
        Me.lbl6.LinkTo = "txt6"
        Me.lbl6.Location = New System.Drawing.Point(10, 54)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.RightJustified = False
        Me.lbl6.Size = New System.Drawing.Size(160, 14)
        Me.lbl6.TabIndex = 5
        Me.lbl6.Text = "Data de Emissão"
        Me.lbl6.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl6.ToPane = 0
        Me.lbl6.WithEvents = False
        '
        'txt6
        '
        Me.txt6.Active = False
        Me.txt6.AffectsFormMode = True
        Me.txt6.BackColor = -1
        Me.txt6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt6.DataSourceTableName = Nothing
        Me.txt6.DataSourceUID = Nothing
        Me.txt6.Description = ""
        Me.txt6.DisplayDesc = False
        Me.txt6.FontSize = -1
        Me.txt6.FromPane = 0
        Me.txt6.LenDataSource = 10
        Me.txt6.LinkTo = "lbl6"
        Me.txt6.Location = New System.Drawing.Point(185, 54)
        Me.txt6.Multiline = True
        Me.txt6.Name = "txt6"
        Me.txt6.QuebraAutomaticaLinha = False
        Me.txt6.RightJustified = False
        Me.txt6.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt6.Size = New System.Drawing.Size(145, 14)
        Me.txt6.String = ""
        Me.txt6.SuppressZeros = False
        Me.txt6.TabIndex = 5
        Me.txt6.TabOrder = 4
        Me.txt6.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt6.ToPane = 1
        Me.txt6.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt6.Value = ""
        Me.txt6.WithEvents = False
        '
        'lbl7
        '
        Me.lbl7.AffectsFormMode = True
        Me.lbl7.Caption = "Valor da BC do ICMS"
        Me.lbl7.Description = ""
        Me.lbl7.DisplayDesc = False
        Me.lbl7.FontSize = -1
        Me.lbl7.FromPane = 0
        Me.lbl7.Image = Nothing
        Me.lbl7.LinkTo = "txt7"
        Me.lbl7.Location = New System.Drawing.Point(10, 74)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.RightJustified = False
        Me.lbl7.Size = New System.Drawing.Size(160, 14)
        Me.lbl7.TabIndex = 6
        Me.lbl7.Text = "Valor da BC do ICMS"
        Me.lbl7.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl7.ToPane = 0
        Me.lbl7.WithEvents = False
        '
        'txt7
        '
        Me.txt7.Active = False
        Me.txt7.AffectsFormMode = True
        Me.txt7.BackColor = -1
        Me.txt7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt7.DataSourceTableName = Nothing
        Me.txt7.DataSourceUID = Nothing
        Me.txt7.Description = ""
        Me.txt7.DisplayDesc = False
        Me.txt7.FontSize = -1
        Me.txt7.FromPane = 0
        Me.txt7.LenDataSource = 53
        Me.txt7.LinkTo = "lbl7"
        Me.txt7.Location = New System.Drawing.Point(185, 74)
        Me.txt7.Multiline = True
        Me.txt7.Name = "txt7"
        Me.txt7.QuebraAutomaticaLinha = False
        Me.txt7.RightJustified = False
        Me.txt7.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt7.Size = New System.Drawing.Size(145, 14)
        Me.txt7.String = ""
        Me.txt7.SuppressZeros = False
        Me.txt7.TabIndex = 6
        Me.txt7.TabOrder = 6
        Me.txt7.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt7.ToPane = 1
        Me.txt7.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txt7.Value = ""
        Me.txt7.WithEvents = False
        '
        'lbl8
        '
        Me.lbl8.AffectsFormMode = True
        Me.lbl8.Caption = "Valor Total do ICMS"
        Me.lbl8.Description = ""
        Me.lbl8.DisplayDesc = False
        Me.lbl8.FontSize = -1
        Me.lbl8.FromPane = 0
        Me.lbl8.Image = Nothing
        Me.lbl8.LinkTo = "txt8"
        Me.lbl8.Location = New System.Drawing.Point(353, 74)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.RightJustified = False
        Me.lbl8.Size = New System.Drawing.Size(160, 14)
        Me.lbl8.TabIndex = 7
        Me.lbl8.Text = "Valor Total do ICMS"
        Me.lbl8.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl8.ToPane = 0
        Me.lbl8.WithEvents = False
        '
        'txt8
        '
        Me.txt8.Active = False
        Me.txt8.AffectsFormMode = True
        Me.txt8.BackColor = -1
        Me.txt8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt8.DataSourceTableName = Nothing
        Me.txt8.DataSourceUID = Nothing
        Me.txt8.Description = ""
        Me.txt8.DisplayDesc = False
        Me.txt8.FontSize = -1
        Me.txt8.FromPane = 0
        Me.txt8.LenDataSource = 53
        Me.txt8.LinkTo = "lbl8"
        Me.txt8.Location = New System.Drawing.Point(528, 74)
        Me.txt8.Multiline = True
        Me.txt8.Name = "txt8"
        Me.txt8.QuebraAutomaticaLinha = False
        Me.txt8.RightJustified = False
        Me.txt8.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt8.Size = New System.Drawing.Size(145, 14)
        Me.txt8.String = ""
        Me.txt8.SuppressZeros = False
        Me.txt8.TabIndex = 7
        Me.txt8.TabOrder = 7
        Me.txt8.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt8.ToPane = 1
        Me.txt8.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txt8.Value = ""
        Me.txt8.WithEvents = False
        '
        'lbl9
        '
        Me.lbl9.AffectsFormMode = True
        Me.lbl9.Caption = "Valor da BC do ICMS ST"
        Me.lbl9.Description = ""
        Me.lbl9.DisplayDesc = False
        Me.lbl9.FontSize = -1
        Me.lbl9.FromPane = 0
        Me.lbl9.Image = Nothing
        Me.lbl9.LinkTo = "txt9"
        Me.lbl9.Location = New System.Drawing.Point(10, 94)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.RightJustified = False
        Me.lbl9.Size = New System.Drawing.Size(160, 14)
        Me.lbl9.TabIndex = 8
        Me.lbl9.Text = "Valor da BC do ICMS ST"
        Me.lbl9.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl9.ToPane = 0
        Me.lbl9.WithEvents = False
        '
        'txt9
        '
        Me.txt9.Active = False
        Me.txt9.AffectsFormMode = True
        Me.txt9.BackColor = -1
        Me.txt9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt9.DataSourceTableName = Nothing
        Me.txt9.DataSourceUID = Nothing
        Me.txt9.Description = ""
        Me.txt9.DisplayDesc = False
        Me.txt9.FontSize = -1
        Me.txt9.FromPane = 0
        Me.txt9.LenDataSource = 53
        Me.txt9.LinkTo = "lbl9"
        Me.txt9.Location = New System.Drawing.Point(185, 94)
        Me.txt9.Multiline = True
        Me.txt9.Name = "txt9"
        Me.txt9.QuebraAutomaticaLinha = False
        Me.txt9.RightJustified = False
        Me.txt9.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt9.Size = New System.Drawing.Size(145, 14)
        Me.txt9.String = ""
        Me.txt9.SuppressZeros = False
        Me.txt9.TabIndex = 8
        Me.txt9.TabOrder = 8
        Me.txt9.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt9.ToPane = 1
        Me.txt9.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txt9.Value = ""
        Me.txt9.WithEvents = False
        '
        'lbl10
        '
        Me.lbl10.AffectsFormMode = True
        Me.lbl10.Caption = "Valor Total do ICMS ST"
        Me.lbl10.Description = ""
        Me.lbl10.DisplayDesc = False
        Me.lbl10.FontSize = -1
        Me.lbl10.FromPane = 0
        Me.lbl10.Image = Nothing
        Me.lbl10.LinkTo = "txt10"
        Me.lbl10.Location = New System.Drawing.Point(353, 94)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.RightJustified = False
        Me.lbl10.Size = New System.Drawing.Size(160, 14)
        Me.lbl10.TabIndex = 9
        Me.lbl10.Text = "Valor Total do ICMS ST"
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
        Me.txt10.Description = ""
        Me.txt10.DisplayDesc = False
        Me.txt10.FontSize = -1
        Me.txt10.FromPane = 0
        Me.txt10.LenDataSource = 53
        Me.txt10.LinkTo = "lbl10"
        Me.txt10.Location = New System.Drawing.Point(528, 94)
        Me.txt10.Multiline = True
        Me.txt10.Name = "txt10"
        Me.txt10.QuebraAutomaticaLinha = False
        Me.txt10.RightJustified = False
        Me.txt10.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt10.Size = New System.Drawing.Size(145, 14)
        Me.txt10.String = ""
        Me.txt10.SuppressZeros = False
        Me.txt10.TabIndex = 9
        Me.txt10.TabOrder = 9
        Me.txt10.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt10.ToPane = 1
        Me.txt10.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txt10.Value = ""
        Me.txt10.WithEvents = False
        '
        'lbl11
        '
        Me.lbl11.AffectsFormMode = True
        Me.lbl11.Caption = "Valor Total dos Produtos"
        Me.lbl11.Description = ""
        Me.lbl11.DisplayDesc = False
        Me.lbl11.FontSize = -1
        Me.lbl11.FromPane = 0
        Me.lbl11.Image = Nothing
        Me.lbl11.LinkTo = "txt11"
        Me.lbl11.Location = New System.Drawing.Point(10, 114)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.RightJustified = False
        Me.lbl11.Size = New System.Drawing.Size(160, 14)
        Me.lbl11.TabIndex = 10
        Me.lbl11.Text = "Valor Total dos Produtos"
        Me.lbl11.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl11.ToPane = 0
        Me.lbl11.WithEvents = False
        '
        'txt11
        '
        Me.txt11.Active = False
        Me.txt11.AffectsFormMode = True
        Me.txt11.BackColor = -1
        Me.txt11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt11.DataSourceTableName = Nothing
        Me.txt11.DataSourceUID = Nothing
        Me.txt11.Description = ""
        Me.txt11.DisplayDesc = False
        Me.txt11.FontSize = -1
        Me.txt11.FromPane = 0
        Me.txt11.LenDataSource = 53
        Me.txt11.LinkTo = "lbl11"
        Me.txt11.Location = New System.Drawing.Point(185, 114)
        Me.txt11.Multiline = True
        Me.txt11.Name = "txt11"
        Me.txt11.QuebraAutomaticaLinha = False
        Me.txt11.RightJustified = False
        Me.txt11.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt11.Size = New System.Drawing.Size(145, 14)
        Me.txt11.String = ""
        Me.txt11.SuppressZeros = False
        Me.txt11.TabIndex = 10
        Me.txt11.TabOrder = 10
        Me.txt11.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt11.ToPane = 1
        Me.txt11.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txt11.Value = ""
        Me.txt11.WithEvents = False
        '
        'lbl12
        '
        Me.lbl12.AffectsFormMode = True
        Me.lbl12.Caption = "Valor Total da NF"
        Me.lbl12.Description = ""
        Me.lbl12.DisplayDesc = False
        Me.lbl12.FontSize = -1
        Me.lbl12.FromPane = 0
        Me.lbl12.Image = Nothing
        Me.lbl12.LinkTo = "txt12"
        Me.lbl12.Location = New System.Drawing.Point(353, 114)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.RightJustified = False
        Me.lbl12.Size = New System.Drawing.Size(160, 14)
        Me.lbl12.TabIndex = 11
        Me.lbl12.Text = "Valor Total da NF"
        Me.lbl12.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl12.ToPane = 0
        Me.lbl12.WithEvents = False
        '
        'txt12
        '
        Me.txt12.Active = False
        Me.txt12.AffectsFormMode = True
        Me.txt12.BackColor = -1
        Me.txt12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt12.DataSourceTableName = Nothing
        Me.txt12.DataSourceUID = Nothing
        Me.txt12.Description = ""
        Me.txt12.DisplayDesc = False
        Me.txt12.FontSize = -1
        Me.txt12.FromPane = 0
        Me.txt12.LenDataSource = 53
        Me.txt12.LinkTo = "lbl12"
        Me.txt12.Location = New System.Drawing.Point(528, 114)
        Me.txt12.Multiline = True
        Me.txt12.Name = "txt12"
        Me.txt12.QuebraAutomaticaLinha = False
        Me.txt12.RightJustified = False
        Me.txt12.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt12.Size = New System.Drawing.Size(145, 14)
        Me.txt12.String = ""
        Me.txt12.SuppressZeros = False
        Me.txt12.TabIndex = 11
        Me.txt12.TabOrder = 11
        Me.txt12.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt12.ToPane = 1
        Me.txt12.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txt12.Value = ""
        Me.txt12.WithEvents = False
        '
        'lbl13
        '
        Me.lbl13.AffectsFormMode = True
        Me.lbl13.Caption = "CFOP Predominante"
        Me.lbl13.Description = ""
        Me.lbl13.DisplayDesc = False
        Me.lbl13.FontSize = -1
        Me.lbl13.FromPane = 0
        Me.lbl13.Image = Nothing
        Me.lbl13.LinkTo = "txt13"
        Me.lbl13.Location = New System.Drawing.Point(353, 14)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.RightJustified = False
        Me.lbl13.Size = New System.Drawing.Size(160, 14)
        Me.lbl13.TabIndex = 12
        Me.lbl13.Text = "CFOP Predominante"
        Me.lbl13.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl13.ToPane = 0
        Me.lbl13.WithEvents = False
        '
        'txt13
        '
        Me.txt13.Active = False
        Me.txt13.AffectsFormMode = True
        Me.txt13.BackColor = -1
        Me.txt13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt13.DataSourceTableName = Nothing
        Me.txt13.DataSourceUID = Nothing
        Me.txt13.Description = ""
        Me.txt13.DisplayDesc = False
        Me.txt13.FontSize = -1
        Me.txt13.FromPane = 0
        Me.txt13.LenDataSource = 4
        Me.txt13.LinkTo = "lbl13"
        Me.txt13.Location = New System.Drawing.Point(528, 14)
        Me.txt13.Multiline = True
        Me.txt13.Name = "txt13"
        Me.txt13.QuebraAutomaticaLinha = False
        Me.txt13.RightJustified = False
        Me.txt13.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt13.Size = New System.Drawing.Size(145, 14)
        Me.txt13.String = ""
        Me.txt13.SuppressZeros = False
        Me.txt13.TabIndex = 12
        Me.txt13.TabOrder = 1
        Me.txt13.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt13.ToPane = 1
        Me.txt13.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt13.Value = ""
        Me.txt13.WithEvents = False
        '
        'lbl14
        '
        Me.lbl14.AffectsFormMode = True
        Me.lbl14.Caption = "Peso total em Kg"
        Me.lbl14.Description = ""
        Me.lbl14.DisplayDesc = False
        Me.lbl14.FontSize = -1
        Me.lbl14.FromPane = 0
        Me.lbl14.Image = Nothing
        Me.lbl14.LinkTo = "txt14"
        Me.lbl14.Location = New System.Drawing.Point(10, 134)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.RightJustified = False
        Me.lbl14.Size = New System.Drawing.Size(160, 14)
        Me.lbl14.TabIndex = 13
        Me.lbl14.Text = "Peso total em Kg"
        Me.lbl14.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl14.ToPane = 0
        Me.lbl14.WithEvents = False
        '
        'txt14
        '
        Me.txt14.Active = False
        Me.txt14.AffectsFormMode = True
        Me.txt14.BackColor = -1
        Me.txt14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt14.DataSourceTableName = Nothing
        Me.txt14.DataSourceUID = Nothing
        Me.txt14.Description = ""
        Me.txt14.DisplayDesc = False
        Me.txt14.FontSize = -1
        Me.txt14.FromPane = 0
        Me.txt14.LenDataSource = 53
        Me.txt14.LinkTo = "lbl14"
        Me.txt14.Location = New System.Drawing.Point(185, 134)
        Me.txt14.Multiline = True
        Me.txt14.Name = "txt14"
        Me.txt14.QuebraAutomaticaLinha = False
        Me.txt14.RightJustified = False
        Me.txt14.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt14.Size = New System.Drawing.Size(145, 14)
        Me.txt14.String = ""
        Me.txt14.SuppressZeros = False
        Me.txt14.TabIndex = 13
        Me.txt14.TabOrder = 12
        Me.txt14.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt14.ToPane = 1
        Me.txt14.TypeDataSource = SAPbouiCOM.BoDataType.dt_MEASURE
        Me.txt14.Value = ""
        Me.txt14.WithEvents = False
        '
        'lbl15
        '
        Me.lbl15.AffectsFormMode = True
        Me.lbl15.Caption = "PIN SUFRAMA"
        Me.lbl15.Description = ""
        Me.lbl15.DisplayDesc = False
        Me.lbl15.FontSize = -1
        Me.lbl15.FromPane = 0
        Me.lbl15.Image = Nothing
        Me.lbl15.LinkTo = "txt15"
        Me.lbl15.Location = New System.Drawing.Point(353, 134)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.RightJustified = False
        Me.lbl15.Size = New System.Drawing.Size(160, 14)
        Me.lbl15.TabIndex = 14
        Me.lbl15.Text = "PIN SUFRAMA"
        Me.lbl15.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.txt15.Description = ""
        Me.txt15.DisplayDesc = False
        Me.txt15.FontSize = -1
        Me.txt15.FromPane = 0
        Me.txt15.LenDataSource = 9
        Me.txt15.LinkTo = "lbl15"
        Me.txt15.Location = New System.Drawing.Point(528, 134)
        Me.txt15.Multiline = True
        Me.txt15.Name = "txt15"
        Me.txt15.QuebraAutomaticaLinha = False
        Me.txt15.RightJustified = False
        Me.txt15.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt15.Size = New System.Drawing.Size(145, 14)
        Me.txt15.String = ""
        Me.txt15.SuppressZeros = False
        Me.txt15.TabIndex = 14
        Me.txt15.TabOrder = 13
        Me.txt15.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt15.ToPane = 1
        Me.txt15.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt15.Value = ""
        Me.txt15.WithEvents = False
        '
        'lbl16
        '
        Me.lbl16.AffectsFormMode = True
        Me.lbl16.Caption = "Data prevista de entrega"
        Me.lbl16.Description = ""
        Me.lbl16.DisplayDesc = False
        Me.lbl16.FontSize = -1
        Me.lbl16.FromPane = 0
        Me.lbl16.Image = Nothing
        Me.lbl16.LinkTo = "txt16"
        Me.lbl16.Location = New System.Drawing.Point(353, 54)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.RightJustified = False
        Me.lbl16.Size = New System.Drawing.Size(160, 14)
        Me.lbl16.TabIndex = 15
        Me.lbl16.Text = "Data prevista de entrega"
        Me.lbl16.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl16.ToPane = 0
        Me.lbl16.WithEvents = False
        '
        'txt16
        '
        Me.txt16.Active = False
        Me.txt16.AffectsFormMode = True
        Me.txt16.BackColor = -1
        Me.txt16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt16.DataSourceTableName = Nothing
        Me.txt16.DataSourceUID = Nothing
        Me.txt16.Description = ""
        Me.txt16.DisplayDesc = False
        Me.txt16.FontSize = -1
        Me.txt16.FromPane = 0
        Me.txt16.LenDataSource = 10
        Me.txt16.LinkTo = "lbl16"
        Me.txt16.Location = New System.Drawing.Point(528, 54)
        Me.txt16.Multiline = True
        Me.txt16.Name = "txt16"
        Me.txt16.QuebraAutomaticaLinha = False
        Me.txt16.RightJustified = False
        Me.txt16.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt16.Size = New System.Drawing.Size(145, 14)
        Me.txt16.String = ""
        Me.txt16.SuppressZeros = False
        Me.txt16.TabIndex = 15
        Me.txt16.TabOrder = 5
        Me.txt16.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt16.ToPane = 1
        Me.txt16.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt16.Value = ""
        Me.txt16.WithEvents = False
        '
        'btnDel
        '
        Me.btnDel.AffectsFormMode = True
        Me.btnDel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnDel.Caption = "Remover"
        Me.btnDel.ChooseFromListUID = ""
        Me.btnDel.Description = ""
        Me.btnDel.DisplayDesc = False
        Me.btnDel.FontSize = -1
        Me.btnDel.FromPane = 0
        Me.btnDel.Image = ""
        Me.btnDel.LinkTo = ""
        Me.btnDel.Location = New System.Drawing.Point(598, 477)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(75, 20)
        Me.btnDel.TabIndex = 42
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'lblTUNT
        '
        Me.lblTUNT.AffectsFormMode = True
        Me.lblTUNT.Caption = "Tipo Unidade Transporte"
        Me.lblTUNT.Description = ""
        Me.lblTUNT.DisplayDesc = False
        Me.lblTUNT.FontSize = -1
        Me.lblTUNT.FromPane = 0
        Me.lblTUNT.Image = Nothing
        Me.lblTUNT.LinkTo = "txtTUNT"
        Me.lblTUNT.Location = New System.Drawing.Point(10, 174)
        Me.lblTUNT.Name = "lblTUNT"
        Me.lblTUNT.RightJustified = False
        Me.lblTUNT.Size = New System.Drawing.Size(160, 14)
        Me.lblTUNT.TabIndex = 158
        Me.lblTUNT.Text = "Tipo Unidade Transporte"
        Me.lblTUNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblTUNT.ToPane = 0
        Me.lblTUNT.WithEvents = False
        '
        'txtTUNT
        '
        Me.txtTUNT.Active = False
        Me.txtTUNT.AffectsFormMode = True
        Me.txtTUNT.BackColor = -1
        Me.txtTUNT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTUNT.DataSourceTableName = Nothing
        Me.txtTUNT.DataSourceUID = Nothing
        Me.txtTUNT.Description = ""
        Me.txtTUNT.DisplayDesc = True
        Me.txtTUNT.FontSize = -1
        Me.txtTUNT.FromPane = 0
        Me.txtTUNT.LenDataSource = 1
        Me.txtTUNT.LinkTo = "lblTUNT"
        Me.txtTUNT.Location = New System.Drawing.Point(185, 174)
        Me.txtTUNT.Multiline = True
        Me.txtTUNT.Name = "txtTUNT"
        Me.txtTUNT.RightJustified = False
        Me.txtTUNT.Size = New System.Drawing.Size(145, 14)
        Me.txtTUNT.TabIndex = 157
        Me.txtTUNT.TabOrder = 16
        Me.txtTUNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txtTUNT.ToPane = 1
        Me.txtTUNT.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txtTUNT.WithEvents = True
        '
        'lblUC
        '
        Me.lblUC.AffectsFormMode = True
        Me.lblUC.Caption = "Unidades de Carga"
        Me.lblUC.Description = ""
        Me.lblUC.DisplayDesc = False
        Me.lblUC.FontSize = -1
        Me.lblUC.FromPane = 0
        Me.lblUC.Image = Nothing
        Me.lblUC.LinkTo = ""
        Me.lblUC.Location = New System.Drawing.Point(10, 353)
        Me.lblUC.Name = "lblUC"
        Me.lblUC.RightJustified = False
        Me.lblUC.Size = New System.Drawing.Size(562, 14)
        Me.lblUC.TabIndex = 156
        Me.lblUC.Text = "Unidades de Carga"
        Me.lblUC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblUC.ToPane = 0
        Me.lblUC.WithEvents = False
        '
        'lblUT
        '
        Me.lblUT.AffectsFormMode = True
        Me.lblUT.Caption = "Unidades de Transporte"
        Me.lblUT.Description = ""
        Me.lblUT.DisplayDesc = False
        Me.lblUT.FontSize = -1
        Me.lblUT.FromPane = 0
        Me.lblUT.Image = Nothing
        Me.lblUT.LinkTo = ""
        Me.lblUT.Location = New System.Drawing.Point(10, 195)
        Me.lblUT.Name = "lblUT"
        Me.lblUT.RightJustified = False
        Me.lblUT.Size = New System.Drawing.Size(562, 14)
        Me.lblUT.TabIndex = 155
        Me.lblUT.Text = "Unidades de Transporte"
        Me.lblUT.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblUT.ToPane = 0
        Me.lblUT.WithEvents = False
        '
        'AGLCTeNF
        '
        Me.Controls.Add(Me.lblTUNT)
        Me.Controls.Add(Me.txtTUNT)
        Me.Controls.Add(Me.lblUC)
        Me.Controls.Add(Me.lblUT)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.lbl8)
        Me.Controls.Add(Me.txt8)
        Me.Controls.Add(Me.lbl9)
        Me.Controls.Add(Me.txt9)
        Me.Controls.Add(Me.lbl10)
        Me.Controls.Add(Me.txt10)
        Me.Controls.Add(Me.lbl11)
        Me.Controls.Add(Me.txt11)
        Me.Controls.Add(Me.lbl12)
        Me.Controls.Add(Me.txt12)
        Me.Controls.Add(Me.lbl13)
        Me.Controls.Add(Me.txt13)
        Me.Controls.Add(Me.lbl14)
        Me.Controls.Add(Me.txt14)
        Me.Controls.Add(Me.lbl15)
        Me.Controls.Add(Me.txt15)
        Me.Controls.Add(Me.lbl16)
        Me.Controls.Add(Me.txt16)
        Me.LocationCenter = True
        Me.Name = "AGLCTeNF"
        Me.Size = New System.Drawing.Size(698, 522)
        Me.Title = "Informações de notas fiscais"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
