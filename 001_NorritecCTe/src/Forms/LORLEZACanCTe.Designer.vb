Imports B1.Forms
Imports B1.Forms.Adapters
Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LORLEZACanCTe
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt3 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl4 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt4 = New B1.Forms.Adapters.ComboBoxAdapter()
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
        Me.lblOSZ = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnEnv = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl30 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt30 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnXml = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnEnvPN = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl11 = New B1.Forms.Adapters.StaticTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 367)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 367)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
        '
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "Tipo de evento"
        Me.lbl1.Description = ""
        Me.lbl1.DisplayDesc = False
        Me.lbl1.FontSize = -1
        Me.lbl1.FromPane = 0
        Me.lbl1.Image = Nothing
        Me.lbl1.LinkTo = "txt1"
        Me.lbl1.Location = New System.Drawing.Point(10, 54)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightJustified = False
        Me.lbl1.Size = New System.Drawing.Size(160, 14)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Tipo de evento"
        Me.lbl1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl1.ToPane = 0
        Me.lbl1.WithEvents = False
        '
        'txt1
        '
        Me.txt1.Active = False
        Me.txt1.AffectsFormMode = True
        Me.txt1.BackColor = -1
        CType(Me.txt1, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt1.DataSourceTableName = Nothing
        Me.txt1.DataSourceUID = Nothing
        Me.txt1.Description = ""
        Me.txt1.DisplayDesc = True
        Me.txt1.Enabled = False
        Me.txt1.FontSize = -1
        Me.txt1.FromPane = 0
        Me.txt1.LenDataSource = 1
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(185, 54)
        CType(Me.txt1, System.Windows.Forms.TextBox).Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.RightJustified = False
        Me.txt1.ShowSearchIconOnGotFocus = False
        Me.txt1.Size = New System.Drawing.Size(153, 14)
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 2
        Me.txt1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt1.WithEvents = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Nº Protocolo Status CT-e"
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(10, 104)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(160, 14)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Nº Protocolo Status CT-e"
        Me.lbl2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt2.Enabled = False
        Me.txt2.FontSize = -1
        Me.txt2.FromPane = 0
        Me.txt2.LenDataSource = 20
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(185, 104)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.ShowSearchIconOnGotFocus = False
        Me.txt2.Size = New System.Drawing.Size(153, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 1
        Me.txt2.TabOrder = 4
        Me.txt2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Justificativa"
        Me.lbl3.Description = ""
        Me.lbl3.DisplayDesc = False
        Me.lbl3.FontSize = -1
        Me.lbl3.FromPane = 0
        Me.lbl3.Image = Nothing
        Me.lbl3.LinkTo = "txt3"
        Me.lbl3.Location = New System.Drawing.Point(10, 193)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.RightJustified = False
        Me.lbl3.Size = New System.Drawing.Size(160, 14)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "Justificativa"
        Me.lbl3.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt3.LenDataSource = 254
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(185, 193)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.ShowSearchIconOnGotFocus = False
        Me.txt3.Size = New System.Drawing.Size(300, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 10
        Me.txt3.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt3.Value = ""
        Me.txt3.WithEvents = False
        '
        'lbl4
        '
        Me.lbl4.AffectsFormMode = True
        Me.lbl4.Caption = "Ambiente"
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
        Me.lbl4.Text = "Ambiente"
        Me.lbl4.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl4.ToPane = 0
        Me.lbl4.WithEvents = False
        '
        'txt4
        '
        Me.txt4.Active = False
        Me.txt4.AffectsFormMode = True
        Me.txt4.BackColor = -1
        CType(Me.txt4, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt4.DataSourceTableName = Nothing
        Me.txt4.DataSourceUID = Nothing
        Me.txt4.Description = ""
        Me.txt4.DisplayDesc = True
        Me.txt4.Enabled = False
        Me.txt4.FontSize = -1
        Me.txt4.FromPane = 0
        Me.txt4.LenDataSource = 1
        Me.txt4.LinkTo = "lbl4"
        Me.txt4.Location = New System.Drawing.Point(185, 34)
        CType(Me.txt4, System.Windows.Forms.TextBox).Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.RightJustified = False
        Me.txt4.ShowSearchIconOnGotFocus = False
        Me.txt4.Size = New System.Drawing.Size(153, 14)
        Me.txt4.TabIndex = 3
        Me.txt4.TabOrder = 1
        Me.txt4.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt4.ToPane = 1
        Me.txt4.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt4.WithEvents = False
        '
        'lbl5
        '
        Me.lbl5.AffectsFormMode = True
        Me.lbl5.Caption = "Código UF"
        Me.lbl5.Description = ""
        Me.lbl5.DisplayDesc = False
        Me.lbl5.FontSize = -1
        Me.lbl5.FromPane = 0
        Me.lbl5.Image = Nothing
        Me.lbl5.LinkTo = "txt5"
        Me.lbl5.Location = New System.Drawing.Point(10, 134)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.RightJustified = False
        Me.lbl5.Size = New System.Drawing.Size(160, 14)
        Me.lbl5.TabIndex = 4
        Me.lbl5.Text = "Código UF"
        Me.lbl5.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt5.Enabled = False
        Me.txt5.FontSize = -1
        Me.txt5.FromPane = 0
        Me.txt5.LenDataSource = 2
        Me.txt5.LinkTo = "lbl5"
        Me.txt5.Location = New System.Drawing.Point(185, 134)
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.QuebraAutomaticaLinha = False
        Me.txt5.RightJustified = False
        Me.txt5.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt5.ShowSearchIconOnGotFocus = False
        Me.txt5.Size = New System.Drawing.Size(65, 14)
        Me.txt5.String = ""
        Me.txt5.SuppressZeros = False
        Me.txt5.TabIndex = 4
        Me.txt5.TabOrder = 5
        Me.txt5.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt5.ToPane = 1
        Me.txt5.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt5.Value = ""
        Me.txt5.WithEvents = False
        '
        'lbl6
        '
        Me.lbl6.AffectsFormMode = True
        Me.lbl6.Caption = "Ano CT-e"
        Me.lbl6.Description = ""
        Me.lbl6.DisplayDesc = False
        Me.lbl6.FontSize = -1
        Me.lbl6.FromPane = 0
        Me.lbl6.Image = Nothing
        Me.lbl6.LinkTo = "txt6"
        Me.lbl6.Location = New System.Drawing.Point(10, 154)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.RightJustified = False
        Me.lbl6.Size = New System.Drawing.Size(160, 14)
        Me.lbl6.TabIndex = 5
        Me.lbl6.Text = "Ano CT-e"
        Me.lbl6.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt6.Enabled = False
        Me.txt6.FontSize = -1
        Me.txt6.FromPane = 0
        Me.txt6.LenDataSource = 10
        Me.txt6.LinkTo = "lbl6"
        Me.txt6.Location = New System.Drawing.Point(185, 154)
        Me.txt6.Multiline = True
        Me.txt6.Name = "txt6"
        Me.txt6.QuebraAutomaticaLinha = False
        Me.txt6.RightJustified = False
        Me.txt6.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt6.ShowSearchIconOnGotFocus = False
        Me.txt6.Size = New System.Drawing.Size(65, 14)
        Me.txt6.String = ""
        Me.txt6.SuppressZeros = False
        Me.txt6.TabIndex = 5
        Me.txt6.TabOrder = 6
        Me.txt6.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt6.ToPane = 1
        Me.txt6.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_NUMBER
        Me.txt6.Value = ""
        Me.txt6.WithEvents = False
        '
        'lbl7
        '
        Me.lbl7.AffectsFormMode = True
        Me.lbl7.Caption = "CNPJ Emitente CT-e"
        Me.lbl7.Description = ""
        Me.lbl7.DisplayDesc = False
        Me.lbl7.FontSize = -1
        Me.lbl7.FromPane = 0
        Me.lbl7.Image = Nothing
        Me.lbl7.LinkTo = "txt7"
        Me.lbl7.Location = New System.Drawing.Point(10, 14)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.RightJustified = False
        Me.lbl7.Size = New System.Drawing.Size(160, 14)
        Me.lbl7.TabIndex = 6
        Me.lbl7.Text = "CNPJ Emitente CT-e"
        Me.lbl7.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt7.Enabled = False
        Me.txt7.FontSize = -1
        Me.txt7.FromPane = 0
        Me.txt7.LenDataSource = 14
        Me.txt7.LinkTo = "lbl7"
        Me.txt7.Location = New System.Drawing.Point(185, 14)
        Me.txt7.Multiline = True
        Me.txt7.Name = "txt7"
        Me.txt7.QuebraAutomaticaLinha = False
        Me.txt7.RightJustified = False
        Me.txt7.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt7.ShowSearchIconOnGotFocus = False
        Me.txt7.Size = New System.Drawing.Size(153, 14)
        Me.txt7.String = ""
        Me.txt7.SuppressZeros = False
        Me.txt7.TabIndex = 6
        Me.txt7.TabOrder = 0
        Me.txt7.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt7.ToPane = 1
        Me.txt7.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt7.Value = ""
        Me.txt7.WithEvents = False
        '
        'lbl8
        '
        Me.lbl8.AffectsFormMode = True
        Me.lbl8.Caption = "Modelo CT-e"
        Me.lbl8.Description = ""
        Me.lbl8.DisplayDesc = False
        Me.lbl8.FontSize = -1
        Me.lbl8.FromPane = 0
        Me.lbl8.Image = Nothing
        Me.lbl8.LinkTo = "txt8"
        Me.lbl8.Location = New System.Drawing.Point(256, 154)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.RightJustified = False
        Me.lbl8.Size = New System.Drawing.Size(79, 14)
        Me.lbl8.TabIndex = 7
        Me.lbl8.Text = "Modelo CT-e"
        Me.lbl8.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt8.Enabled = False
        Me.txt8.FontSize = -1
        Me.txt8.FromPane = 0
        Me.txt8.LenDataSource = 2
        Me.txt8.LinkTo = "lbl8"
        Me.txt8.Location = New System.Drawing.Point(373, 154)
        Me.txt8.Multiline = True
        Me.txt8.Name = "txt8"
        Me.txt8.QuebraAutomaticaLinha = False
        Me.txt8.RightJustified = False
        Me.txt8.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt8.ShowSearchIconOnGotFocus = False
        Me.txt8.Size = New System.Drawing.Size(112, 14)
        Me.txt8.String = ""
        Me.txt8.SuppressZeros = False
        Me.txt8.TabIndex = 7
        Me.txt8.TabOrder = 7
        Me.txt8.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt8.ToPane = 1
        Me.txt8.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt8.Value = ""
        Me.txt8.WithEvents = False
        '
        'lbl9
        '
        Me.lbl9.AffectsFormMode = True
        Me.lbl9.Caption = "Série CT-e"
        Me.lbl9.Description = ""
        Me.lbl9.DisplayDesc = False
        Me.lbl9.FontSize = -1
        Me.lbl9.FromPane = 0
        Me.lbl9.Image = Nothing
        Me.lbl9.LinkTo = "txt9"
        Me.lbl9.Location = New System.Drawing.Point(10, 173)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.RightJustified = False
        Me.lbl9.Size = New System.Drawing.Size(160, 14)
        Me.lbl9.TabIndex = 8
        Me.lbl9.Text = "Série CT-e"
        Me.lbl9.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt9.Enabled = False
        Me.txt9.FontSize = -1
        Me.txt9.FromPane = 0
        Me.txt9.LenDataSource = 3
        Me.txt9.LinkTo = "lbl9"
        Me.txt9.Location = New System.Drawing.Point(185, 173)
        Me.txt9.Multiline = True
        Me.txt9.Name = "txt9"
        Me.txt9.QuebraAutomaticaLinha = False
        Me.txt9.RightJustified = False
        Me.txt9.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt9.ShowSearchIconOnGotFocus = False
        Me.txt9.Size = New System.Drawing.Size(65, 14)
        Me.txt9.String = ""
        Me.txt9.SuppressZeros = False
        Me.txt9.TabIndex = 8
        Me.txt9.TabOrder = 8
        Me.txt9.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt9.ToPane = 1
        Me.txt9.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt9.Value = ""
        Me.txt9.WithEvents = False
        '
        'lbl10
        '
        Me.lbl10.AffectsFormMode = True
        Me.lbl10.Caption = "Nº CT-e"
        Me.lbl10.Description = ""
        Me.lbl10.DisplayDesc = False
        Me.lbl10.FontSize = -1
        Me.lbl10.FromPane = 0
        Me.lbl10.Image = Nothing
        Me.lbl10.LinkTo = "txt10"
        Me.lbl10.Location = New System.Drawing.Point(256, 173)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.RightJustified = False
        Me.lbl10.Size = New System.Drawing.Size(56, 14)
        Me.lbl10.TabIndex = 9
        Me.lbl10.Text = "Nº CT-e"
        Me.lbl10.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt10.Enabled = False
        Me.txt10.FontSize = -1
        Me.txt10.FromPane = 0
        Me.txt10.LenDataSource = 9
        Me.txt10.LinkTo = "lbl10"
        Me.txt10.Location = New System.Drawing.Point(373, 173)
        Me.txt10.Multiline = True
        Me.txt10.Name = "txt10"
        Me.txt10.QuebraAutomaticaLinha = False
        Me.txt10.RightJustified = False
        Me.txt10.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt10.ShowSearchIconOnGotFocus = False
        Me.txt10.Size = New System.Drawing.Size(112, 14)
        Me.txt10.String = ""
        Me.txt10.SuppressZeros = False
        Me.txt10.TabIndex = 9
        Me.txt10.TabOrder = 9
        Me.txt10.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt10.ToPane = 1
        Me.txt10.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt10.Value = ""
        Me.txt10.WithEvents = False
        '
        'lblOSZ
        '
        Me.lblOSZ.AffectsFormMode = True
        Me.lblOSZ.Caption = "Eventos e Mensagens da SEFAZ"
        Me.lblOSZ.Description = ""
        Me.lblOSZ.DisplayDesc = False
        Me.lblOSZ.FontSize = -1
        Me.lblOSZ.FromPane = 0
        Me.lblOSZ.Image = Nothing
        Me.lblOSZ.LinkTo = ""
        Me.lblOSZ.Location = New System.Drawing.Point(10, 224)
        Me.lblOSZ.Name = "lblOSZ"
        Me.lblOSZ.RightJustified = False
        Me.lblOSZ.Size = New System.Drawing.Size(793, 14)
        Me.lblOSZ.TabIndex = 150
        Me.lblOSZ.Text = "Eventos e Mensagens da SEFAZ"
        Me.lblOSZ.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOSZ.ToPane = 0
        Me.lblOSZ.WithEvents = False
        '
        'btnEnv
        '
        Me.btnEnv.AffectsFormMode = True
        Me.btnEnv.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEnv.Caption = "Enviar SEFAZ"
        Me.btnEnv.ChooseFromListUID = ""
        Me.btnEnv.Description = ""
        Me.btnEnv.DisplayDesc = False
        Me.btnEnv.FontSize = -1
        Me.btnEnv.FromPane = 0
        Me.btnEnv.Image = ""
        Me.btnEnv.LinkTo = ""
        Me.btnEnv.Location = New System.Drawing.Point(587, 367)
        Me.btnEnv.Name = "btnEnv"
        Me.btnEnv.RightJustified = False
        Me.btnEnv.Size = New System.Drawing.Size(110, 20)
        Me.btnEnv.TabIndex = 151
        Me.btnEnv.Text = "Enviar SEFAZ"
        Me.btnEnv.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnEnv.ToPane = 0
        Me.btnEnv.UseVisualStyleBackColor = True
        Me.btnEnv.WithEvents = True
        '
        'lbl30
        '
        Me.lbl30.AffectsFormMode = True
        Me.lbl30.Caption = "Chave Acesso CT-e"
        Me.lbl30.Description = ""
        Me.lbl30.DisplayDesc = False
        Me.lbl30.FontSize = -1
        Me.lbl30.FromPane = 0
        Me.lbl30.Image = Nothing
        Me.lbl30.LinkTo = "txt30"
        Me.lbl30.Location = New System.Drawing.Point(10, 84)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.RightJustified = False
        Me.lbl30.Size = New System.Drawing.Size(160, 14)
        Me.lbl30.TabIndex = 152
        Me.lbl30.Text = "Chave Acesso CT-e"
        Me.lbl30.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl30.ToPane = 0
        Me.lbl30.WithEvents = False
        '
        'txt30
        '
        Me.txt30.Active = False
        Me.txt30.AffectsFormMode = True
        Me.txt30.BackColor = -1
        Me.txt30.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt30.DataSourceTableName = Nothing
        Me.txt30.DataSourceUID = Nothing
        Me.txt30.Description = ""
        Me.txt30.DisplayDesc = False
        Me.txt30.Enabled = False
        Me.txt30.FontSize = -1
        Me.txt30.FromPane = 0
        Me.txt30.LenDataSource = 44
        Me.txt30.LinkTo = "lbl30"
        Me.txt30.Location = New System.Drawing.Point(185, 84)
        Me.txt30.Multiline = True
        Me.txt30.Name = "txt30"
        Me.txt30.QuebraAutomaticaLinha = False
        Me.txt30.RightJustified = False
        Me.txt30.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt30.ShowSearchIconOnGotFocus = False
        Me.txt30.Size = New System.Drawing.Size(300, 14)
        Me.txt30.String = ""
        Me.txt30.SuppressZeros = False
        Me.txt30.TabIndex = 153
        Me.txt30.TabOrder = 3
        Me.txt30.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt30.ToPane = 1
        Me.txt30.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt30.Value = ""
        Me.txt30.WithEvents = False
        '
        'btnXml
        '
        Me.btnXml.AffectsFormMode = True
        Me.btnXml.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnXml.Caption = "Visualizar XML"
        Me.btnXml.ChooseFromListUID = ""
        Me.btnXml.Description = ""
        Me.btnXml.DisplayDesc = False
        Me.btnXml.FontSize = -1
        Me.btnXml.FromPane = 0
        Me.btnXml.Image = ""
        Me.btnXml.LinkTo = ""
        Me.btnXml.Location = New System.Drawing.Point(819, 367)
        Me.btnXml.Name = "btnXml"
        Me.btnXml.RightJustified = False
        Me.btnXml.Size = New System.Drawing.Size(110, 20)
        Me.btnXml.TabIndex = 154
        Me.btnXml.Text = "Visualizar XML"
        Me.btnXml.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnXml.ToPane = 0
        Me.btnXml.UseVisualStyleBackColor = True
        Me.btnXml.WithEvents = True
        '
        'btnEnvPN
        '
        Me.btnEnvPN.AffectsFormMode = True
        Me.btnEnvPN.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEnvPN.Caption = "Enviar PN"
        Me.btnEnvPN.ChooseFromListUID = ""
        Me.btnEnvPN.Description = ""
        Me.btnEnvPN.DisplayDesc = False
        Me.btnEnvPN.FontSize = -1
        Me.btnEnvPN.FromPane = 0
        Me.btnEnvPN.Image = ""
        Me.btnEnvPN.LinkTo = ""
        Me.btnEnvPN.Location = New System.Drawing.Point(703, 367)
        Me.btnEnvPN.Name = "btnEnvPN"
        Me.btnEnvPN.RightJustified = False
        Me.btnEnvPN.Size = New System.Drawing.Size(110, 20)
        Me.btnEnvPN.TabIndex = 155
        Me.btnEnvPN.Text = "Enviar PN"
        Me.btnEnvPN.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnEnvPN.ToPane = 0
        Me.btnEnvPN.UseVisualStyleBackColor = True
        Me.btnEnvPN.WithEvents = True
        '
        'lbl11
        '
        Me.lbl11.AffectsFormMode = True
        Me.lbl11.Caption = "Evento de inutilização desabilitado pela SEFAZ. Evento será realizado apenas no SAP Business One"
        Me.lbl11.Description = ""
        Me.lbl11.DisplayDesc = False
        Me.lbl11.FontSize = -1
        Me.lbl11.FromPane = 0
        Me.lbl11.Image = Nothing
        Me.lbl11.LinkTo = ""
        Me.lbl11.Location = New System.Drawing.Point(344, 54)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.RightJustified = False
        Me.lbl11.Size = New System.Drawing.Size(487, 14)
        Me.lbl11.TabIndex = 156
        Me.lbl11.Text = "Evento de inutilização desabilitado pela SEFAZ. Evento será realizado apenas no SAP Business One"
        Me.lbl11.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl11.ToPane = 0
        Me.lbl11.Visible = False
        Me.lbl11.WithEvents = False
        '
        'LORLEZACanCTe
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lbl11)
        Me.Controls.Add(Me.btnEnvPN)
        Me.Controls.Add(Me.btnXml)
        Me.Controls.Add(Me.lbl30)
        Me.Controls.Add(Me.txt30)
        Me.Controls.Add(Me.btnEnv)
        Me.Controls.Add(Me.lblOSZ)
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
        Me.LocationCenter = True
        Me.Name = "LORLEZACanCTe"
        Me.Size = New System.Drawing.Size(976, 405)
        Me.Title = "Cancelamentos e Inutilizações"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnUP As ButtonAdapter
    Friend WithEvents btnCancel As ButtonAdapter
    Friend WithEvents lbl1 As StaticTextAdapter
    Friend WithEvents txt1 As ComboBoxAdapter
    Friend WithEvents lbl2 As StaticTextAdapter
    Friend WithEvents txt2 As EditTextAdapter
    Friend WithEvents lbl3 As StaticTextAdapter
    Friend WithEvents txt3 As EditTextAdapter
    Friend WithEvents lbl4 As StaticTextAdapter
    Friend WithEvents txt4 As ComboBoxAdapter
    Friend WithEvents lbl5 As StaticTextAdapter
    Friend WithEvents txt5 As EditTextAdapter
    Friend WithEvents lbl6 As StaticTextAdapter
    Friend WithEvents txt6 As EditTextAdapter
    Friend WithEvents lbl7 As StaticTextAdapter
    Friend WithEvents txt7 As EditTextAdapter
    Friend WithEvents lbl8 As StaticTextAdapter
    Friend WithEvents txt8 As EditTextAdapter
    Friend WithEvents lbl9 As StaticTextAdapter
    Friend WithEvents txt9 As EditTextAdapter
    Friend WithEvents lbl10 As StaticTextAdapter
    Friend WithEvents lblOSZ As StaticTextAdapter
    Friend WithEvents btnEnv As ButtonAdapter
    Friend WithEvents lbl30 As StaticTextAdapter
    Friend WithEvents txt30 As EditTextAdapter
    Friend WithEvents btnXml As ButtonAdapter
    Friend WithEvents btnEnvPN As ButtonAdapter
    Friend WithEvents lbl11 As StaticTextAdapter
    Friend WithEvents txt10 As EditTextAdapter
End Class
End Namespace
