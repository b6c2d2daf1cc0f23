Namespace Forms
Partial Class AGLCTeFEnv
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt1 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt3 As B1.Forms.Adapters.EditTextAdapter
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
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblOEnd As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnMPN As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txt12 As B1.Forms.Adapters.EditTextAdapter

    Private Sub InitializeComponent()
        btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        btnUP = New B1.Forms.Adapters.ButtonAdapter()
        lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        txt1 = New B1.Forms.Adapters.EditTextAdapter()
        lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        txt2 = New B1.Forms.Adapters.EditTextAdapter()
        lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        txt3 = New B1.Forms.Adapters.EditTextAdapter()
        lbl4 = New B1.Forms.Adapters.StaticTextAdapter()
        txt4 = New B1.Forms.Adapters.EditTextAdapter()
        lbl5 = New B1.Forms.Adapters.StaticTextAdapter()
        txt5 = New B1.Forms.Adapters.EditTextAdapter()
        lbl6 = New B1.Forms.Adapters.StaticTextAdapter()
        txt6 = New B1.Forms.Adapters.EditTextAdapter()
        lbl7 = New B1.Forms.Adapters.StaticTextAdapter()
        txt7 = New B1.Forms.Adapters.EditTextAdapter()
        lbl8 = New B1.Forms.Adapters.StaticTextAdapter()
        txt8 = New B1.Forms.Adapters.EditTextAdapter()
        lbl9 = New B1.Forms.Adapters.StaticTextAdapter()
        txt9 = New B1.Forms.Adapters.EditTextAdapter()
        lbl10 = New B1.Forms.Adapters.StaticTextAdapter()
        txt10 = New B1.Forms.Adapters.EditTextAdapter()
        lbl11 = New B1.Forms.Adapters.StaticTextAdapter()
        txt11 = New B1.Forms.Adapters.EditTextAdapter()
        lbl12 = New B1.Forms.Adapters.StaticTextAdapter()
        txt12 = New B1.Forms.Adapters.EditTextAdapter()
        btnDel = New B1.Forms.Adapters.ButtonAdapter()
        lblOEnd = New B1.Forms.Adapters.StaticTextAdapter()
        btnMPN = New B1.Forms.Adapters.ButtonAdapter()
        SuspendLayout()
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
        btnCancel.Location = New System.Drawing.Point(89, 299)
        btnCancel.Name = "btnCancel"
        btnCancel.RightJustified = False
        btnCancel.Size = New System.Drawing.Size(75, 20)
        btnCancel.TabIndex = 13
        btnCancel.Text = "Cancelar"
        btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        btnCancel.ToPane = 0
        btnCancel.UseVisualStyleBackColor = True
        btnCancel.WithEvents = True
        ' 
        ' btnUP
        ' 
        btnUP.AffectsFormMode = True
        btnUP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnUP.Caption = "OK"
        btnUP.ChooseFromListUID = ""
        btnUP.Description = ""
        btnUP.DisplayDesc = False
        btnUP.FontSize = -1
        btnUP.FromPane = 0
        btnUP.Image = ""
        btnUP.LinkTo = ""
        btnUP.Location = New System.Drawing.Point(13, 299)
        btnUP.Name = "btnUP"
        btnUP.RightJustified = False
        btnUP.Size = New System.Drawing.Size(70, 20)
        btnUP.TabIndex = 37
        btnUP.Text = "OK"
        btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        btnUP.ToPane = 0
        btnUP.UseVisualStyleBackColor = True
        btnUP.WithEvents = True
        ' 
        ' lbl1
        ' 
        lbl1.AffectsFormMode = True
        lbl1.Caption = "Número do CNPJ"
        lbl1.Description = ""
        lbl1.DisplayDesc = False
        lbl1.FontSize = -1
        lbl1.FromPane = 0
        lbl1.Image = Nothing
        lbl1.LinkTo = "txt1"
        lbl1.Location = New System.Drawing.Point(10, 30)
        lbl1.Name = "lbl1"
        lbl1.RightJustified = False
        lbl1.Size = New System.Drawing.Size(160, 14)
        lbl1.TabIndex = 0
        lbl1.Text = "Número do CNPJ"
        lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl1.ToPane = 0
        lbl1.WithEvents = False
        ' 
        ' txt1
        ' 
        txt1.Active = False
        txt1.AffectsFormMode = True
        txt1.BackColor = -1
        txt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt1.DataSourceTableName = Nothing
        txt1.DataSourceUID = Nothing
        txt1.Description = ""
        txt1.DisplayDesc = False
        txt1.FontSize = -1
        txt1.FromPane = 0
        txt1.LenDataSource = 14
        txt1.LinkTo = "lbl1"
        txt1.Location = New System.Drawing.Point(185, 30)
        txt1.Multiline = True
        txt1.Name = "txt1"
        txt1.QuebraAutomaticaLinha = False
        txt1.RightJustified = False
        txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt1.Size = New System.Drawing.Size(140, 14)
        txt1.String = ""
        txt1.SuppressZeros = False
        txt1.TabIndex = 0
        txt1.TabOrder = 1
        txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt1.ToPane = 1
        txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt1.Value = ""
        txt1.WithEvents = False
        ' 
        ' lbl2
        ' 
        lbl2.AffectsFormMode = True
        lbl2.Caption = "Parceiro de negócio"
        lbl2.Description = ""
        lbl2.DisplayDesc = False
        lbl2.FontSize = -1
        lbl2.FromPane = 0
        lbl2.Image = Nothing
        lbl2.LinkTo = "txt2"
        lbl2.Location = New System.Drawing.Point(10, 10)
        lbl2.Name = "lbl2"
        lbl2.RightJustified = False
        lbl2.Size = New System.Drawing.Size(160, 14)
        lbl2.TabIndex = 1
        lbl2.Text = "Parceiro de negócio"
        lbl2.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        lbl2.ToPane = 0
        lbl2.WithEvents = False
        ' 
        ' txt2
        ' 
        txt2.Active = False
        txt2.AffectsFormMode = True
        txt2.BackColor = -1
        txt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt2.DataSourceTableName = Nothing
        txt2.DataSourceUID = Nothing
        txt2.Description = ""
        txt2.DisplayDesc = False
        txt2.FontSize = -1
        txt2.FromPane = 0
        txt2.LenDataSource = 15
        txt2.LinkTo = "lbl2"
        txt2.Location = New System.Drawing.Point(185, 10)
        txt2.Multiline = True
        txt2.Name = "txt2"
        txt2.QuebraAutomaticaLinha = False
        txt2.RightJustified = False
        txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt2.Size = New System.Drawing.Size(140, 14)
        txt2.String = ""
        txt2.SuppressZeros = False
        txt2.TabIndex = 1
        txt2.TabOrder = 0
        txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt2.ToPane = 1
        txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt2.Value = ""
        txt2.WithEvents = False
        ' 
        ' lbl3
        ' 
        lbl3.AffectsFormMode = True
        lbl3.Caption = "Inscrição Estadual"
        lbl3.Description = ""
        lbl3.DisplayDesc = False
        lbl3.FontSize = -1
        lbl3.FromPane = 0
        lbl3.Image = Nothing
        lbl3.LinkTo = "txt3"
        lbl3.Location = New System.Drawing.Point(10, 50)
        lbl3.Name = "lbl3"
        lbl3.RightJustified = False
        lbl3.Size = New System.Drawing.Size(160, 14)
        lbl3.TabIndex = 2
        lbl3.Text = "Inscrição Estadual"
        lbl3.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        lbl3.ToPane = 0
        lbl3.WithEvents = False
        ' 
        ' txt3
        ' 
        txt3.Active = False
        txt3.AffectsFormMode = True
        txt3.BackColor = -1
        txt3.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt3.DataSourceTableName = Nothing
        txt3.DataSourceUID = Nothing
        txt3.Description = ""
        txt3.DisplayDesc = False
        txt3.FontSize = -1
        txt3.FromPane = 0
        txt3.LenDataSource = 14
        txt3.LinkTo = "lbl3"
        txt3.Location = New System.Drawing.Point(185, 50)
        txt3.Multiline = True
        txt3.Name = "txt3"
        txt3.QuebraAutomaticaLinha = False
        txt3.RightJustified = False
        txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt3.Size = New System.Drawing.Size(140, 14)
        txt3.String = ""
        txt3.SuppressZeros = False
        txt3.TabIndex = 2
        txt3.TabOrder = 2
        txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt3.ToPane = 1
        txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt3.Value = ""
        txt3.WithEvents = False
        ' 
        ' lbl4
        ' 
        lbl4.AffectsFormMode = True
        lbl4.Caption = "Razão Social ou Nome"
        lbl4.Description = ""
        lbl4.DisplayDesc = False
        lbl4.FontSize = -1
        lbl4.FromPane = 0
        lbl4.Image = Nothing
        lbl4.LinkTo = "txt4"
        lbl4.Location = New System.Drawing.Point(10, 70)
        lbl4.Name = "lbl4"
        lbl4.RightJustified = False
        lbl4.Size = New System.Drawing.Size(160, 14)
        lbl4.TabIndex = 3
        lbl4.Text = "Razão Social ou Nome"
        lbl4.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl4.ToPane = 0
        lbl4.WithEvents = False
        ' 
        ' txt4
        ' 
        txt4.Active = False
        txt4.AffectsFormMode = True
        txt4.BackColor = -1
        txt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt4.DataSourceTableName = Nothing
        txt4.DataSourceUID = Nothing
        txt4.Description = ""
        txt4.DisplayDesc = False
        txt4.FontSize = -1
        txt4.FromPane = 0
        txt4.LenDataSource = 60
        txt4.LinkTo = "lbl4"
        txt4.Location = New System.Drawing.Point(185, 70)
        txt4.Multiline = True
        txt4.Name = "txt4"
        txt4.QuebraAutomaticaLinha = False
        txt4.RightJustified = False
        txt4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt4.Size = New System.Drawing.Size(300, 14)
        txt4.String = ""
        txt4.SuppressZeros = False
        txt4.TabIndex = 3
        txt4.TabOrder = 3
        txt4.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt4.ToPane = 1
        txt4.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt4.Value = ""
        txt4.WithEvents = False
        ' 
        ' lbl5
        ' 
        lbl5.AffectsFormMode = True
        lbl5.Caption = "Logradouro"
        lbl5.Description = ""
        lbl5.DisplayDesc = False
        lbl5.FontSize = -1
        lbl5.FromPane = 0
        lbl5.Image = Nothing
        lbl5.LinkTo = "txt5"
        lbl5.Location = New System.Drawing.Point(10, 120)
        lbl5.Name = "lbl5"
        lbl5.RightJustified = False
        lbl5.Size = New System.Drawing.Size(160, 14)
        lbl5.TabIndex = 4
        lbl5.Text = "Logradouro"
        lbl5.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl5.ToPane = 0
        lbl5.WithEvents = False
        ' 
        ' txt5
        ' 
        txt5.Active = False
        txt5.AffectsFormMode = True
        txt5.BackColor = -1
        txt5.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt5.DataSourceTableName = Nothing
        txt5.DataSourceUID = Nothing
        txt5.Description = ""
        txt5.DisplayDesc = False
        txt5.FontSize = -1
        txt5.FromPane = 0
        txt5.LenDataSource = 254
        txt5.LinkTo = "lbl5"
        txt5.Location = New System.Drawing.Point(185, 120)
        txt5.Multiline = True
        txt5.Name = "txt5"
        txt5.QuebraAutomaticaLinha = False
        txt5.RightJustified = False
        txt5.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt5.Size = New System.Drawing.Size(300, 14)
        txt5.String = ""
        txt5.SuppressZeros = False
        txt5.TabIndex = 4
        txt5.TabOrder = 4
        txt5.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt5.ToPane = 1
        txt5.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt5.Value = ""
        txt5.WithEvents = False
        ' 
        ' lbl6
        ' 
        lbl6.AffectsFormMode = True
        lbl6.Caption = "Número"
        lbl6.Description = ""
        lbl6.DisplayDesc = False
        lbl6.FontSize = -1
        lbl6.FromPane = 0
        lbl6.Image = Nothing
        lbl6.LinkTo = "txt6"
        lbl6.Location = New System.Drawing.Point(10, 140)
        lbl6.Name = "lbl6"
        lbl6.RightJustified = False
        lbl6.Size = New System.Drawing.Size(160, 14)
        lbl6.TabIndex = 5
        lbl6.Text = "Número"
        lbl6.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        lbl6.ToPane = 0
        lbl6.WithEvents = False
        ' 
        ' txt6
        ' 
        txt6.Active = False
        txt6.AffectsFormMode = True
        txt6.BackColor = -1
        txt6.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt6.DataSourceTableName = Nothing
        txt6.DataSourceUID = Nothing
        txt6.Description = ""
        txt6.DisplayDesc = False
        txt6.FontSize = -1
        txt6.FromPane = 0
        txt6.LenDataSource = 60
        txt6.LinkTo = "lbl6"
        txt6.Location = New System.Drawing.Point(185, 140)
        txt6.Multiline = True
        txt6.Name = "txt6"
        txt6.QuebraAutomaticaLinha = False
        txt6.RightJustified = False
        txt6.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt6.Size = New System.Drawing.Size(140, 14)
        txt6.String = ""
        txt6.SuppressZeros = False
        txt6.TabIndex = 5
        txt6.TabOrder = 5
        txt6.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt6.ToPane = 1
        txt6.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt6.Value = ""
        txt6.WithEvents = False
        ' 
        ' lbl7
        ' 
        lbl7.AffectsFormMode = True
        lbl7.Caption = "Complemento"
        lbl7.Description = ""
        lbl7.DisplayDesc = False
        lbl7.FontSize = -1
        lbl7.FromPane = 0
        lbl7.Image = Nothing
        lbl7.LinkTo = "txt7"
        lbl7.Location = New System.Drawing.Point(10, 160)
        lbl7.Name = "lbl7"
        lbl7.RightJustified = False
        lbl7.Size = New System.Drawing.Size(160, 14)
        lbl7.TabIndex = 6
        lbl7.Text = "Complemento"
        lbl7.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        lbl7.ToPane = 0
        lbl7.WithEvents = False
        ' 
        ' txt7
        ' 
        txt7.Active = False
        txt7.AffectsFormMode = True
        txt7.BackColor = -1
        txt7.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt7.DataSourceTableName = Nothing
        txt7.DataSourceUID = Nothing
        txt7.Description = ""
        txt7.DisplayDesc = False
        txt7.FontSize = -1
        txt7.FromPane = 0
        txt7.LenDataSource = 60
        txt7.LinkTo = "lbl7"
        txt7.Location = New System.Drawing.Point(185, 160)
        txt7.Multiline = True
        txt7.Name = "txt7"
        txt7.QuebraAutomaticaLinha = False
        txt7.RightJustified = False
        txt7.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt7.Size = New System.Drawing.Size(300, 14)
        txt7.String = ""
        txt7.SuppressZeros = False
        txt7.TabIndex = 6
        txt7.TabOrder = 6
        txt7.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt7.ToPane = 1
        txt7.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt7.Value = ""
        txt7.WithEvents = False
        ' 
        ' lbl8
        ' 
        lbl8.AffectsFormMode = True
        lbl8.Caption = "Bairro"
        lbl8.Description = ""
        lbl8.DisplayDesc = False
        lbl8.FontSize = -1
        lbl8.FromPane = 0
        lbl8.Image = Nothing
        lbl8.LinkTo = "txt8"
        lbl8.Location = New System.Drawing.Point(10, 180)
        lbl8.Name = "lbl8"
        lbl8.RightJustified = False
        lbl8.Size = New System.Drawing.Size(160, 14)
        lbl8.TabIndex = 7
        lbl8.Text = "Bairro"
        lbl8.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        lbl8.ToPane = 0
        lbl8.WithEvents = False
        ' 
        ' txt8
        ' 
        txt8.Active = False
        txt8.AffectsFormMode = True
        txt8.BackColor = -1
        txt8.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt8.DataSourceTableName = Nothing
        txt8.DataSourceUID = Nothing
        txt8.Description = ""
        txt8.DisplayDesc = False
        txt8.FontSize = -1
        txt8.FromPane = 0
        txt8.LenDataSource = 60
        txt8.LinkTo = "lbl8"
        txt8.Location = New System.Drawing.Point(185, 180)
        txt8.Multiline = True
        txt8.Name = "txt8"
        txt8.QuebraAutomaticaLinha = False
        txt8.RightJustified = False
        txt8.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt8.Size = New System.Drawing.Size(300, 14)
        txt8.String = ""
        txt8.SuppressZeros = False
        txt8.TabIndex = 7
        txt8.TabOrder = 7
        txt8.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt8.ToPane = 1
        txt8.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt8.Value = ""
        txt8.WithEvents = False
        ' 
        ' lbl9
        ' 
        lbl9.AffectsFormMode = True
        lbl9.Caption = "Município (IBGE)"
        lbl9.Description = ""
        lbl9.DisplayDesc = False
        lbl9.FontSize = -1
        lbl9.FromPane = 0
        lbl9.Image = Nothing
        lbl9.LinkTo = "txt9"
        lbl9.Location = New System.Drawing.Point(10, 200)
        lbl9.Name = "lbl9"
        lbl9.RightJustified = False
        lbl9.Size = New System.Drawing.Size(160, 14)
        lbl9.TabIndex = 8
        lbl9.Text = "Município (IBGE)"
        lbl9.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl9.ToPane = 0
        lbl9.WithEvents = False
        ' 
        ' txt9
        ' 
        txt9.Active = False
        txt9.AffectsFormMode = True
        txt9.BackColor = -1
        txt9.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt9.DataSourceTableName = Nothing
        txt9.DataSourceUID = Nothing
        txt9.Description = ""
        txt9.DisplayDesc = False
        txt9.FontSize = -1
        txt9.FromPane = 0
        txt9.LenDataSource = 7
        txt9.LinkTo = "lbl9"
        txt9.Location = New System.Drawing.Point(185, 200)
        txt9.Multiline = True
        txt9.Name = "txt9"
        txt9.QuebraAutomaticaLinha = False
        txt9.RightJustified = False
        txt9.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt9.Size = New System.Drawing.Size(140, 14)
        txt9.String = ""
        txt9.SuppressZeros = False
        txt9.TabIndex = 8
        txt9.TabOrder = 8
        txt9.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt9.ToPane = 1
        txt9.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt9.Value = ""
        txt9.WithEvents = False
        ' 
        ' lbl10
        ' 
        lbl10.AffectsFormMode = True
        lbl10.Caption = "Nome do município"
        lbl10.Description = ""
        lbl10.DisplayDesc = False
        lbl10.FontSize = -1
        lbl10.FromPane = 0
        lbl10.Image = Nothing
        lbl10.LinkTo = "txt10"
        lbl10.Location = New System.Drawing.Point(10, 220)
        lbl10.Name = "lbl10"
        lbl10.RightJustified = False
        lbl10.Size = New System.Drawing.Size(160, 14)
        lbl10.TabIndex = 9
        lbl10.Text = "Nome do município"
        lbl10.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl10.ToPane = 0
        lbl10.WithEvents = False
        ' 
        ' txt10
        ' 
        txt10.Active = False
        txt10.AffectsFormMode = True
        txt10.BackColor = -1
        txt10.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt10.DataSourceTableName = Nothing
        txt10.DataSourceUID = Nothing
        txt10.Description = ""
        txt10.DisplayDesc = False
        txt10.FontSize = -1
        txt10.FromPane = 0
        txt10.LenDataSource = 60
        txt10.LinkTo = "lbl10"
        txt10.Location = New System.Drawing.Point(185, 220)
        txt10.Multiline = True
        txt10.Name = "txt10"
        txt10.QuebraAutomaticaLinha = False
        txt10.RightJustified = False
        txt10.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt10.Size = New System.Drawing.Size(300, 14)
        txt10.String = ""
        txt10.SuppressZeros = False
        txt10.TabIndex = 9
        txt10.TabOrder = 9
        txt10.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt10.ToPane = 1
        txt10.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt10.Value = ""
        txt10.WithEvents = False
        ' 
        ' lbl11
        ' 
        lbl11.AffectsFormMode = True
        lbl11.Caption = "CEP"
        lbl11.Description = ""
        lbl11.DisplayDesc = False
        lbl11.FontSize = -1
        lbl11.FromPane = 0
        lbl11.Image = Nothing
        lbl11.LinkTo = "txt11"
        lbl11.Location = New System.Drawing.Point(10, 240)
        lbl11.Name = "lbl11"
        lbl11.RightJustified = False
        lbl11.Size = New System.Drawing.Size(160, 14)
        lbl11.TabIndex = 10
        lbl11.Text = "CEP"
        lbl11.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl11.ToPane = 0
        lbl11.WithEvents = False
        ' 
        ' txt11
        ' 
        txt11.Active = False
        txt11.AffectsFormMode = True
        txt11.BackColor = -1
        txt11.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt11.DataSourceTableName = Nothing
        txt11.DataSourceUID = Nothing
        txt11.Description = ""
        txt11.DisplayDesc = False
        txt11.FontSize = -1
        txt11.FromPane = 0
        txt11.LenDataSource = 8
        txt11.LinkTo = "lbl11"
        txt11.Location = New System.Drawing.Point(185, 240)
        txt11.Multiline = True
        txt11.Name = "txt11"
        txt11.QuebraAutomaticaLinha = False
        txt11.RightJustified = False
        txt11.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt11.Size = New System.Drawing.Size(140, 14)
        txt11.String = ""
        txt11.SuppressZeros = False
        txt11.TabIndex = 10
        txt11.TabOrder = 10
        txt11.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt11.ToPane = 1
        txt11.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt11.Value = ""
        txt11.WithEvents = False
        ' 
        ' lbl12
        ' 
        lbl12.AffectsFormMode = True
        lbl12.Caption = "UF"
        lbl12.Description = ""
        lbl12.DisplayDesc = False
        lbl12.FontSize = -1
        lbl12.FromPane = 0
        lbl12.Image = Nothing
        lbl12.LinkTo = "txt12"
        lbl12.Location = New System.Drawing.Point(10, 260)
        lbl12.Name = "lbl12"
        lbl12.RightJustified = False
        lbl12.Size = New System.Drawing.Size(160, 14)
        lbl12.TabIndex = 11
        lbl12.Text = "UF"
        lbl12.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        lbl12.ToPane = 0
        lbl12.WithEvents = False
        ' 
        ' txt12
        ' 
        txt12.Active = False
        txt12.AffectsFormMode = True
        txt12.BackColor = -1
        txt12.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt12.DataSourceTableName = Nothing
        txt12.DataSourceUID = Nothing
        txt12.Description = ""
        txt12.DisplayDesc = False
        txt12.FontSize = -1
        txt12.FromPane = 0
        txt12.LenDataSource = 2
        txt12.LinkTo = "lbl12"
        txt12.Location = New System.Drawing.Point(185, 260)
        txt12.Multiline = True
        txt12.Name = "txt12"
        txt12.QuebraAutomaticaLinha = False
        txt12.RightJustified = False
        txt12.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt12.Size = New System.Drawing.Size(140, 14)
        txt12.String = ""
        txt12.SuppressZeros = False
        txt12.TabIndex = 11
        txt12.TabOrder = 11
        txt12.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        txt12.ToPane = 1
        txt12.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        txt12.Value = ""
        txt12.WithEvents = False
        ' 
        ' btnDel
        ' 
        btnDel.AffectsFormMode = True
        btnDel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnDel.Caption = "Remover"
        btnDel.ChooseFromListUID = ""
        btnDel.Description = ""
        btnDel.DisplayDesc = False
        btnDel.FontSize = -1
        btnDel.FromPane = 0
        btnDel.Image = ""
        btnDel.LinkTo = ""
        btnDel.Location = New System.Drawing.Point(415, 299)
        btnDel.Name = "btnDel"
        btnDel.RightJustified = False
        btnDel.Size = New System.Drawing.Size(70, 20)
        btnDel.TabIndex = 43
        btnDel.Text = "Remover"
        btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        btnDel.ToPane = 0
        btnDel.UseVisualStyleBackColor = True
        btnDel.WithEvents = True
        ' 
        ' lblOEnd
        ' 
        lblOEnd.AffectsFormMode = True
        lblOEnd.Caption = "Endereço"
        lblOEnd.Description = ""
        lblOEnd.DisplayDesc = False
        lblOEnd.FontSize = -1
        lblOEnd.FromPane = 0
        lblOEnd.Image = Nothing
        lblOEnd.LinkTo = "txt4"
        lblOEnd.Location = New System.Drawing.Point(10, 97)
        lblOEnd.Name = "lblOEnd"
        lblOEnd.RightJustified = False
        lblOEnd.Size = New System.Drawing.Size(160, 14)
        lblOEnd.TabIndex = 44
        lblOEnd.Text = "Endereço"
        lblOEnd.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        lblOEnd.ToPane = 0
        lblOEnd.WithEvents = False
        ' 
        ' btnMPN
        ' 
        btnMPN.AffectsFormMode = True
        btnMPN.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnMPN.Caption = "?"
        btnMPN.ChooseFromListUID = ""
        btnMPN.Description = ""
        btnMPN.DisplayDesc = False
        btnMPN.FontSize = -1
        btnMPN.FromPane = 0
        btnMPN.Image = ""
        btnMPN.LinkTo = ""
        btnMPN.Location = New System.Drawing.Point(331, 200)
        btnMPN.Name = "btnMPN"
        btnMPN.RightJustified = False
        btnMPN.Size = New System.Drawing.Size(26, 16)
        btnMPN.TabIndex = 148
        btnMPN.Text = "?"
        btnMPN.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        btnMPN.ToPane = 0
        btnMPN.UseVisualStyleBackColor = True
        btnMPN.WithEvents = True
        ' 
        ' AGLCTeFEnv
        ' 
        BorderType = 4
        Controls.Add(btnMPN)
        Controls.Add(lblOEnd)
        Controls.Add(btnDel)
        Controls.Add(btnUP)
        Controls.Add(btnCancel)
        Controls.Add(lbl1)
        Controls.Add(txt1)
        Controls.Add(lbl2)
        Controls.Add(txt2)
        Controls.Add(lbl3)
        Controls.Add(txt3)
        Controls.Add(lbl4)
        Controls.Add(txt4)
        Controls.Add(lbl5)
        Controls.Add(txt5)
        Controls.Add(lbl6)
        Controls.Add(txt6)
        Controls.Add(lbl7)
        Controls.Add(txt7)
        Controls.Add(lbl8)
        Controls.Add(txt8)
        Controls.Add(lbl9)
        Controls.Add(txt9)
        Controls.Add(lbl10)
        Controls.Add(txt10)
        Controls.Add(lbl11)
        Controls.Add(txt11)
        Controls.Add(lbl12)
        Controls.Add(txt12)
        LocationCenter = True
        Name = "AGLCTeFEnv"
        Size = New System.Drawing.Size(506, 335)
        Title = "Ferrovia envolvida"
        Me.WithEvents = True
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
End Namespace
