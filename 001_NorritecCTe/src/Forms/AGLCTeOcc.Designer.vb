Namespace Forms
Partial Class AGLCTeOcc
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt3 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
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
        Me.lblOEmi = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnUF = New B1.Forms.Adapters.ButtonAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 216)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 216)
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
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "Série da OCC"
        Me.lbl1.Description = ""
        Me.lbl1.DisplayDesc = False
        Me.lbl1.FontSize = -1
        Me.lbl1.FromPane = 0
        Me.lbl1.Image = Nothing
        Me.lbl1.LinkTo = "txt1"
        Me.lbl1.Location = New System.Drawing.Point(10, 10)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightJustified = False
        Me.lbl1.Size = New System.Drawing.Size(160, 14)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Série da OCC"
        Me.lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt1.LenDataSource = 3
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(185, 10)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.QuebraAutomaticaLinha = False
        Me.txt1.RightJustified = False
        Me.txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt1.Size = New System.Drawing.Size(41, 14)
        Me.txt1.String = ""
        Me.txt1.SuppressZeros = False
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 0
        Me.txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt1.Value = ""
        Me.txt1.WithEvents = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Número da OCC"
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(10, 30)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(160, 14)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Número da OCC"
        Me.lbl2.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
        Me.txt2.Location = New System.Drawing.Point(185, 30)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.Size = New System.Drawing.Size(136, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 1
        Me.txt2.TabOrder = 1
        Me.txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Data de emissão da OCC"
        Me.lbl3.Description = ""
        Me.lbl3.DisplayDesc = False
        Me.lbl3.FontSize = -1
        Me.lbl3.FromPane = 0
        Me.lbl3.Image = Nothing
        Me.lbl3.LinkTo = "txt3"
        Me.lbl3.Location = New System.Drawing.Point(10, 50)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.RightJustified = False
        Me.lbl3.Size = New System.Drawing.Size(160, 14)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "Data de emissão da OCC"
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
        Me.txt3.DisplayDesc = False
        Me.txt3.FontSize = -1
        Me.txt3.FromPane = 0
        Me.txt3.LenDataSource = 10
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(185, 50)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.Size = New System.Drawing.Size(136, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 2
        Me.txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt3.Value = ""
        Me.txt3.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(251, 216)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 42
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'lbl4
        '
        Me.lbl4.AffectsFormMode = True
        Me.lbl4.Caption = "Número do CNPJ"
        Me.lbl4.Description = ""
        Me.lbl4.DisplayDesc = False
        Me.lbl4.FontSize = -1
        Me.lbl4.FromPane = 0
        Me.lbl4.Image = Nothing
        Me.lbl4.LinkTo = "txt4"
        Me.lbl4.Location = New System.Drawing.Point(10, 125)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.RightJustified = False
        Me.lbl4.Size = New System.Drawing.Size(160, 14)
        Me.lbl4.TabIndex = 43
        Me.lbl4.Text = "Número do CNPJ"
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
        Me.txt4.LenDataSource = 14
        Me.txt4.LinkTo = "lbl4"
        Me.txt4.Location = New System.Drawing.Point(185, 125)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.QuebraAutomaticaLinha = False
        Me.txt4.RightJustified = False
        Me.txt4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt4.Size = New System.Drawing.Size(136, 14)
        Me.txt4.String = ""
        Me.txt4.SuppressZeros = False
        Me.txt4.TabIndex = 44
        Me.txt4.TabOrder = 4
        Me.txt4.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt4.ToPane = 1
        Me.txt4.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt4.Value = ""
        Me.txt4.WithEvents = False
        '
        'lbl5
        '
        Me.lbl5.AffectsFormMode = True
        Me.lbl5.Caption = "Parceiro de negócio"
        Me.lbl5.Description = ""
        Me.lbl5.DisplayDesc = False
        Me.lbl5.FontSize = -1
        Me.lbl5.FromPane = 0
        Me.lbl5.Image = Nothing
        Me.lbl5.LinkTo = "txt5"
        Me.lbl5.Location = New System.Drawing.Point(10, 105)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.RightJustified = False
        Me.lbl5.Size = New System.Drawing.Size(160, 14)
        Me.lbl5.TabIndex = 45
        Me.lbl5.Text = "Parceiro de negócio"
        Me.lbl5.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt5.LenDataSource = 15
        Me.txt5.LinkTo = "lbl5"
        Me.txt5.Location = New System.Drawing.Point(185, 105)
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.QuebraAutomaticaLinha = False
        Me.txt5.RightJustified = False
        Me.txt5.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt5.Size = New System.Drawing.Size(136, 14)
        Me.txt5.String = ""
        Me.txt5.SuppressZeros = False
        Me.txt5.TabIndex = 46
        Me.txt5.TabOrder = 3
        Me.txt5.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt5.ToPane = 1
        Me.txt5.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt5.Value = ""
        Me.txt5.WithEvents = False
        '
        'lbl6
        '
        Me.lbl6.AffectsFormMode = True
        Me.lbl6.Caption = "Inscrição Estadual"
        Me.lbl6.Description = ""
        Me.lbl6.DisplayDesc = False
        Me.lbl6.FontSize = -1
        Me.lbl6.FromPane = 0
        Me.lbl6.Image = Nothing
        Me.lbl6.LinkTo = "txt6"
        Me.lbl6.Location = New System.Drawing.Point(10, 145)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.RightJustified = False
        Me.lbl6.Size = New System.Drawing.Size(160, 14)
        Me.lbl6.TabIndex = 47
        Me.lbl6.Text = "Inscrição Estadual"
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
        Me.txt6.LenDataSource = 14
        Me.txt6.LinkTo = "lbl6"
        Me.txt6.Location = New System.Drawing.Point(185, 145)
        Me.txt6.Multiline = True
        Me.txt6.Name = "txt6"
        Me.txt6.QuebraAutomaticaLinha = False
        Me.txt6.RightJustified = False
        Me.txt6.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt6.Size = New System.Drawing.Size(136, 14)
        Me.txt6.String = ""
        Me.txt6.SuppressZeros = False
        Me.txt6.TabIndex = 48
        Me.txt6.TabOrder = 5
        Me.txt6.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt6.ToPane = 1
        Me.txt6.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt6.Value = ""
        Me.txt6.WithEvents = False
        '
        'lbl7
        '
        Me.lbl7.AffectsFormMode = True
        Me.lbl7.Caption = "Sigla da UF"
        Me.lbl7.Description = ""
        Me.lbl7.DisplayDesc = False
        Me.lbl7.FontSize = -1
        Me.lbl7.FromPane = 0
        Me.lbl7.Image = Nothing
        Me.lbl7.LinkTo = "txt7"
        Me.lbl7.Location = New System.Drawing.Point(10, 165)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.RightJustified = False
        Me.lbl7.Size = New System.Drawing.Size(160, 14)
        Me.lbl7.TabIndex = 49
        Me.lbl7.Text = "Sigla da UF"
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
        Me.txt7.LenDataSource = 2
        Me.txt7.LinkTo = "lbl7"
        Me.txt7.Location = New System.Drawing.Point(185, 165)
        Me.txt7.Multiline = True
        Me.txt7.Name = "txt7"
        Me.txt7.QuebraAutomaticaLinha = False
        Me.txt7.RightJustified = False
        Me.txt7.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt7.Size = New System.Drawing.Size(104, 14)
        Me.txt7.String = ""
        Me.txt7.SuppressZeros = False
        Me.txt7.TabIndex = 50
        Me.txt7.TabOrder = 6
        Me.txt7.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt7.ToPane = 1
        Me.txt7.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt7.Value = ""
        Me.txt7.WithEvents = False
        '
        'lbl8
        '
        Me.lbl8.AffectsFormMode = True
        Me.lbl8.Caption = "Telefone (99)99999999"
        Me.lbl8.Description = ""
        Me.lbl8.DisplayDesc = False
        Me.lbl8.FontSize = -1
        Me.lbl8.FromPane = 0
        Me.lbl8.Image = Nothing
        Me.lbl8.LinkTo = "txt8"
        Me.lbl8.Location = New System.Drawing.Point(10, 185)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.RightJustified = False
        Me.lbl8.Size = New System.Drawing.Size(160, 14)
        Me.lbl8.TabIndex = 51
        Me.lbl8.Text = "Telefone (99)99999999"
        Me.lbl8.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt8.LenDataSource = 14
        Me.txt8.LinkTo = "lbl8"
        Me.txt8.Location = New System.Drawing.Point(185, 185)
        Me.txt8.Multiline = True
        Me.txt8.Name = "txt8"
        Me.txt8.QuebraAutomaticaLinha = False
        Me.txt8.RightJustified = False
        Me.txt8.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt8.Size = New System.Drawing.Size(136, 14)
        Me.txt8.String = ""
        Me.txt8.SuppressZeros = False
        Me.txt8.TabIndex = 52
        Me.txt8.TabOrder = 7
        Me.txt8.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt8.ToPane = 1
        Me.txt8.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt8.Value = ""
        Me.txt8.WithEvents = False
        '
        'lblOEmi
        '
        Me.lblOEmi.AffectsFormMode = True
        Me.lblOEmi.Caption = "Emissor da OCC"
        Me.lblOEmi.Description = ""
        Me.lblOEmi.DisplayDesc = False
        Me.lblOEmi.FontSize = -1
        Me.lblOEmi.FromPane = 0
        Me.lblOEmi.Image = Nothing
        Me.lblOEmi.LinkTo = "txt5"
        Me.lblOEmi.Location = New System.Drawing.Point(10, 79)
        Me.lblOEmi.Name = "lblOEmi"
        Me.lblOEmi.RightJustified = False
        Me.lblOEmi.Size = New System.Drawing.Size(311, 14)
        Me.lblOEmi.TabIndex = 53
        Me.lblOEmi.Text = "Emissor da OCC"
        Me.lblOEmi.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOEmi.ToPane = 0
        Me.lblOEmi.WithEvents = False
        '
        'btnUF
        '
        Me.btnUF.AffectsFormMode = True
        Me.btnUF.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnUF.Caption = "?"
        Me.btnUF.ChooseFromListUID = ""
        Me.btnUF.Description = ""
        Me.btnUF.DisplayDesc = False
        Me.btnUF.FontSize = -1
        Me.btnUF.FromPane = 0
        Me.btnUF.Image = ""
        Me.btnUF.LinkTo = ""
        Me.btnUF.Location = New System.Drawing.Point(295, 165)
        Me.btnUF.Name = "btnUF"
        Me.btnUF.RightJustified = False
        Me.btnUF.Size = New System.Drawing.Size(26, 16)
        Me.btnUF.TabIndex = 148
        Me.btnUF.Text = "?"
        Me.btnUF.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnUF.ToPane = 0
        Me.btnUF.UseVisualStyleBackColor = True
        Me.btnUF.WithEvents = True
        '
        'AGLCTeOcc
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.btnUF)
        Me.Controls.Add(Me.lblOEmi)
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
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt3)
        Me.LocationCenter = True
        Me.Name = "AGLCTeOcc"
        Me.Size = New System.Drawing.Size(341, 249)
        Me.Title = "Ordens de Coleta Associadas"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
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
    Friend WithEvents lblOEmi As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnUF As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
