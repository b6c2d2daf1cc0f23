Namespace Forms
    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter
        Private Sub InitializeComponentPart3()
            Me.tabPNTo.Controls.Add(Me.lbl36)
            Me.tabPNTo.Controls.Add(Me.txt36)
            Me.tabPNTo.Controls.Add(Me.lbl37)
            Me.tabPNTo.Controls.Add(Me.txt37)
            Me.tabPNTo.Controls.Add(Me.lbl38)
            Me.tabPNTo.Controls.Add(Me.txt38)
            Me.tabPNTo.Controls.Add(Me.lbl39)
            Me.tabPNTo.Controls.Add(Me.txt39)
            Me.tabPNTo.Controls.Add(Me.lbl40)
            Me.tabPNTo.Controls.Add(Me.txt40)
            Me.tabPNTo.Controls.Add(Me.lbl41)
            Me.tabPNTo.Controls.Add(Me.txt41)
            Me.tabPNTo.Controls.Add(Me.lbl42)
            Me.tabPNTo.Controls.Add(Me.txt42)
            Me.tabPNTo.Controls.Add(Me.lbl33)
            Me.tabPNTo.Controls.Add(Me.txt33)
            Me.tabPNTo.Location = New System.Drawing.Point(4, 22)
            Me.tabPNTo.Name = "tabPNTo"
            Me.tabPNTo.Padding = New System.Windows.Forms.Padding(3)
            Me.tabPNTo.Size = New System.Drawing.Size(923, 394)
            Me.tabPNTo.TabIndex = 0
            Me.tabPNTo.Text = "Tomador"
            Me.tabPNTo.UseVisualStyleBackColor = True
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
            Me.btnEndTom.Location = New System.Drawing.Point(324, 72)
            Me.btnEndTom.Name = "btnEndTom"
            Me.btnEndTom.RightJustified = False
            Me.btnEndTom.Size = New System.Drawing.Size(155, 16)
            Me.btnEndTom.TabIndex = 153
            Me.btnEndTom.Text = "Copiar PN e Endereço da NF"
            Me.btnEndTom.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.lblIEToma.Location = New System.Drawing.Point(6, 28)
            Me.lblIEToma.Name = "lblIEToma"
            Me.lblIEToma.RightJustified = False
            Me.lblIEToma.Size = New System.Drawing.Size(160, 14)
            Me.lblIEToma.TabIndex = 152
            Me.lblIEToma.Text = "Indicador papel tomador"
            Me.lblIEToma.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
            Me.lblIEToma.ToPane = 0
            Me.lblIEToma.WithEvents = False
            '
            'ddlIEToma
            '
            Me.ddlIEToma.Active = False
            Me.ddlIEToma.AffectsFormMode = True
            Me.ddlIEToma.BackColor = -1
            DirectCast(Me.ddlIEToma, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.ddlIEToma.DataSourceTableName = Nothing
            Me.ddlIEToma.DataSourceUID = Nothing
            Me.ddlIEToma.Description = ""
            Me.ddlIEToma.DisplayDesc = True
            Me.ddlIEToma.FontSize = -1
            Me.ddlIEToma.FromPane = 0
            Me.ddlIEToma.LenDataSource = 1
            Me.ddlIEToma.LinkTo = "lblIEToma"
            Me.ddlIEToma.Location = New System.Drawing.Point(181, 28)
            DirectCast(Me.ddlIEToma, System.Windows.Forms.TextBox).Multiline = True
            Me.ddlIEToma.Name = "ddlIEToma"
            Me.ddlIEToma.RightJustified = False
            Me.ddlIEToma.ShowSearchIconOnGotFocus = False
            Me.ddlIEToma.Size = New System.Drawing.Size(137, 14)
            Me.ddlIEToma.TabIndex = 151
            Me.ddlIEToma.TabOrder = 9
            Me.ddlIEToma.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.ddlIEToma.ToPane = 1
            Me.ddlIEToma.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lblPNT.Location = New System.Drawing.Point(6, 74)
            Me.lblPNT.Name = "lblPNT"
            Me.lblPNT.RightJustified = False
            Me.lblPNT.Size = New System.Drawing.Size(160, 14)
            Me.lblPNT.TabIndex = 150
            Me.lblPNT.Text = "Parceiro de negócio"
            Me.lblPNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txtPNT.Location = New System.Drawing.Point(181, 74)
            Me.txtPNT.Multiline = True
            Me.txtPNT.Name = "txtPNT"
            Me.txtPNT.QuebraAutomaticaLinha = False
            Me.txtPNT.RightJustified = False
            Me.txtPNT.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txtPNT.ShowSearchIconOnGotFocus = False
            Me.txtPNT.Size = New System.Drawing.Size(137, 14)
            Me.txtPNT.String = ""
            Me.txtPNT.SuppressZeros = False
            Me.txtPNT.TabIndex = 149
            Me.txtPNT.TabOrder = 1
            Me.txtPNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txtPNT.ToPane = 1
            Me.txtPNT.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txtPNT.Value = ""
            Me.txtPNT.WithEvents = False
            '
            'lblObsTom
            '
            Me.lblObsTom.AffectsFormMode = True
            Me.lblObsTom.Caption = "Informações do tomador (Preencher somente quando tomador do serviço = Outros)"
            Me.lblObsTom.Description = ""
            Me.lblObsTom.DisplayDesc = False
            Me.lblObsTom.FontSize = -1
            Me.lblObsTom.FromPane = 0
            Me.lblObsTom.Image = Nothing
            Me.lblObsTom.LinkTo = ""
            Me.lblObsTom.Location = New System.Drawing.Point(6, 48)
            Me.lblObsTom.Name = "lblObsTom"
            Me.lblObsTom.RightJustified = False
            Me.lblObsTom.Size = New System.Drawing.Size(566, 14)
            Me.lblObsTom.TabIndex = 148
            Me.lblObsTom.Text = "Informações do tomador (Preencher somente quando tomador do serviço = Outros)"
            Me.lblObsTom.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
            Me.lblObsTom.ToPane = 0
            Me.lblObsTom.WithEvents = False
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
            Me.btnMET.Location = New System.Drawing.Point(766, 172)
            Me.btnMET.Name = "btnMET"
            Me.btnMET.RightJustified = False
            Me.btnMET.Size = New System.Drawing.Size(26, 16)
            Me.btnMET.TabIndex = 147
            Me.btnMET.Text = "?"
            Me.btnMET.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.lbl43.Location = New System.Drawing.Point(493, 74)
            Me.lbl43.Name = "lbl43"
            Me.lbl43.RightJustified = False
            Me.lbl43.Size = New System.Drawing.Size(124, 14)
            Me.lbl43.TabIndex = 128
            Me.lbl43.Text = "Logradouro"
            Me.lbl43.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt43.Location = New System.Drawing.Point(623, 74)
            Me.txt43.Multiline = True
            Me.txt43.Name = "txt43"
            Me.txt43.QuebraAutomaticaLinha = False
            Me.txt43.RightJustified = False
            Me.txt43.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt43.ShowSearchIconOnGotFocus = False
            Me.txt43.Size = New System.Drawing.Size(287, 14)
            Me.txt43.String = ""
            Me.txt43.SuppressZeros = False
            Me.txt43.TabIndex = 127
            Me.txt43.TabOrder = 9
            Me.txt43.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt43.ToPane = 1
            Me.txt43.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl44.Location = New System.Drawing.Point(493, 94)
            Me.lbl44.Name = "lbl44"
            Me.lbl44.RightJustified = False
            Me.lbl44.Size = New System.Drawing.Size(124, 14)
            Me.lbl44.TabIndex = 130
            Me.lbl44.Text = "Número"
            Me.lbl44.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt44.Location = New System.Drawing.Point(623, 94)
            Me.txt44.Multiline = True
            Me.txt44.Name = "txt44"
            Me.txt44.QuebraAutomaticaLinha = False
            Me.txt44.RightJustified = False
            Me.txt44.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt44.ShowSearchIconOnGotFocus = False
            Me.txt44.Size = New System.Drawing.Size(137, 14)
            Me.txt44.String = ""
            Me.txt44.SuppressZeros = False
            Me.txt44.TabIndex = 129
            Me.txt44.TabOrder = 10
            Me.txt44.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt44.ToPane = 1
            Me.txt44.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl45.Location = New System.Drawing.Point(493, 114)
            Me.lbl45.Name = "lbl45"
            Me.lbl45.RightJustified = False
            Me.lbl45.Size = New System.Drawing.Size(124, 14)
            Me.lbl45.TabIndex = 132
            Me.lbl45.Text = "Complemento"
            Me.lbl45.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txt45.Location = New System.Drawing.Point(623, 114)
            Me.txt45.Multiline = True
            Me.txt45.Name = "txt45"
            Me.txt45.QuebraAutomaticaLinha = False
            Me.txt45.RightJustified = False
            Me.txt45.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt45.ShowSearchIconOnGotFocus = False
            Me.txt45.Size = New System.Drawing.Size(137, 14)
            Me.txt45.String = ""
            Me.txt45.SuppressZeros = False
            Me.txt45.TabIndex = 131
            Me.txt45.TabOrder = 11
            Me.txt45.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt45.ToPane = 1
            Me.txt45.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl46.Location = New System.Drawing.Point(493, 134)
            Me.lbl46.Name = "lbl46"
            Me.lbl46.RightJustified = False
            Me.lbl46.Size = New System.Drawing.Size(124, 14)
            Me.lbl46.TabIndex = 134
            Me.lbl46.Text = "Bairro"
            Me.lbl46.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt46.Location = New System.Drawing.Point(623, 134)
            Me.txt46.Multiline = True
            Me.txt46.Name = "txt46"
            Me.txt46.QuebraAutomaticaLinha = False
            Me.txt46.RightJustified = False
            Me.txt46.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt46.ShowSearchIconOnGotFocus = False
            Me.txt46.Size = New System.Drawing.Size(287, 14)
            Me.txt46.String = ""
            Me.txt46.SuppressZeros = False
            Me.txt46.TabIndex = 133
            Me.txt46.TabOrder = 12
            Me.txt46.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt46.ToPane = 1
            Me.txt46.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl47.Location = New System.Drawing.Point(493, 174)
            Me.lbl47.Name = "lbl47"
            Me.lbl47.RightJustified = False
            Me.lbl47.Size = New System.Drawing.Size(124, 14)
            Me.lbl47.TabIndex = 136
            Me.lbl47.Text = "Município (IBGE)"
            Me.lbl47.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt47.Location = New System.Drawing.Point(623, 174)
            Me.txt47.Multiline = True
            Me.txt47.Name = "txt47"
            Me.txt47.QuebraAutomaticaLinha = False
            Me.txt47.RightJustified = False
            Me.txt47.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt47.ShowSearchIconOnGotFocus = False
            Me.txt47.Size = New System.Drawing.Size(137, 14)
            Me.txt47.String = ""
            Me.txt47.SuppressZeros = False
            Me.txt47.TabIndex = 135
            Me.txt47.TabOrder = 14
            Me.txt47.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt47.ToPane = 1
            Me.txt47.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl48.Location = New System.Drawing.Point(493, 194)
            Me.lbl48.Name = "lbl48"
            Me.lbl48.RightJustified = False
            Me.lbl48.Size = New System.Drawing.Size(124, 14)
            Me.lbl48.TabIndex = 138
            Me.lbl48.Text = "Nome do município"
            Me.lbl48.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt48.Location = New System.Drawing.Point(623, 194)
            Me.txt48.Multiline = True
            Me.txt48.Name = "txt48"
            Me.txt48.QuebraAutomaticaLinha = False
            Me.txt48.RightJustified = False
            Me.txt48.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt48.ShowSearchIconOnGotFocus = False
            Me.txt48.Size = New System.Drawing.Size(287, 14)
            Me.txt48.String = ""
            Me.txt48.SuppressZeros = False
            Me.txt48.TabIndex = 137
            Me.txt48.TabOrder = 15
            Me.txt48.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt48.ToPane = 1
            Me.txt48.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl49.Location = New System.Drawing.Point(493, 154)
            Me.lbl49.Name = "lbl49"
            Me.lbl49.RightJustified = False
            Me.lbl49.Size = New System.Drawing.Size(124, 14)
            Me.lbl49.TabIndex = 140
            Me.lbl49.Text = "CEP"
            Me.lbl49.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txt49.Location = New System.Drawing.Point(623, 154)
            Me.txt49.Multiline = True
            Me.txt49.Name = "txt49"
            Me.txt49.QuebraAutomaticaLinha = False
            Me.txt49.RightJustified = False
            Me.txt49.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt49.ShowSearchIconOnGotFocus = False
            Me.txt49.Size = New System.Drawing.Size(137, 14)
            Me.txt49.String = ""
            Me.txt49.SuppressZeros = False
            Me.txt49.TabIndex = 139
            Me.txt49.TabOrder = 13
            Me.txt49.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt49.ToPane = 1
            Me.txt49.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl50.Location = New System.Drawing.Point(493, 214)
            Me.lbl50.Name = "lbl50"
            Me.lbl50.RightJustified = False
            Me.lbl50.Size = New System.Drawing.Size(124, 14)
            Me.lbl50.TabIndex = 142
            Me.lbl50.Text = "UF"
            Me.lbl50.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt50.Location = New System.Drawing.Point(623, 214)
            Me.txt50.Multiline = True
            Me.txt50.Name = "txt50"
            Me.txt50.QuebraAutomaticaLinha = False
            Me.txt50.RightJustified = False
            Me.txt50.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt50.ShowSearchIconOnGotFocus = False
            Me.txt50.Size = New System.Drawing.Size(137, 14)
            Me.txt50.String = ""
            Me.txt50.SuppressZeros = False
            Me.txt50.TabIndex = 141
            Me.txt50.TabOrder = 16
            Me.txt50.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt50.ToPane = 1
            Me.txt50.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl51.Location = New System.Drawing.Point(493, 234)
            Me.lbl51.Name = "lbl51"
            Me.lbl51.RightJustified = False
            Me.lbl51.Size = New System.Drawing.Size(124, 14)
            Me.lbl51.TabIndex = 144
            Me.lbl51.Text = "Código do país (BACEN)"
            Me.lbl51.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txt51.Location = New System.Drawing.Point(623, 234)
            Me.txt51.Multiline = True
            Me.txt51.Name = "txt51"
            Me.txt51.QuebraAutomaticaLinha = False
            Me.txt51.RightJustified = False
            Me.txt51.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt51.ShowSearchIconOnGotFocus = False
            Me.txt51.Size = New System.Drawing.Size(137, 14)
            Me.txt51.String = ""
            Me.txt51.SuppressZeros = False
            Me.txt51.TabIndex = 143
            Me.txt51.TabOrder = 17
            Me.txt51.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt51.ToPane = 1
            Me.txt51.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl52.Location = New System.Drawing.Point(493, 254)
            Me.lbl52.Name = "lbl52"
            Me.lbl52.RightJustified = False
            Me.lbl52.Size = New System.Drawing.Size(124, 14)
            Me.lbl52.TabIndex = 146
            Me.lbl52.Text = "Nome país"
            Me.lbl52.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txt52.Location = New System.Drawing.Point(623, 254)
            Me.txt52.Multiline = True
            Me.txt52.Name = "txt52"
            Me.txt52.QuebraAutomaticaLinha = False
            Me.txt52.RightJustified = False
            Me.txt52.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt52.ShowSearchIconOnGotFocus = False
            Me.txt52.Size = New System.Drawing.Size(287, 14)
            Me.txt52.String = ""
            Me.txt52.SuppressZeros = False
            Me.txt52.TabIndex = 145
            Me.txt52.TabOrder = 18
            Me.txt52.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt52.ToPane = 1
            Me.txt52.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl36.Location = New System.Drawing.Point(6, 94)
            Me.lbl36.Name = "lbl36"
            Me.lbl36.RightJustified = False
            Me.lbl36.Size = New System.Drawing.Size(160, 14)
            Me.lbl36.TabIndex = 114
            Me.lbl36.Text = "CNPJ"
            Me.lbl36.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt36.Location = New System.Drawing.Point(181, 94)
            Me.txt36.Multiline = True
            Me.txt36.Name = "txt36"
            Me.txt36.QuebraAutomaticaLinha = False
            Me.txt36.RightJustified = False
            Me.txt36.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt36.ShowSearchIconOnGotFocus = False
            Me.txt36.Size = New System.Drawing.Size(137, 14)
            Me.txt36.String = ""
            Me.txt36.SuppressZeros = False
            Me.txt36.TabIndex = 113
            Me.txt36.TabOrder = 2
            Me.txt36.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt36.ToPane = 1
            Me.txt36.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl37.Location = New System.Drawing.Point(6, 114)
            Me.lbl37.Name = "lbl37"
            Me.lbl37.RightJustified = False
            Me.lbl37.Size = New System.Drawing.Size(160, 14)
            Me.lbl37.TabIndex = 116
            Me.lbl37.Text = "CPF"
            Me.lbl37.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt37.Location = New System.Drawing.Point(181, 114)
            Me.txt37.Multiline = True
            Me.txt37.Name = "txt37"
            Me.txt37.QuebraAutomaticaLinha = False
            Me.txt37.RightJustified = False
            Me.txt37.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt37.ShowSearchIconOnGotFocus = False
            Me.txt37.Size = New System.Drawing.Size(137, 14)
            Me.txt37.String = ""
            Me.txt37.SuppressZeros = False
            Me.txt37.TabIndex = 115
            Me.txt37.TabOrder = 3
            Me.txt37.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt37.ToPane = 1
            Me.txt37.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl38.Location = New System.Drawing.Point(6, 134)
            Me.lbl38.Name = "lbl38"
            Me.lbl38.RightJustified = False
            Me.lbl38.Size = New System.Drawing.Size(160, 14)
            Me.lbl38.TabIndex = 118
            Me.lbl38.Text = "Inscrição Estadual"
            Me.lbl38.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txt38.Location = New System.Drawing.Point(181, 134)
            Me.txt38.Multiline = True
            Me.txt38.Name = "txt38"
            Me.txt38.QuebraAutomaticaLinha = False
            Me.txt38.RightJustified = False
            Me.txt38.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt38.ShowSearchIconOnGotFocus = False
            Me.txt38.Size = New System.Drawing.Size(137, 14)
            Me.txt38.String = ""
            Me.txt38.SuppressZeros = False
            Me.txt38.TabIndex = 117
            Me.txt38.TabOrder = 4
            Me.txt38.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt38.ToPane = 1
            Me.txt38.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl39.Location = New System.Drawing.Point(6, 154)
            Me.lbl39.Name = "lbl39"
            Me.lbl39.RightJustified = False
            Me.lbl39.Size = New System.Drawing.Size(160, 14)
            Me.lbl39.TabIndex = 120
            Me.lbl39.Text = "Razão Social ou Nome"
            Me.lbl39.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
            Me.txt39.Location = New System.Drawing.Point(181, 154)
            Me.txt39.Multiline = True
            Me.txt39.Name = "txt39"
            Me.txt39.QuebraAutomaticaLinha = False
            Me.txt39.RightJustified = False
            Me.txt39.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt39.ShowSearchIconOnGotFocus = False
            Me.txt39.Size = New System.Drawing.Size(241, 14)
            Me.txt39.String = ""
            Me.txt39.SuppressZeros = False
            Me.txt39.TabIndex = 119
            Me.txt39.TabOrder = 5
            Me.txt39.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt39.ToPane = 1
            Me.txt39.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl40.Location = New System.Drawing.Point(6, 174)
            Me.lbl40.Name = "lbl40"
            Me.lbl40.RightJustified = False
            Me.lbl40.Size = New System.Drawing.Size(160, 14)
            Me.lbl40.TabIndex = 122
            Me.lbl40.Text = "Nome Fantasia"
            Me.lbl40.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txt40.Location = New System.Drawing.Point(181, 174)
            Me.txt40.Multiline = True
            Me.txt40.Name = "txt40"
            Me.txt40.QuebraAutomaticaLinha = False
            Me.txt40.RightJustified = False
            Me.txt40.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt40.ShowSearchIconOnGotFocus = False
            Me.txt40.Size = New System.Drawing.Size(241, 14)
            Me.txt40.String = ""
            Me.txt40.SuppressZeros = False
            Me.txt40.TabIndex = 121
            Me.txt40.TabOrder = 6
            Me.txt40.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt40.ToPane = 1
            Me.txt40.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
            Me.lbl41.Location = New System.Drawing.Point(6, 194)
            Me.lbl41.Name = "lbl41"
            Me.lbl41.RightJustified = False
            Me.lbl41.Size = New System.Drawing.Size(160, 14)
            Me.lbl41.TabIndex = 124
            Me.lbl41.Text = "Telefone (99)99999999"
            Me.lbl41.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txt41.Location = New System.Drawing.Point(181, 194)
            Me.txt41.Multiline = True
            Me.txt41.Name = "txt41"
            Me.txt41.QuebraAutomaticaLinha = False
            Me.txt41.RightJustified = False
            Me.txt41.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt41.ShowSearchIconOnGotFocus = False
            Me.txt41.Size = New System.Drawing.Size(137, 14)
            Me.txt41.String = ""
            Me.txt41.SuppressZeros = False
            Me.txt41.TabIndex = 123
            Me.txt41.TabOrder = 7
            Me.txt41.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt41.ToPane = 1
            Me.txt41.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt41.Value = ""
            Me.txt41.WithEvents = False
            '
            'lbl42
            '
            Me.lbl42.AffectsFormMode = True
            Me.lbl42.Caption = "Endereço de email"
            Me.lbl42.Description = ""
            Me.lbl42.DisplayDesc = False
            Me.lbl42.FontSize = -1
            Me.lbl42.FromPane = 0
            Me.lbl42.Image = Nothing
            Me.lbl42.LinkTo = "txt42"
            Me.lbl42.Location = New System.Drawing.Point(6, 214)
            Me.lbl42.Name = "lbl42"
            Me.lbl42.RightJustified = False
            Me.lbl42.Size = New System.Drawing.Size(160, 14)
            Me.lbl42.TabIndex = 126
            Me.lbl42.Text = "Endereço de email"
            Me.lbl42.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
            Me.txt42.Location = New System.Drawing.Point(181, 214)
            Me.txt42.Multiline = True
            Me.txt42.Name = "txt42"
            Me.txt42.QuebraAutomaticaLinha = False
            Me.txt42.RightJustified = False
            Me.txt42.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt42.ShowSearchIconOnGotFocus = False
            Me.txt42.Size = New System.Drawing.Size(241, 14)
            Me.txt42.String = ""
            Me.txt42.SuppressZeros = False
            Me.txt42.TabIndex = 125
            Me.txt42.TabOrder = 8
            Me.txt42.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt42.ToPane = 1
            Me.txt42.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt42.Value = ""
            Me.txt42.WithEvents = False
            '
            'lbl33
            '
            Me.lbl33.AffectsFormMode = True
            Me.lbl33.Caption = "Papel do tomador do serviço"
            Me.lbl33.Description = ""
            Me.lbl33.DisplayDesc = False
            Me.lbl33.FontSize = -1
            Me.lbl33.FromPane = 0
            Me.lbl33.Image = Nothing
            Me.lbl33.LinkTo = "txt33"
            Me.lbl33.Location = New System.Drawing.Point(6, 8)
            Me.lbl33.Name = "lbl33"
            Me.lbl33.RightJustified = False
            Me.lbl33.Size = New System.Drawing.Size(160, 14)
            Me.lbl33.TabIndex = 112
            Me.lbl33.Text = "Papel do tomador do serviço"
            Me.lbl33.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
            Me.lbl33.ToPane = 0
            Me.lbl33.WithEvents = False
            '
            'txt33
            '
            Me.txt33.Active = False
            Me.txt33.AffectsFormMode = True
            Me.txt33.BackColor = -1
            DirectCast(Me.txt33, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt33.DataSourceTableName = Nothing
            Me.txt33.DataSourceUID = Nothing
            Me.txt33.Description = ""
            Me.txt33.DisplayDesc = True
            Me.txt33.FontSize = -1
            Me.txt33.FromPane = 0
            Me.txt33.LenDataSource = 1
            Me.txt33.LinkTo = "lbl33"
            Me.txt33.Location = New System.Drawing.Point(181, 8)
            DirectCast(Me.txt33, System.Windows.Forms.TextBox).Multiline = True
            Me.txt33.Name = "txt33"
            Me.txt33.RightJustified = False
            Me.txt33.ShowSearchIconOnGotFocus = False
            Me.txt33.Size = New System.Drawing.Size(137, 14)
            Me.txt33.TabIndex = 111
            Me.txt33.TabOrder = 0
            Me.txt33.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt33.ToPane = 1
            Me.txt33.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt33.WithEvents = False
            '
            'tabPNRe
            '
            Me.tabPNRe.Controls.Add(Me.btnEndRem)
            Me.tabPNRe.Controls.Add(Me.lblPNR)
            Me.tabPNRe.Controls.Add(Me.txtPNR)
            Me.tabPNRe.Controls.Add(Me.btnMRem)
            Me.tabPNRe.Controls.Add(Me.lblSRem)
            Me.tabPNRe.Controls.Add(Me.txtSRem)
            Me.tabPNRe.Controls.Add(Me.lbl80)
            Me.tabPNRe.Controls.Add(Me.txt80)
            Me.tabPNRe.Controls.Add(Me.lbl81)
            Me.tabPNRe.Controls.Add(Me.txt81)
            Me.tabPNRe.Controls.Add(Me.lbl82)
            Me.tabPNRe.Controls.Add(Me.txt82)
            Me.tabPNRe.Controls.Add(Me.lbl83)
            Me.tabPNRe.Controls.Add(Me.txt83)
            Me.tabPNRe.Controls.Add(Me.lbl84)
            Me.tabPNRe.Controls.Add(Me.txt84)
            Me.tabPNRe.Controls.Add(Me.lbl85)
            Me.tabPNRe.Controls.Add(Me.txt85)
            Me.tabPNRe.Controls.Add(Me.lbl86)
            Me.tabPNRe.Controls.Add(Me.txt86)
            Me.tabPNRe.Controls.Add(Me.lbl87)
            Me.tabPNRe.Controls.Add(Me.txt87)
            Me.tabPNRe.Controls.Add(Me.lbl88)
            Me.tabPNRe.Controls.Add(Me.txt88)
            Me.tabPNRe.Controls.Add(Me.lbl89)
            Me.tabPNRe.Controls.Add(Me.txt89)
            Me.tabPNRe.Controls.Add(Me.lbl90)
            Me.tabPNRe.Controls.Add(Me.txt90)
            Me.tabPNRe.Controls.Add(Me.lbl91)
            Me.tabPNRe.Controls.Add(Me.txt91)
            Me.tabPNRe.Controls.Add(Me.lbl92)
            Me.tabPNRe.Controls.Add(Me.txt92)
            Me.tabPNRe.Controls.Add(Me.lbl93)
            Me.tabPNRe.Controls.Add(Me.txt93)
            Me.tabPNRe.Controls.Add(Me.lbl94)
            Me.tabPNRe.Controls.Add(Me.txt94)
            Me.tabPNRe.Controls.Add(Me.lbl95)
            Me.tabPNRe.Controls.Add(Me.txt95)
            Me.tabPNRe.Controls.Add(Me.lbl96)
            Me.tabPNRe.Controls.Add(Me.txt96)
            Me.tabPNRe.Location = New System.Drawing.Point(4, 22)
            Me.tabPNRe.Name = "tabPNRe"
            Me.tabPNRe.Padding = New System.Windows.Forms.Padding(3)
            Me.tabPNRe.Size = New System.Drawing.Size(923, 394)
            Me.tabPNRe.TabIndex = 1
            Me.tabPNRe.Text = "Remetente"
            Me.tabPNRe.UseVisualStyleBackColor = True
            '
            'btnEndRem
            '
            Me.btnEndRem.AffectsFormMode = True
            Me.btnEndRem.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
            Me.btnEndRem.Caption = "Copiar PN e Endereço da NF"
            Me.btnEndRem.ChooseFromListUID = ""
            Me.btnEndRem.Description = ""
            Me.btnEndRem.DisplayDesc = False
            Me.btnEndRem.FontSize = -1
            Me.btnEndRem.FromPane = 0
            Me.btnEndRem.Image = ""
            Me.btnEndRem.LinkTo = ""
            Me.btnEndRem.Location = New System.Drawing.Point(325, 27)
            Me.btnEndRem.Name = "btnEndRem"
            Me.btnEndRem.RightJustified = False
            Me.btnEndRem.Size = New System.Drawing.Size(155, 16)
            Me.btnEndRem.TabIndex = 200
            Me.btnEndRem.Text = "Copiar PN e Endereço da NF"
            Me.btnEndRem.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.btnEndRem.ToPane = 0
            Me.btnEndRem.UseVisualStyleBackColor = True
            Me.btnEndRem.WithEvents = True
            '
            'lblPNR
            '
            Me.lblPNR.AffectsFormMode = True
            Me.lblPNR.Caption = "Parceiro de negócio"
            Me.lblPNR.Description = ""
            Me.lblPNR.DisplayDesc = False
            Me.lblPNR.FontSize = -1
            Me.lblPNR.FromPane = 0
            Me.lblPNR.Image = Nothing
            Me.lblPNR.LinkTo = "txtPNR"
            Me.lblPNR.Location = New System.Drawing.Point(7, 28)
            Me.lblPNR.Name = "lblPNR"
            Me.lblPNR.RightJustified = False
            Me.lblPNR.Size = New System.Drawing.Size(160, 14)
            Me.lblPNR.TabIndex = 199
            Me.lblPNR.Text = "Parceiro de negócio"
            Me.lblPNR.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.lblPNR.ToPane = 0
            Me.lblPNR.WithEvents = False
            '
            'txtPNR
            '
            Me.txtPNR.Active = False
            Me.txtPNR.AffectsFormMode = True
            Me.txtPNR.BackColor = -1
            Me.txtPNR.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txtPNR.DataSourceTableName = Nothing
            Me.txtPNR.DataSourceUID = Nothing
            Me.txtPNR.Description = ""
            Me.txtPNR.DisplayDesc = False
            Me.txtPNR.FontSize = -1
            Me.txtPNR.FromPane = 0
            Me.txtPNR.LenDataSource = 30
            Me.txtPNR.LinkTo = "lblPNR"
            Me.txtPNR.Location = New System.Drawing.Point(182, 28)
            Me.txtPNR.Multiline = True
            Me.txtPNR.Name = "txtPNR"
            Me.txtPNR.QuebraAutomaticaLinha = False
            Me.txtPNR.RightJustified = False
            Me.txtPNR.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txtPNR.ShowSearchIconOnGotFocus = False
            Me.txtPNR.Size = New System.Drawing.Size(137, 14)
            Me.txtPNR.String = ""
            Me.txtPNR.SuppressZeros = False
            Me.txtPNR.TabIndex = 198
            Me.txtPNR.TabOrder = 1
            Me.txtPNR.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txtPNR.ToPane = 1
            Me.txtPNR.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txtPNR.Value = ""
            Me.txtPNR.WithEvents = False
            '
            'btnMRem
            '
            Me.btnMRem.AffectsFormMode = True
            Me.btnMRem.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
            Me.btnMRem.Caption = "?"
            Me.btnMRem.ChooseFromListUID = ""
            Me.btnMRem.Description = ""
            Me.btnMRem.DisplayDesc = False
            Me.btnMRem.FontSize = -1
            Me.btnMRem.FromPane = 0
            Me.btnMRem.Image = ""
            Me.btnMRem.LinkTo = ""
            Me.btnMRem.Location = New System.Drawing.Point(813, 126)
            Me.btnMRem.Name = "btnMRem"
            Me.btnMRem.RightJustified = False
            Me.btnMRem.Size = New System.Drawing.Size(26, 16)
            Me.btnMRem.TabIndex = 173
            Me.btnMRem.Text = "?"
            Me.btnMRem.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.btnMRem.ToPane = 0
            Me.btnMRem.UseVisualStyleBackColor = True
            Me.btnMRem.WithEvents = True
            '
            'lblSRem
            '
            Me.lblSRem.AffectsFormMode = True
            Me.lblSRem.Caption = "* Remetente"
            Me.lblSRem.Description = ""
            Me.lblSRem.DisplayDesc = False
            Me.lblSRem.FontSize = -1
            Me.lblSRem.FromPane = 0
            Me.lblSRem.Image = Nothing
            Me.lblSRem.LinkTo = "txtSRem"
            Me.lblSRem.Location = New System.Drawing.Point(6, 8)
            Me.lblSRem.Name = "lblSRem"
            Me.lblSRem.RightJustified = False
            Me.lblSRem.Size = New System.Drawing.Size(160, 14)
            Me.lblSRem.TabIndex = 172
            Me.lblSRem.Text = "* Remetente"
            Me.lblSRem.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
            Me.lblSRem.ToPane = 0
            Me.lblSRem.WithEvents = False
            '
            'txtSRem
            '
            Me.txtSRem.Active = False
            Me.txtSRem.AffectsFormMode = True
            Me.txtSRem.BackColor = -1
            DirectCast(Me.txtSRem, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txtSRem.DataSourceTableName = Nothing
            Me.txtSRem.DataSourceUID = Nothing
            Me.txtSRem.Description = ""
            Me.txtSRem.DisplayDesc = True
            Me.txtSRem.FontSize = -1
            Me.txtSRem.FromPane = 0
            Me.txtSRem.LenDataSource = 1
            Me.txtSRem.LinkTo = "lblSRem"
            Me.txtSRem.Location = New System.Drawing.Point(182, 8)
            DirectCast(Me.txtSRem, System.Windows.Forms.TextBox).Multiline = True
            Me.txtSRem.Name = "txtSRem"
            Me.txtSRem.RightJustified = False
            Me.txtSRem.ShowSearchIconOnGotFocus = False
            Me.txtSRem.Size = New System.Drawing.Size(241, 14)
            Me.txtSRem.TabIndex = 171
            Me.txtSRem.TabOrder = 0
            Me.txtSRem.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txtSRem.ToPane = 1
            Me.txtSRem.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txtSRem.WithEvents = False
            '
            'lbl80
            '
            Me.lbl80.AffectsFormMode = True
            Me.lbl80.Caption = "CNPJ"
            Me.lbl80.Description = ""
            Me.lbl80.DisplayDesc = False
            Me.lbl80.FontSize = -1
            Me.lbl80.FromPane = 0
            Me.lbl80.Image = Nothing
            Me.lbl80.LinkTo = "txt80"
            Me.lbl80.Location = New System.Drawing.Point(7, 48)
            Me.lbl80.Name = "lbl80"
            Me.lbl80.RightJustified = False
            Me.lbl80.Size = New System.Drawing.Size(160, 14)
            Me.lbl80.TabIndex = 138
            Me.lbl80.Text = "CNPJ"
            Me.lbl80.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
            Me.lbl80.ToPane = 0
            Me.lbl80.WithEvents = False
            '
            'txt80
            '
            Me.txt80.Active = False
            Me.txt80.AffectsFormMode = True
            Me.txt80.BackColor = -1
            Me.txt80.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt80.DataSourceTableName = Nothing
            Me.txt80.DataSourceUID = Nothing
            Me.txt80.Description = ""
            Me.txt80.DisplayDesc = False
            Me.txt80.FontSize = -1
            Me.txt80.FromPane = 0
            Me.txt80.LenDataSource = 14
            Me.txt80.LinkTo = "lbl80"
            Me.txt80.Location = New System.Drawing.Point(182, 48)
            Me.txt80.Multiline = True
            Me.txt80.Name = "txt80"
            Me.txt80.QuebraAutomaticaLinha = False
            Me.txt80.RightJustified = False
            Me.txt80.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt80.ShowSearchIconOnGotFocus = False
            Me.txt80.Size = New System.Drawing.Size(137, 14)
            Me.txt80.String = ""
            Me.txt80.SuppressZeros = False
            Me.txt80.TabIndex = 137
            Me.txt80.TabOrder = 2
            Me.txt80.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt80.ToPane = 1
            Me.txt80.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt80.Value = ""
            Me.txt80.WithEvents = False
            '
            'lbl81
            '
            Me.lbl81.AffectsFormMode = True
            Me.lbl81.Caption = "CPF"
            Me.lbl81.Description = ""
            Me.lbl81.DisplayDesc = False
            Me.lbl81.FontSize = -1
            Me.lbl81.FromPane = 0
            Me.lbl81.Image = Nothing
            Me.lbl81.LinkTo = "txt81"
            Me.lbl81.Location = New System.Drawing.Point(7, 68)
            Me.lbl81.Name = "lbl81"
            Me.lbl81.RightJustified = False
            Me.lbl81.Size = New System.Drawing.Size(160, 14)
            Me.lbl81.TabIndex = 140
            Me.lbl81.Text = "CPF"
            Me.lbl81.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
            Me.lbl81.ToPane = 0
            Me.lbl81.WithEvents = False
            '
            'txt81
            '
            Me.txt81.Active = False
            Me.txt81.AffectsFormMode = True
            Me.txt81.BackColor = -1
            Me.txt81.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt81.DataSourceTableName = Nothing
            Me.txt81.DataSourceUID = Nothing
            Me.txt81.Description = ""
            Me.txt81.DisplayDesc = False
            Me.txt81.FontSize = -1
            Me.txt81.FromPane = 0
            Me.txt81.LenDataSource = 11
            Me.txt81.LinkTo = "lbl81"
            Me.txt81.Location = New System.Drawing.Point(182, 68)
            Me.txt81.Multiline = True
            Me.txt81.Name = "txt81"
            Me.txt81.QuebraAutomaticaLinha = False
            Me.txt81.RightJustified = False
            Me.txt81.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt81.ShowSearchIconOnGotFocus = False
            Me.txt81.Size = New System.Drawing.Size(137, 14)
            Me.txt81.String = ""
            Me.txt81.SuppressZeros = False
            Me.txt81.TabIndex = 139
            Me.txt81.TabOrder = 3
            Me.txt81.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt81.ToPane = 1
            Me.txt81.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt81.Value = ""
            Me.txt81.WithEvents = False
            '
            'lbl82
            '
            Me.lbl82.AffectsFormMode = True
            Me.lbl82.Caption = "Inscrição Estadual"
            Me.lbl82.Description = ""
            Me.lbl82.DisplayDesc = False
            Me.lbl82.FontSize = -1
            Me.lbl82.FromPane = 0
            Me.lbl82.Image = Nothing
            Me.lbl82.LinkTo = "txt82"
            Me.lbl82.Location = New System.Drawing.Point(7, 88)
            Me.lbl82.Name = "lbl82"
            Me.lbl82.RightJustified = False
            Me.lbl82.Size = New System.Drawing.Size(160, 14)
            Me.lbl82.TabIndex = 142
            Me.lbl82.Text = "Inscrição Estadual"
            Me.lbl82.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.lbl82.ToPane = 0
            Me.lbl82.WithEvents = False
            '
            'txt82
            '
            Me.txt82.Active = False
            Me.txt82.AffectsFormMode = True
            Me.txt82.BackColor = -1
            Me.txt82.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt82.DataSourceTableName = Nothing
            Me.txt82.DataSourceUID = Nothing
            Me.txt82.Description = ""
            Me.txt82.DisplayDesc = False
            Me.txt82.FontSize = -1
            Me.txt82.FromPane = 0
            Me.txt82.LenDataSource = 14
            Me.txt82.LinkTo = "lbl82"
            Me.txt82.Location = New System.Drawing.Point(182, 88)
            Me.txt82.Multiline = True
            Me.txt82.Name = "txt82"
            Me.txt82.QuebraAutomaticaLinha = False
            Me.txt82.RightJustified = False
            Me.txt82.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt82.ShowSearchIconOnGotFocus = False
            Me.txt82.Size = New System.Drawing.Size(137, 14)
            Me.txt82.String = ""
            Me.txt82.SuppressZeros = False
            Me.txt82.TabIndex = 141
            Me.txt82.TabOrder = 4
            Me.txt82.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt82.ToPane = 1
            Me.txt82.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt82.Value = ""
            Me.txt82.WithEvents = False
            '
            'lbl83
            '
            Me.lbl83.AffectsFormMode = True
            Me.lbl83.Caption = "Razão social ou nome"
            Me.lbl83.Description = ""
            Me.lbl83.DisplayDesc = False
            Me.lbl83.FontSize = -1
            Me.lbl83.FromPane = 0
            Me.lbl83.Image = Nothing
            Me.lbl83.LinkTo = "txt83"
            Me.lbl83.Location = New System.Drawing.Point(7, 108)
            Me.lbl83.Name = "lbl83"
            Me.lbl83.RightJustified = False
            Me.lbl83.Size = New System.Drawing.Size(160, 14)
            Me.lbl83.TabIndex = 144
            Me.lbl83.Text = "Razão social ou nome"
            Me.lbl83.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
            Me.lbl83.ToPane = 0
            Me.lbl83.WithEvents = False
            '
            'txt83
            '
            Me.txt83.Active = False
            Me.txt83.AffectsFormMode = True
            Me.txt83.BackColor = -1
            Me.txt83.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt83.DataSourceTableName = Nothing
            Me.txt83.DataSourceUID = Nothing
            Me.txt83.Description = ""
            Me.txt83.DisplayDesc = False
            Me.txt83.FontSize = -1
            Me.txt83.FromPane = 0
            Me.txt83.LenDataSource = 60
            Me.txt83.LinkTo = "lbl83"
            Me.txt83.Location = New System.Drawing.Point(182, 108)
            Me.txt83.Multiline = True
            Me.txt83.Name = "txt83"
            Me.txt83.QuebraAutomaticaLinha = False
            Me.txt83.RightJustified = False
            Me.txt83.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt83.ShowSearchIconOnGotFocus = False
            Me.txt83.Size = New System.Drawing.Size(241, 14)
            Me.txt83.String = ""
            Me.txt83.SuppressZeros = False
            Me.txt83.TabIndex = 143
            Me.txt83.TabOrder = 5
            Me.txt83.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt83.ToPane = 1
            Me.txt83.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt83.Value = ""
            Me.txt83.WithEvents = False
            '
            'lbl84
            '
            Me.lbl84.AffectsFormMode = True
            Me.lbl84.Caption = "Nome fantasia"
            Me.lbl84.Description = ""
            Me.lbl84.DisplayDesc = False
            Me.lbl84.FontSize = -1
            Me.lbl84.FromPane = 0
            Me.lbl84.Image = Nothing
            Me.lbl84.LinkTo = "txt84"
            Me.lbl84.Location = New System.Drawing.Point(7, 128)
            Me.lbl84.Name = "lbl84"
            Me.lbl84.RightJustified = False
            Me.lbl84.Size = New System.Drawing.Size(160, 14)
            Me.lbl84.TabIndex = 146
            Me.lbl84.Text = "Nome fantasia"
            Me.lbl84.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.lbl84.ToPane = 0
            Me.lbl84.WithEvents = False
            '
            'txt84
            '
            Me.txt84.Active = False
            Me.txt84.AffectsFormMode = True
            Me.txt84.BackColor = -1
            Me.txt84.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt84.DataSourceTableName = Nothing
            Me.txt84.DataSourceUID = Nothing
            Me.txt84.Description = ""
            Me.txt84.DisplayDesc = False
            Me.txt84.FontSize = -1
            Me.txt84.FromPane = 0
            Me.txt84.LenDataSource = 60
            Me.txt84.LinkTo = "lbl84"
            Me.txt84.Location = New System.Drawing.Point(182, 128)
            Me.txt84.Multiline = True
            Me.txt84.Name = "txt84"
            Me.txt84.QuebraAutomaticaLinha = False
            Me.txt84.RightJustified = False
            Me.txt84.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt84.ShowSearchIconOnGotFocus = False
            Me.txt84.Size = New System.Drawing.Size(241, 14)
            Me.txt84.String = ""
            Me.txt84.SuppressZeros = False
            Me.txt84.TabIndex = 145
            Me.txt84.TabOrder = 6
            Me.txt84.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.txt84.ToPane = 1
            Me.txt84.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt84.Value = ""
            Me.txt84.WithEvents = False
            '
            'lbl85
            '
            Me.lbl85.AffectsFormMode = True
            Me.lbl85.Caption = "Telefone (99)99999999"
            Me.lbl85.Description = ""
            Me.lbl85.DisplayDesc = False
            Me.lbl85.FontSize = -1
            Me.lbl85.FromPane = 0
            Me.lbl85.Image = Nothing
            Me.lbl85.LinkTo = "txt85"
            Me.lbl85.Location = New System.Drawing.Point(7, 148)
            Me.lbl85.Name = "lbl85"
            Me.lbl85.RightJustified = False
            Me.lbl85.Size = New System.Drawing.Size(160, 14)
            Me.lbl85.TabIndex = 148
            Me.lbl85.Text = "Telefone (99)99999999"
            Me.lbl85.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
            Me.lbl85.ToPane = 0
            Me.lbl85.WithEvents = False
            '
            'txt85
            '
            Me.txt85.Active = False
            Me.txt85.AffectsFormMode = True
            Me.txt85.BackColor = -1
            Me.txt85.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt85.DataSourceTableName = Nothing
            Me.txt85.DataSourceUID = Nothing
            Me.txt85.Description = ""
            Me.txt85.DisplayDesc = False
            Me.txt85.FontSize = -1
            Me.txt85.FromPane = 0
        End Sub
    End Class
End Namespace
