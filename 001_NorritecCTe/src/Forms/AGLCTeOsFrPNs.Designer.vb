Namespace Forms
    Partial Class AGLCTeOsFrPNs

        Private Sub InitializeComponent()
            Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
            Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
            Me.btnEndTom = New B1.Forms.Adapters.ButtonAdapter()
            Me.lblIEToma = New B1.Forms.Adapters.StaticTextAdapter()
            Me.ddlIEToma = New B1.Forms.Adapters.ComboBoxAdapter()
            Me.lblPNT = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txtPNT = New B1.Forms.Adapters.EditTextAdapter()
            Me.lblInfTom = New B1.Forms.Adapters.StaticTextAdapter()
            Me.btnMET = New B1.Forms.Adapters.ButtonAdapter()
            Me.lbl43 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt43 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl44 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt44 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl45 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt45 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl46 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt46 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl47 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt47 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl48 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt48 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl49 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt49 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl50 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt50 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl51 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt51 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl52 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt52 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl36 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt36 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl37 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt37 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl38 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt38 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl39 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt39 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl40 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt40 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl41 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt41 = New B1.Forms.Adapters.EditTextAdapter()
            Me.lbl42 = New B1.Forms.Adapters.StaticTextAdapter()
            Me.txt42 = New B1.Forms.Adapters.EditTextAdapter()
            Me.btnLET = New B1.Forms.Adapters.ButtonAdapter()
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
            Me.btnCancel.Location = New System.Drawing.Point(88, 231)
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
            Me.btnUP.Location = New System.Drawing.Point(12, 231)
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
            'btnEndTom
            '
            Me.btnEndTom.AffectsFormMode = True
            Me.btnEndTom.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
            Me.btnEndTom.Caption = "Copiar PN e Endereço da NF"
            Me.btnEndTom.ChooseFromListUID = ""
            Me.btnEndTom.Description = ""
            Me.btnEndTom.DisplayDesc = False
            Me.btnEndTom.FontSize = -1
            Me.btnEndTom.FromPane = 0
            Me.btnEndTom.Image = ""
            Me.btnEndTom.LinkTo = ""
            Me.btnEndTom.Location = New System.Drawing.Point(283, 60)
            Me.btnEndTom.Name = "btnEndTom"
            Me.btnEndTom.RightJustified = False
            Me.btnEndTom.Size = New System.Drawing.Size(153, 16)
            Me.btnEndTom.TabIndex = 196
            Me.btnEndTom.Text = "Copiar PN e Endereço da NF"
            Me.btnEndTom.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.btnEndTom.ToPane = 0
            Me.btnEndTom.UseVisualStyleBackColor = True
            Me.btnEndTom.WithEvents = True
            '
            'lblIEToma
            '
            Me.lblIEToma.AffectsFormMode = True
            Me.lblIEToma.Caption = "Indicador papel tomador"
            Me.lblIEToma.Description = ""
            Me.lblIEToma.DisplayDesc = False
            Me.lblIEToma.FontSize = -1
            Me.lblIEToma.FromPane = 0
            Me.lblIEToma.Image = Nothing
            Me.lblIEToma.LinkTo = "ddlIEToma"
            Me.lblIEToma.Location = New System.Drawing.Point(10, 15)
            Me.lblIEToma.Name = "lblIEToma"
            Me.lblIEToma.RightJustified = False
            Me.lblIEToma.Size = New System.Drawing.Size(121, 14)
            Me.lblIEToma.TabIndex = 195
            Me.lblIEToma.Text = "Indicador papel tomador"
            Me.lblIEToma.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lblIEToma.ToPane = 0
            Me.lblIEToma.WithEvents = False
            '
            'ddlIEToma
            '
            Me.ddlIEToma.Active = False
            Me.ddlIEToma.AffectsFormMode = True
            Me.ddlIEToma.BackColor = -1
            CType(Me.ddlIEToma, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.ddlIEToma.DataSourceTableName = Nothing
            Me.ddlIEToma.DataSourceUID = Nothing
            Me.ddlIEToma.Description = ""
            Me.ddlIEToma.DisplayDesc = True
            Me.ddlIEToma.FontSize = -1
            Me.ddlIEToma.FromPane = 0
            Me.ddlIEToma.LenDataSource = 1
            Me.ddlIEToma.LinkTo = "lblIEToma"
            Me.ddlIEToma.Location = New System.Drawing.Point(137, 15)
            CType(Me.ddlIEToma, System.Windows.Forms.TextBox).Multiline = True
            Me.ddlIEToma.Name = "ddlIEToma"
            Me.ddlIEToma.RightJustified = False
            Me.ddlIEToma.ShowSearchIconOnGotFocus = False
            Me.ddlIEToma.Size = New System.Drawing.Size(140, 14)
            Me.ddlIEToma.TabIndex = 194
            Me.ddlIEToma.TabOrder = 1
            Me.ddlIEToma.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.ddlIEToma.ToPane = 1
            Me.ddlIEToma.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.ddlIEToma.WithEvents = False
            '
            'lblPNT
            '
            Me.lblPNT.AffectsFormMode = True
            Me.lblPNT.Caption = "Parceiro de negócio"
            Me.lblPNT.Description = ""
            Me.lblPNT.DisplayDesc = False
            Me.lblPNT.FontSize = -1
            Me.lblPNT.FromPane = 0
            Me.lblPNT.Image = Nothing
            Me.lblPNT.LinkTo = "txtPNT"
            Me.lblPNT.Location = New System.Drawing.Point(10, 62)
            Me.lblPNT.Name = "lblPNT"
            Me.lblPNT.RightJustified = False
            Me.lblPNT.Size = New System.Drawing.Size(121, 14)
            Me.lblPNT.TabIndex = 193
            Me.lblPNT.Text = "Parceiro de negócio"
            Me.lblPNT.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lblPNT.ToPane = 0
            Me.lblPNT.WithEvents = False
            '
            'txtPNT
            '
            Me.txtPNT.Active = False
            Me.txtPNT.AffectsFormMode = True
            Me.txtPNT.BackColor = -1
            Me.txtPNT.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txtPNT.DataSourceTableName = Nothing
            Me.txtPNT.DataSourceUID = Nothing
            Me.txtPNT.Description = ""
            Me.txtPNT.DisplayDesc = False
            Me.txtPNT.FontSize = -1
            Me.txtPNT.FromPane = 0
            Me.txtPNT.LenDataSource = 30
            Me.txtPNT.LinkTo = "lblPNT"
            Me.txtPNT.Location = New System.Drawing.Point(137, 62)
            Me.txtPNT.Multiline = True
            Me.txtPNT.Name = "txtPNT"
            Me.txtPNT.QuebraAutomaticaLinha = False
            Me.txtPNT.RightJustified = False
            Me.txtPNT.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txtPNT.ShowSearchIconOnGotFocus = False
            Me.txtPNT.Size = New System.Drawing.Size(140, 14)
            Me.txtPNT.String = ""
            Me.txtPNT.SuppressZeros = False
            Me.txtPNT.TabIndex = 192
            Me.txtPNT.TabOrder = 2
            Me.txtPNT.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txtPNT.ToPane = 1
            Me.txtPNT.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txtPNT.Value = ""
            Me.txtPNT.WithEvents = False
            '
            'lblInfTom
            '
            Me.lblInfTom.AffectsFormMode = True
            Me.lblInfTom.Caption = "Informações do tomador "
            Me.lblInfTom.Description = ""
            Me.lblInfTom.DisplayDesc = False
            Me.lblInfTom.FontSize = -1
            Me.lblInfTom.FromPane = 0
            Me.lblInfTom.Image = Nothing
            Me.lblInfTom.LinkTo = ""
            Me.lblInfTom.Location = New System.Drawing.Point(10, 36)
            Me.lblInfTom.Name = "lblInfTom"
            Me.lblInfTom.RightJustified = False
            Me.lblInfTom.Size = New System.Drawing.Size(430, 14)
            Me.lblInfTom.TabIndex = 191
            Me.lblInfTom.Text = "Informações do tomador "
            Me.lblInfTom.TextStyle = CType(4, SAPbouiCOM.BoTextStyle)
            Me.lblInfTom.ToPane = 0
            Me.lblInfTom.WithEvents = False
            '
            'btnMET
            '
            Me.btnMET.AffectsFormMode = True
            Me.btnMET.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
            Me.btnMET.Caption = "?"
            Me.btnMET.ChooseFromListUID = ""
            Me.btnMET.Description = ""
            Me.btnMET.DisplayDesc = False
            Me.btnMET.FontSize = -1
            Me.btnMET.FromPane = 0
            Me.btnMET.Image = ""
            Me.btnMET.LinkTo = ""
            Me.btnMET.Location = New System.Drawing.Point(763, 140)
            Me.btnMET.Name = "btnMET"
            Me.btnMET.RightJustified = False
            Me.btnMET.Size = New System.Drawing.Size(26, 16)
            Me.btnMET.TabIndex = 190
            Me.btnMET.Text = "?"
            Me.btnMET.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.btnMET.ToPane = 0
            Me.btnMET.UseVisualStyleBackColor = True
            Me.btnMET.WithEvents = True
            '
            'lbl43
            '
            Me.lbl43.AffectsFormMode = True
            Me.lbl43.Caption = "Logradouro"
            Me.lbl43.Description = ""
            Me.lbl43.DisplayDesc = False
            Me.lbl43.FontSize = -1
            Me.lbl43.FromPane = 0
            Me.lbl43.Image = Nothing
            Me.lbl43.LinkTo = "txt43"
            Me.lbl43.Location = New System.Drawing.Point(441, 62)
            Me.lbl43.Name = "lbl43"
            Me.lbl43.RightJustified = False
            Me.lbl43.Size = New System.Drawing.Size(100, 14)
            Me.lbl43.TabIndex = 171
            Me.lbl43.Text = "Logradouro"
            Me.lbl43.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl43.ToPane = 0
            Me.lbl43.WithEvents = False
            '
            'txt43
            '
            Me.txt43.Active = False
            Me.txt43.AffectsFormMode = True
            Me.txt43.BackColor = -1
            Me.txt43.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt43.DataSourceTableName = Nothing
            Me.txt43.DataSourceUID = Nothing
            Me.txt43.Description = ""
            Me.txt43.DisplayDesc = False
            Me.txt43.FontSize = -1
            Me.txt43.FromPane = 0
            Me.txt43.LenDataSource = 254
            Me.txt43.LinkTo = "lbl43"
            Me.txt43.Location = New System.Drawing.Point(547, 62)
            Me.txt43.Multiline = True
            Me.txt43.Name = "txt43"
            Me.txt43.QuebraAutomaticaLinha = False
            Me.txt43.RightJustified = False
            Me.txt43.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt43.ShowSearchIconOnGotFocus = False
            Me.txt43.Size = New System.Drawing.Size(241, 14)
            Me.txt43.String = ""
            Me.txt43.SuppressZeros = False
            Me.txt43.TabIndex = 170
            Me.txt43.TabOrder = 10
            Me.txt43.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt43.ToPane = 1
            Me.txt43.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt43.Value = ""
            Me.txt43.WithEvents = False
            '
            'lbl44
            '
            Me.lbl44.AffectsFormMode = True
            Me.lbl44.Caption = "Número"
            Me.lbl44.Description = ""
            Me.lbl44.DisplayDesc = False
            Me.lbl44.FontSize = -1
            Me.lbl44.FromPane = 0
            Me.lbl44.Image = Nothing
            Me.lbl44.LinkTo = "txt44"
            Me.lbl44.Location = New System.Drawing.Point(441, 82)
            Me.lbl44.Name = "lbl44"
            Me.lbl44.RightJustified = False
            Me.lbl44.Size = New System.Drawing.Size(100, 14)
            Me.lbl44.TabIndex = 173
            Me.lbl44.Text = "Número"
            Me.lbl44.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl44.ToPane = 0
            Me.lbl44.WithEvents = False
            '
            'txt44
            '
            Me.txt44.Active = False
            Me.txt44.AffectsFormMode = True
            Me.txt44.BackColor = -1
            Me.txt44.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt44.DataSourceTableName = Nothing
            Me.txt44.DataSourceUID = Nothing
            Me.txt44.Description = ""
            Me.txt44.DisplayDesc = False
            Me.txt44.FontSize = -1
            Me.txt44.FromPane = 0
            Me.txt44.LenDataSource = 60
            Me.txt44.LinkTo = "lbl44"
            Me.txt44.Location = New System.Drawing.Point(547, 82)
            Me.txt44.Multiline = True
            Me.txt44.Name = "txt44"
            Me.txt44.QuebraAutomaticaLinha = False
            Me.txt44.RightJustified = False
            Me.txt44.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt44.ShowSearchIconOnGotFocus = False
            Me.txt44.Size = New System.Drawing.Size(60, 14)
            Me.txt44.String = ""
            Me.txt44.SuppressZeros = False
            Me.txt44.TabIndex = 172
            Me.txt44.TabOrder = 11
            Me.txt44.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt44.ToPane = 1
            Me.txt44.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt44.Value = ""
            Me.txt44.WithEvents = False
            '
            'lbl45
            '
            Me.lbl45.AffectsFormMode = True
            Me.lbl45.Caption = "Complemento"
            Me.lbl45.Description = ""
            Me.lbl45.DisplayDesc = False
            Me.lbl45.FontSize = -1
            Me.lbl45.FromPane = 0
            Me.lbl45.Image = Nothing
            Me.lbl45.LinkTo = "txt45"
            Me.lbl45.Location = New System.Drawing.Point(441, 102)
            Me.lbl45.Name = "lbl45"
            Me.lbl45.RightJustified = False
            Me.lbl45.Size = New System.Drawing.Size(100, 14)
            Me.lbl45.TabIndex = 175
            Me.lbl45.Text = "Complemento"
            Me.lbl45.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lbl45.ToPane = 0
            Me.lbl45.WithEvents = False
            '
            'txt45
            '
            Me.txt45.Active = False
            Me.txt45.AffectsFormMode = True
            Me.txt45.BackColor = -1
            Me.txt45.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt45.DataSourceTableName = Nothing
            Me.txt45.DataSourceUID = Nothing
            Me.txt45.Description = ""
            Me.txt45.DisplayDesc = False
            Me.txt45.FontSize = -1
            Me.txt45.FromPane = 0
            Me.txt45.LenDataSource = 60
            Me.txt45.LinkTo = "lbl45"
            Me.txt45.Location = New System.Drawing.Point(547, 102)
            Me.txt45.Multiline = True
            Me.txt45.Name = "txt45"
            Me.txt45.QuebraAutomaticaLinha = False
            Me.txt45.RightJustified = False
            Me.txt45.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt45.ShowSearchIconOnGotFocus = False
            Me.txt45.Size = New System.Drawing.Size(140, 14)
            Me.txt45.String = ""
            Me.txt45.SuppressZeros = False
            Me.txt45.TabIndex = 174
            Me.txt45.TabOrder = 12
            Me.txt45.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt45.ToPane = 1
            Me.txt45.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt45.Value = ""
            Me.txt45.WithEvents = False
            '
            'lbl46
            '
            Me.lbl46.AffectsFormMode = True
            Me.lbl46.Caption = "Bairro"
            Me.lbl46.Description = ""
            Me.lbl46.DisplayDesc = False
            Me.lbl46.FontSize = -1
            Me.lbl46.FromPane = 0
            Me.lbl46.Image = Nothing
            Me.lbl46.LinkTo = "txt46"
            Me.lbl46.Location = New System.Drawing.Point(441, 122)
            Me.lbl46.Name = "lbl46"
            Me.lbl46.RightJustified = False
            Me.lbl46.Size = New System.Drawing.Size(100, 14)
            Me.lbl46.TabIndex = 177
            Me.lbl46.Text = "Bairro"
            Me.lbl46.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl46.ToPane = 0
            Me.lbl46.WithEvents = False
            '
            'txt46
            '
            Me.txt46.Active = False
            Me.txt46.AffectsFormMode = True
            Me.txt46.BackColor = -1
            Me.txt46.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt46.DataSourceTableName = Nothing
            Me.txt46.DataSourceUID = Nothing
            Me.txt46.Description = ""
            Me.txt46.DisplayDesc = False
            Me.txt46.FontSize = -1
            Me.txt46.FromPane = 0
            Me.txt46.LenDataSource = 60
            Me.txt46.LinkTo = "lbl46"
            Me.txt46.Location = New System.Drawing.Point(547, 122)
            Me.txt46.Multiline = True
            Me.txt46.Name = "txt46"
            Me.txt46.QuebraAutomaticaLinha = False
            Me.txt46.RightJustified = False
            Me.txt46.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt46.ShowSearchIconOnGotFocus = False
            Me.txt46.Size = New System.Drawing.Size(241, 14)
            Me.txt46.String = ""
            Me.txt46.SuppressZeros = False
            Me.txt46.TabIndex = 176
            Me.txt46.TabOrder = 13
            Me.txt46.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt46.ToPane = 1
            Me.txt46.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt46.Value = ""
            Me.txt46.WithEvents = False
            '
            'lbl47
            '
            Me.lbl47.AffectsFormMode = True
            Me.lbl47.Caption = "Município (IBGE)"
            Me.lbl47.Description = ""
            Me.lbl47.DisplayDesc = False
            Me.lbl47.FontSize = -1
            Me.lbl47.FromPane = 0
            Me.lbl47.Image = Nothing
            Me.lbl47.LinkTo = "txt47"
            Me.lbl47.Location = New System.Drawing.Point(608, 142)
            Me.lbl47.Name = "lbl47"
            Me.lbl47.RightJustified = False
            Me.lbl47.Size = New System.Drawing.Size(88, 14)
            Me.lbl47.TabIndex = 179
            Me.lbl47.Text = "Município (IBGE)"
            Me.lbl47.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl47.ToPane = 0
            Me.lbl47.WithEvents = False
            '
            'txt47
            '
            Me.txt47.Active = False
            Me.txt47.AffectsFormMode = True
            Me.txt47.BackColor = -1
            Me.txt47.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt47.DataSourceTableName = Nothing
            Me.txt47.DataSourceUID = Nothing
            Me.txt47.Description = ""
            Me.txt47.DisplayDesc = False
            Me.txt47.Enabled = False
            Me.txt47.FontSize = -1
            Me.txt47.FromPane = 0
            Me.txt47.LenDataSource = 7
            Me.txt47.LinkTo = "lbl47"
            Me.txt47.Location = New System.Drawing.Point(702, 142)
            Me.txt47.Multiline = True
            Me.txt47.Name = "txt47"
            Me.txt47.QuebraAutomaticaLinha = False
            Me.txt47.RightJustified = False
            Me.txt47.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt47.ShowSearchIconOnGotFocus = False
            Me.txt47.Size = New System.Drawing.Size(55, 14)
            Me.txt47.String = ""
            Me.txt47.SuppressZeros = False
            Me.txt47.TabIndex = 178
            Me.txt47.TabOrder = 15
            Me.txt47.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt47.ToPane = 1
            Me.txt47.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt47.Value = ""
            Me.txt47.WithEvents = False
            '
            'lbl48
            '
            Me.lbl48.AffectsFormMode = True
            Me.lbl48.Caption = "Nome do município"
            Me.lbl48.Description = ""
            Me.lbl48.DisplayDesc = False
            Me.lbl48.FontSize = -1
            Me.lbl48.FromPane = 0
            Me.lbl48.Image = Nothing
            Me.lbl48.LinkTo = "txt48"
            Me.lbl48.Location = New System.Drawing.Point(441, 162)
            Me.lbl48.Name = "lbl48"
            Me.lbl48.RightJustified = False
            Me.lbl48.Size = New System.Drawing.Size(100, 14)
            Me.lbl48.TabIndex = 181
            Me.lbl48.Text = "Nome do município"
            Me.lbl48.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl48.ToPane = 0
            Me.lbl48.WithEvents = False
            '
            'txt48
            '
            Me.txt48.Active = False
            Me.txt48.AffectsFormMode = True
            Me.txt48.BackColor = -1
            Me.txt48.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt48.DataSourceTableName = Nothing
            Me.txt48.DataSourceUID = Nothing
            Me.txt48.Description = ""
            Me.txt48.DisplayDesc = False
            Me.txt48.Enabled = False
            Me.txt48.FontSize = -1
            Me.txt48.FromPane = 0
            Me.txt48.LenDataSource = 60
            Me.txt48.LinkTo = "lbl48"
            Me.txt48.Location = New System.Drawing.Point(547, 162)
            Me.txt48.Multiline = True
            Me.txt48.Name = "txt48"
            Me.txt48.QuebraAutomaticaLinha = False
            Me.txt48.RightJustified = False
            Me.txt48.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt48.ShowSearchIconOnGotFocus = False
            Me.txt48.Size = New System.Drawing.Size(241, 14)
            Me.txt48.String = ""
            Me.txt48.SuppressZeros = False
            Me.txt48.TabIndex = 180
            Me.txt48.TabOrder = 16
            Me.txt48.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt48.ToPane = 1
            Me.txt48.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt48.Value = ""
            Me.txt48.WithEvents = False
            '
            'lbl49
            '
            Me.lbl49.AffectsFormMode = True
            Me.lbl49.Caption = "CEP"
            Me.lbl49.Description = ""
            Me.lbl49.DisplayDesc = False
            Me.lbl49.FontSize = -1
            Me.lbl49.FromPane = 0
            Me.lbl49.Image = Nothing
            Me.lbl49.LinkTo = "txt49"
            Me.lbl49.Location = New System.Drawing.Point(441, 142)
            Me.lbl49.Name = "lbl49"
            Me.lbl49.RightJustified = False
            Me.lbl49.Size = New System.Drawing.Size(100, 14)
            Me.lbl49.TabIndex = 183
            Me.lbl49.Text = "CEP"
            Me.lbl49.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lbl49.ToPane = 0
            Me.lbl49.WithEvents = False
            '
            'txt49
            '
            Me.txt49.Active = False
            Me.txt49.AffectsFormMode = True
            Me.txt49.BackColor = -1
            Me.txt49.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt49.DataSourceTableName = Nothing
            Me.txt49.DataSourceUID = Nothing
            Me.txt49.Description = ""
            Me.txt49.DisplayDesc = False
            Me.txt49.FontSize = -1
            Me.txt49.FromPane = 0
            Me.txt49.LenDataSource = 8
            Me.txt49.LinkTo = "lbl49"
            Me.txt49.Location = New System.Drawing.Point(547, 142)
            Me.txt49.Multiline = True
            Me.txt49.Name = "txt49"
            Me.txt49.QuebraAutomaticaLinha = False
            Me.txt49.RightJustified = False
            Me.txt49.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt49.ShowSearchIconOnGotFocus = False
            Me.txt49.Size = New System.Drawing.Size(55, 14)
            Me.txt49.String = ""
            Me.txt49.SuppressZeros = False
            Me.txt49.TabIndex = 182
            Me.txt49.TabOrder = 14
            Me.txt49.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt49.ToPane = 1
            Me.txt49.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt49.Value = ""
            Me.txt49.WithEvents = False
            '
            'lbl50
            '
            Me.lbl50.AffectsFormMode = True
            Me.lbl50.Caption = "UF"
            Me.lbl50.Description = ""
            Me.lbl50.DisplayDesc = False
            Me.lbl50.FontSize = -1
            Me.lbl50.FromPane = 0
            Me.lbl50.Image = Nothing
            Me.lbl50.LinkTo = "txt50"
            Me.lbl50.Location = New System.Drawing.Point(441, 182)
            Me.lbl50.Name = "lbl50"
            Me.lbl50.RightJustified = False
            Me.lbl50.Size = New System.Drawing.Size(100, 14)
            Me.lbl50.TabIndex = 185
            Me.lbl50.Text = "UF"
            Me.lbl50.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl50.ToPane = 0
            Me.lbl50.WithEvents = False
            '
            'txt50
            '
            Me.txt50.Active = False
            Me.txt50.AffectsFormMode = True
            Me.txt50.BackColor = -1
            Me.txt50.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt50.DataSourceTableName = Nothing
            Me.txt50.DataSourceUID = Nothing
            Me.txt50.Description = ""
            Me.txt50.DisplayDesc = False
            Me.txt50.Enabled = False
            Me.txt50.FontSize = -1
            Me.txt50.FromPane = 0
            Me.txt50.LenDataSource = 2
            Me.txt50.LinkTo = "lbl50"
            Me.txt50.Location = New System.Drawing.Point(547, 182)
            Me.txt50.Multiline = True
            Me.txt50.Name = "txt50"
            Me.txt50.QuebraAutomaticaLinha = False
            Me.txt50.RightJustified = False
            Me.txt50.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt50.ShowSearchIconOnGotFocus = False
            Me.txt50.Size = New System.Drawing.Size(50, 14)
            Me.txt50.String = ""
            Me.txt50.SuppressZeros = False
            Me.txt50.TabIndex = 184
            Me.txt50.TabOrder = 17
            Me.txt50.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt50.ToPane = 1
            Me.txt50.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt50.Value = ""
            Me.txt50.WithEvents = False
            '
            'lbl51
            '
            Me.lbl51.AffectsFormMode = True
            Me.lbl51.Caption = "Código do país (BACEN)"
            Me.lbl51.Description = ""
            Me.lbl51.DisplayDesc = False
            Me.lbl51.FontSize = -1
            Me.lbl51.FromPane = 0
            Me.lbl51.Image = Nothing
            Me.lbl51.LinkTo = "txt51"
            Me.lbl51.Location = New System.Drawing.Point(608, 182)
            Me.lbl51.Name = "lbl51"
            Me.lbl51.RightJustified = False
            Me.lbl51.Size = New System.Drawing.Size(124, 14)
            Me.lbl51.TabIndex = 187
            Me.lbl51.Text = "Código do país (BACEN)"
            Me.lbl51.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lbl51.ToPane = 0
            Me.lbl51.WithEvents = False
            '
            'txt51
            '
            Me.txt51.Active = False
            Me.txt51.AffectsFormMode = True
            Me.txt51.BackColor = -1
            Me.txt51.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt51.DataSourceTableName = Nothing
            Me.txt51.DataSourceUID = Nothing
            Me.txt51.Description = ""
            Me.txt51.DisplayDesc = False
            Me.txt51.Enabled = False
            Me.txt51.FontSize = -1
            Me.txt51.FromPane = 0
            Me.txt51.LenDataSource = 4
            Me.txt51.LinkTo = "lbl51"
            Me.txt51.Location = New System.Drawing.Point(738, 182)
            Me.txt51.Multiline = True
            Me.txt51.Name = "txt51"
            Me.txt51.QuebraAutomaticaLinha = False
            Me.txt51.RightJustified = False
            Me.txt51.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt51.ShowSearchIconOnGotFocus = False
            Me.txt51.Size = New System.Drawing.Size(50, 14)
            Me.txt51.String = ""
            Me.txt51.SuppressZeros = False
            Me.txt51.TabIndex = 186
            Me.txt51.TabOrder = 18
            Me.txt51.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt51.ToPane = 1
            Me.txt51.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt51.Value = ""
            Me.txt51.WithEvents = False
            '
            'lbl52
            '
            Me.lbl52.AffectsFormMode = True
            Me.lbl52.Caption = "Nome país"
            Me.lbl52.Description = ""
            Me.lbl52.DisplayDesc = False
            Me.lbl52.FontSize = -1
            Me.lbl52.FromPane = 0
            Me.lbl52.Image = Nothing
            Me.lbl52.LinkTo = "txt52"
            Me.lbl52.Location = New System.Drawing.Point(441, 202)
            Me.lbl52.Name = "lbl52"
            Me.lbl52.RightJustified = False
            Me.lbl52.Size = New System.Drawing.Size(100, 14)
            Me.lbl52.TabIndex = 189
            Me.lbl52.Text = "Nome país"
            Me.lbl52.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lbl52.ToPane = 0
            Me.lbl52.WithEvents = False
            '
            'txt52
            '
            Me.txt52.Active = False
            Me.txt52.AffectsFormMode = True
            Me.txt52.BackColor = -1
            Me.txt52.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt52.DataSourceTableName = Nothing
            Me.txt52.DataSourceUID = Nothing
            Me.txt52.Description = ""
            Me.txt52.DisplayDesc = False
            Me.txt52.Enabled = False
            Me.txt52.FontSize = -1
            Me.txt52.FromPane = 0
            Me.txt52.LenDataSource = 60
            Me.txt52.LinkTo = "lbl52"
            Me.txt52.Location = New System.Drawing.Point(547, 202)
            Me.txt52.Multiline = True
            Me.txt52.Name = "txt52"
            Me.txt52.QuebraAutomaticaLinha = False
            Me.txt52.RightJustified = False
            Me.txt52.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt52.ShowSearchIconOnGotFocus = False
            Me.txt52.Size = New System.Drawing.Size(241, 14)
            Me.txt52.String = ""
            Me.txt52.SuppressZeros = False
            Me.txt52.TabIndex = 188
            Me.txt52.TabOrder = 19
            Me.txt52.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt52.ToPane = 1
            Me.txt52.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt52.Value = ""
            Me.txt52.WithEvents = False
            '
            'lbl36
            '
            Me.lbl36.AffectsFormMode = True
            Me.lbl36.Caption = "CNPJ"
            Me.lbl36.Description = ""
            Me.lbl36.DisplayDesc = False
            Me.lbl36.FontSize = -1
            Me.lbl36.FromPane = 0
            Me.lbl36.Image = Nothing
            Me.lbl36.LinkTo = "txt36"
            Me.lbl36.Location = New System.Drawing.Point(10, 82)
            Me.lbl36.Name = "lbl36"
            Me.lbl36.RightJustified = False
            Me.lbl36.Size = New System.Drawing.Size(121, 14)
            Me.lbl36.TabIndex = 157
            Me.lbl36.Text = "CNPJ"
            Me.lbl36.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl36.ToPane = 0
            Me.lbl36.WithEvents = False
            '
            'txt36
            '
            Me.txt36.Active = False
            Me.txt36.AffectsFormMode = True
            Me.txt36.BackColor = -1
            Me.txt36.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt36.DataSourceTableName = Nothing
            Me.txt36.DataSourceUID = Nothing
            Me.txt36.Description = ""
            Me.txt36.DisplayDesc = False
            Me.txt36.FontSize = -1
            Me.txt36.FromPane = 0
            Me.txt36.LenDataSource = 14
            Me.txt36.LinkTo = "lbl36"
            Me.txt36.Location = New System.Drawing.Point(137, 82)
            Me.txt36.Multiline = True
            Me.txt36.Name = "txt36"
            Me.txt36.QuebraAutomaticaLinha = False
            Me.txt36.RightJustified = False
            Me.txt36.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt36.ShowSearchIconOnGotFocus = False
            Me.txt36.Size = New System.Drawing.Size(140, 14)
            Me.txt36.String = ""
            Me.txt36.SuppressZeros = False
            Me.txt36.TabIndex = 156
            Me.txt36.TabOrder = 3
            Me.txt36.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt36.ToPane = 1
            Me.txt36.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt36.Value = ""
            Me.txt36.WithEvents = False
            '
            'lbl37
            '
            Me.lbl37.AffectsFormMode = True
            Me.lbl37.Caption = "CPF"
            Me.lbl37.Description = ""
            Me.lbl37.DisplayDesc = False
            Me.lbl37.FontSize = -1
            Me.lbl37.FromPane = 0
            Me.lbl37.Image = Nothing
            Me.lbl37.LinkTo = "txt37"
            Me.lbl37.Location = New System.Drawing.Point(10, 102)
            Me.lbl37.Name = "lbl37"
            Me.lbl37.RightJustified = False
            Me.lbl37.Size = New System.Drawing.Size(121, 14)
            Me.lbl37.TabIndex = 159
            Me.lbl37.Text = "CPF"
            Me.lbl37.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl37.ToPane = 0
            Me.lbl37.WithEvents = False
            '
            'txt37
            '
            Me.txt37.Active = False
            Me.txt37.AffectsFormMode = True
            Me.txt37.BackColor = -1
            Me.txt37.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt37.DataSourceTableName = Nothing
            Me.txt37.DataSourceUID = Nothing
            Me.txt37.Description = ""
            Me.txt37.DisplayDesc = False
            Me.txt37.FontSize = -1
            Me.txt37.FromPane = 0
            Me.txt37.LenDataSource = 11
            Me.txt37.LinkTo = "lbl37"
            Me.txt37.Location = New System.Drawing.Point(137, 102)
            Me.txt37.Multiline = True
            Me.txt37.Name = "txt37"
            Me.txt37.QuebraAutomaticaLinha = False
            Me.txt37.RightJustified = False
            Me.txt37.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt37.ShowSearchIconOnGotFocus = False
            Me.txt37.Size = New System.Drawing.Size(140, 14)
            Me.txt37.String = ""
            Me.txt37.SuppressZeros = False
            Me.txt37.TabIndex = 158
            Me.txt37.TabOrder = 4
            Me.txt37.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt37.ToPane = 1
            Me.txt37.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt37.Value = ""
            Me.txt37.WithEvents = False
            '
            'lbl38
            '
            Me.lbl38.AffectsFormMode = True
            Me.lbl38.Caption = "Inscrição Estadual"
            Me.lbl38.Description = ""
            Me.lbl38.DisplayDesc = False
            Me.lbl38.FontSize = -1
            Me.lbl38.FromPane = 0
            Me.lbl38.Image = Nothing
            Me.lbl38.LinkTo = "txt38"
            Me.lbl38.Location = New System.Drawing.Point(10, 122)
            Me.lbl38.Name = "lbl38"
            Me.lbl38.RightJustified = False
            Me.lbl38.Size = New System.Drawing.Size(121, 14)
            Me.lbl38.TabIndex = 161
            Me.lbl38.Text = "Inscrição Estadual"
            Me.lbl38.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lbl38.ToPane = 0
            Me.lbl38.WithEvents = False
            '
            'txt38
            '
            Me.txt38.Active = False
            Me.txt38.AffectsFormMode = True
            Me.txt38.BackColor = -1
            Me.txt38.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt38.DataSourceTableName = Nothing
            Me.txt38.DataSourceUID = Nothing
            Me.txt38.Description = ""
            Me.txt38.DisplayDesc = False
            Me.txt38.FontSize = -1
            Me.txt38.FromPane = 0
            Me.txt38.LenDataSource = 14
            Me.txt38.LinkTo = "lbl38"
            Me.txt38.Location = New System.Drawing.Point(137, 122)
            Me.txt38.Multiline = True
            Me.txt38.Name = "txt38"
            Me.txt38.QuebraAutomaticaLinha = False
            Me.txt38.RightJustified = False
            Me.txt38.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt38.ShowSearchIconOnGotFocus = False
            Me.txt38.Size = New System.Drawing.Size(140, 14)
            Me.txt38.String = ""
            Me.txt38.SuppressZeros = False
            Me.txt38.TabIndex = 160
            Me.txt38.TabOrder = 5
            Me.txt38.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt38.ToPane = 1
            Me.txt38.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt38.Value = ""
            Me.txt38.WithEvents = False
            '
            'lbl39
            '
            Me.lbl39.AffectsFormMode = True
            Me.lbl39.Caption = "Razão Social ou Nome"
            Me.lbl39.Description = ""
            Me.lbl39.DisplayDesc = False
            Me.lbl39.FontSize = -1
            Me.lbl39.FromPane = 0
            Me.lbl39.Image = Nothing
            Me.lbl39.LinkTo = "txt39"
            Me.lbl39.Location = New System.Drawing.Point(10, 142)
            Me.lbl39.Name = "lbl39"
            Me.lbl39.RightJustified = False
            Me.lbl39.Size = New System.Drawing.Size(121, 14)
            Me.lbl39.TabIndex = 163
            Me.lbl39.Text = "Razão Social ou Nome"
            Me.lbl39.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
            Me.lbl39.ToPane = 0
            Me.lbl39.WithEvents = False
            '
            'txt39
            '
            Me.txt39.Active = False
            Me.txt39.AffectsFormMode = True
            Me.txt39.BackColor = -1
            Me.txt39.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt39.DataSourceTableName = Nothing
            Me.txt39.DataSourceUID = Nothing
            Me.txt39.Description = ""
            Me.txt39.DisplayDesc = False
            Me.txt39.FontSize = -1
            Me.txt39.FromPane = 0
            Me.txt39.LenDataSource = 60
            Me.txt39.LinkTo = "lbl39"
            Me.txt39.Location = New System.Drawing.Point(137, 142)
            Me.txt39.Multiline = True
            Me.txt39.Name = "txt39"
            Me.txt39.QuebraAutomaticaLinha = False
            Me.txt39.RightJustified = False
            Me.txt39.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt39.ShowSearchIconOnGotFocus = False
            Me.txt39.Size = New System.Drawing.Size(241, 14)
            Me.txt39.String = ""
            Me.txt39.SuppressZeros = False
            Me.txt39.TabIndex = 162
            Me.txt39.TabOrder = 6
            Me.txt39.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt39.ToPane = 1
            Me.txt39.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt39.Value = ""
            Me.txt39.WithEvents = False
            '
            'lbl40
            '
            Me.lbl40.AffectsFormMode = True
            Me.lbl40.Caption = "Nome Fantasia"
            Me.lbl40.Description = ""
            Me.lbl40.DisplayDesc = False
            Me.lbl40.FontSize = -1
            Me.lbl40.FromPane = 0
            Me.lbl40.Image = Nothing
            Me.lbl40.LinkTo = "txt40"
            Me.lbl40.Location = New System.Drawing.Point(10, 162)
            Me.lbl40.Name = "lbl40"
            Me.lbl40.RightJustified = False
            Me.lbl40.Size = New System.Drawing.Size(121, 14)
            Me.lbl40.TabIndex = 165
            Me.lbl40.Text = "Nome Fantasia"
            Me.lbl40.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lbl40.ToPane = 0
            Me.lbl40.WithEvents = False
            '
            'txt40
            '
            Me.txt40.Active = False
            Me.txt40.AffectsFormMode = True
            Me.txt40.BackColor = -1
            Me.txt40.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt40.DataSourceTableName = Nothing
            Me.txt40.DataSourceUID = Nothing
            Me.txt40.Description = ""
            Me.txt40.DisplayDesc = False
            Me.txt40.FontSize = -1
            Me.txt40.FromPane = 0
            Me.txt40.LenDataSource = 60
            Me.txt40.LinkTo = "lbl40"
            Me.txt40.Location = New System.Drawing.Point(137, 162)
            Me.txt40.Multiline = True
            Me.txt40.Name = "txt40"
            Me.txt40.QuebraAutomaticaLinha = False
            Me.txt40.RightJustified = False
            Me.txt40.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt40.ShowSearchIconOnGotFocus = False
            Me.txt40.Size = New System.Drawing.Size(241, 14)
            Me.txt40.String = ""
            Me.txt40.SuppressZeros = False
            Me.txt40.TabIndex = 164
            Me.txt40.TabOrder = 7
            Me.txt40.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt40.ToPane = 1
            Me.txt40.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt40.Value = ""
            Me.txt40.WithEvents = False
            '
            'lbl41
            '
            Me.lbl41.AffectsFormMode = True
            Me.lbl41.Caption = "Telefone (99)99999999"
            Me.lbl41.Description = ""
            Me.lbl41.DisplayDesc = False
            Me.lbl41.FontSize = -1
            Me.lbl41.FromPane = 0
            Me.lbl41.Image = Nothing
            Me.lbl41.LinkTo = "txt41"
            Me.lbl41.Location = New System.Drawing.Point(10, 182)
            Me.lbl41.Name = "lbl41"
            Me.lbl41.RightJustified = False
            Me.lbl41.Size = New System.Drawing.Size(121, 14)
            Me.lbl41.TabIndex = 167
            Me.lbl41.Text = "Telefone (99)99999999"
            Me.lbl41.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lbl41.ToPane = 0
            Me.lbl41.WithEvents = False
            '
            'txt41
            '
            Me.txt41.Active = False
            Me.txt41.AffectsFormMode = True
            Me.txt41.BackColor = -1
            Me.txt41.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt41.DataSourceTableName = Nothing
            Me.txt41.DataSourceUID = Nothing
            Me.txt41.Description = ""
            Me.txt41.DisplayDesc = False
            Me.txt41.FontSize = -1
            Me.txt41.FromPane = 0
            Me.txt41.LenDataSource = 14
            Me.txt41.LinkTo = "lbl41"
            Me.txt41.Location = New System.Drawing.Point(137, 182)
            Me.txt41.Multiline = True
            Me.txt41.Name = "txt41"
            Me.txt41.QuebraAutomaticaLinha = False
            Me.txt41.RightJustified = False
            Me.txt41.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt41.ShowSearchIconOnGotFocus = False
            Me.txt41.Size = New System.Drawing.Size(140, 14)
            Me.txt41.String = ""
            Me.txt41.SuppressZeros = False
            Me.txt41.TabIndex = 166
            Me.txt41.TabOrder = 8
            Me.txt41.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt41.ToPane = 1
            Me.txt41.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt41.Value = ""
            Me.txt41.WithEvents = False
            '
            'lbl42
            '
            Me.lbl42.AffectsFormMode = True
            Me.lbl42.Caption = "Endereço de e-mail"
            Me.lbl42.Description = ""
            Me.lbl42.DisplayDesc = False
            Me.lbl42.FontSize = -1
            Me.lbl42.FromPane = 0
            Me.lbl42.Image = Nothing
            Me.lbl42.LinkTo = "txt42"
            Me.lbl42.Location = New System.Drawing.Point(10, 202)
            Me.lbl42.Name = "lbl42"
            Me.lbl42.RightJustified = False
            Me.lbl42.Size = New System.Drawing.Size(121, 14)
            Me.lbl42.TabIndex = 169
            Me.lbl42.Text = "Endereço de e-mail"
            Me.lbl42.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.lbl42.ToPane = 0
            Me.lbl42.WithEvents = False
            '
            'txt42
            '
            Me.txt42.Active = False
            Me.txt42.AffectsFormMode = True
            Me.txt42.BackColor = -1
            Me.txt42.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt42.DataSourceTableName = Nothing
            Me.txt42.DataSourceUID = Nothing
            Me.txt42.Description = ""
            Me.txt42.DisplayDesc = False
            Me.txt42.FontSize = -1
            Me.txt42.FromPane = 0
            Me.txt42.LenDataSource = 60
            Me.txt42.LinkTo = "lbl42"
            Me.txt42.Location = New System.Drawing.Point(137, 202)
            Me.txt42.Multiline = True
            Me.txt42.Name = "txt42"
            Me.txt42.QuebraAutomaticaLinha = False
            Me.txt42.RightJustified = False
            Me.txt42.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
            Me.txt42.ShowSearchIconOnGotFocus = False
            Me.txt42.Size = New System.Drawing.Size(241, 14)
            Me.txt42.String = ""
            Me.txt42.SuppressZeros = False
            Me.txt42.TabIndex = 168
            Me.txt42.TabOrder = 9
            Me.txt42.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.txt42.ToPane = 1
            Me.txt42.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
            Me.txt42.Value = ""
            Me.txt42.WithEvents = False
            '
            'btnLET
            '
            Me.btnLET.AffectsFormMode = True
            Me.btnLET.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
            Me.btnLET.Caption = "Seleciona endereço PN"
            Me.btnLET.ChooseFromListUID = ""
            Me.btnLET.Description = ""
            Me.btnLET.DisplayDesc = False
            Me.btnLET.FontSize = -1
            Me.btnLET.FromPane = 0
            Me.btnLET.Image = ""
            Me.btnLET.LinkTo = ""
            Me.btnLET.Location = New System.Drawing.Point(547, 40)
            Me.btnLET.Name = "btnLET"
            Me.btnLET.RightJustified = False
            Me.btnLET.Size = New System.Drawing.Size(133, 16)
            Me.btnLET.TabIndex = 197
            Me.btnLET.Text = "Seleciona endereço PN"
            Me.btnLET.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
            Me.btnLET.ToPane = 0
            Me.btnLET.UseVisualStyleBackColor = True
            Me.btnLET.WithEvents = True
            '
            'AGLCTeOsFrPNs
            '
            Me.BorderType = 4
            Me.Controls.Add(Me.btnLET)
            Me.Controls.Add(Me.btnEndTom)
            Me.Controls.Add(Me.lblIEToma)
            Me.Controls.Add(Me.ddlIEToma)
            Me.Controls.Add(Me.lblPNT)
            Me.Controls.Add(Me.txtPNT)
            Me.Controls.Add(Me.lblInfTom)
            Me.Controls.Add(Me.btnMET)
            Me.Controls.Add(Me.lbl43)
            Me.Controls.Add(Me.txt43)
            Me.Controls.Add(Me.lbl44)
            Me.Controls.Add(Me.txt44)
            Me.Controls.Add(Me.lbl45)
            Me.Controls.Add(Me.txt45)
            Me.Controls.Add(Me.lbl46)
            Me.Controls.Add(Me.txt46)
            Me.Controls.Add(Me.lbl47)
            Me.Controls.Add(Me.txt47)
            Me.Controls.Add(Me.lbl48)
            Me.Controls.Add(Me.txt48)
            Me.Controls.Add(Me.lbl49)
            Me.Controls.Add(Me.txt49)
            Me.Controls.Add(Me.lbl50)
            Me.Controls.Add(Me.txt50)
            Me.Controls.Add(Me.lbl51)
            Me.Controls.Add(Me.txt51)
            Me.Controls.Add(Me.lbl52)
            Me.Controls.Add(Me.txt52)
            Me.Controls.Add(Me.lbl36)
            Me.Controls.Add(Me.txt36)
            Me.Controls.Add(Me.lbl37)
            Me.Controls.Add(Me.txt37)
            Me.Controls.Add(Me.lbl38)
            Me.Controls.Add(Me.txt38)
            Me.Controls.Add(Me.lbl39)
            Me.Controls.Add(Me.txt39)
            Me.Controls.Add(Me.lbl40)
            Me.Controls.Add(Me.txt40)
            Me.Controls.Add(Me.lbl41)
            Me.Controls.Add(Me.txt41)
            Me.Controls.Add(Me.lbl42)
            Me.Controls.Add(Me.txt42)
            Me.Controls.Add(Me.btnUP)
            Me.Controls.Add(Me.btnCancel)
            Me.LocationCenter = True
            Me.Name = "AGLCTeOsFrPNs"
            Me.Size = New System.Drawing.Size(812, 266)
            Me.Title = "Tomador"
            Me.WithEvents = True
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnEndTom As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents lblIEToma As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents ddlIEToma As B1.Forms.Adapters.ComboBoxAdapter
        Friend WithEvents lblPNT As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txtPNT As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lblInfTom As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents btnMET As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents lbl43 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt43 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl44 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt44 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl45 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt45 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl46 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt46 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl47 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt47 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl48 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt48 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl49 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt49 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl50 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt50 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl51 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt51 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl52 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt52 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl36 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt36 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl37 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt37 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl38 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt38 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl39 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt39 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl40 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt40 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl41 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt41 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl42 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt42 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents btnLET As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    End Class
End Namespace
