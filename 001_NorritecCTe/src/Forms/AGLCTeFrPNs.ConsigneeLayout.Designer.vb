Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits B1.Forms.Adapters.FormAdapter


#Region "Component Designer"

    Private Sub InitializeComponentPart4()

        Me.tabPNDe.Controls.Add(Me.lbl170)
        Me.tabPNDe.Controls.Add(Me.txt170)
        Me.tabPNDe.Controls.Add(Me.lbl171)
        Me.tabPNDe.Controls.Add(Me.txt171)
        Me.tabPNDe.Controls.Add(Me.lbl172)
        Me.tabPNDe.Controls.Add(Me.txt172)
        Me.tabPNDe.Controls.Add(Me.lbl173)
        Me.tabPNDe.Controls.Add(Me.txt173)
        Me.tabPNDe.Controls.Add(Me.lbl174)
        Me.tabPNDe.Controls.Add(Me.txt174)
        Me.tabPNDe.Controls.Add(Me.lbl175)
        Me.tabPNDe.Controls.Add(Me.txt175)
        Me.tabPNDe.Controls.Add(Me.lbl176)
        Me.tabPNDe.Controls.Add(Me.txt176)
        Me.tabPNDe.Controls.Add(Me.lbl187)
        Me.tabPNDe.Controls.Add(Me.txt187)
        Me.tabPNDe.Location = New System.Drawing.Point(4, 22)
        Me.tabPNDe.Name = "tabPNDe"
        Me.tabPNDe.Size = New System.Drawing.Size(848, 224)
        Me.tabPNDe.TabIndex = 4
        Me.tabPNDe.Text = "Destinatário"
        Me.tabPNDe.UseVisualStyleBackColor = True
        '
        'btnLDes
        '
        Me.btnLDes.AffectsFormMode = True
        Me.btnLDes.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Image
        Me.btnLDes.Caption = "Seleciona endereço PN"
        Me.btnLDes.ChooseFromListUID = ""
        Me.btnLDes.Description = ""
        Me.btnLDes.DisplayDesc = False
        Me.btnLDes.FontSize = -1
        Me.btnLDes.FromPane = 0
        Me.btnLDes.Image = ""
        Me.btnLDes.LinkTo = ""
        Me.btnLDes.Location = New System.Drawing.Point(591, 6)
        Me.btnLDes.Name = "btnLDes"
        Me.btnLDes.RightJustified = False
        Me.btnLDes.Size = New System.Drawing.Size(133, 16)
        Me.btnLDes.TabIndex = 177
        Me.btnLDes.Text = "Seleciona endereço PN"
        Me.btnLDes.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnLDes.ToPane = 0
        Me.btnLDes.UseVisualStyleBackColor = True
        Me.btnLDes.WithEvents = True
        '
        'btnEndDes
        '
        Me.btnEndDes.AffectsFormMode = True
        Me.btnEndDes.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Image
        Me.btnEndDes.Caption = "Copiar PN e Endereço da NF"
        Me.btnEndDes.ChooseFromListUID = ""
        Me.btnEndDes.Description = ""
        Me.btnEndDes.DisplayDesc = False
        Me.btnEndDes.FontSize = -1
        Me.btnEndDes.FromPane = 0
        Me.btnEndDes.Image = ""
        Me.btnEndDes.LinkTo = ""
        Me.btnEndDes.Location = New System.Drawing.Point(288, 28)
        Me.btnEndDes.Name = "btnEndDes"
        Me.btnEndDes.RightJustified = False
        Me.btnEndDes.Size = New System.Drawing.Size(155, 16)
        Me.btnEndDes.TabIndex = 176
        Me.btnEndDes.Text = "Copiar PN e Endereço da NF"
        Me.btnEndDes.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnEndDes.ToPane = 0
        Me.btnEndDes.UseVisualStyleBackColor = True
        Me.btnEndDes.WithEvents = True
        '
        'btnMDes
        '
        Me.btnMDes.AffectsFormMode = True
        Me.btnMDes.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Image
        Me.btnMDes.Caption = "?"
        Me.btnMDes.ChooseFromListUID = ""
        Me.btnMDes.Description = ""
        Me.btnMDes.DisplayDesc = False
        Me.btnMDes.FontSize = -1
        Me.btnMDes.FromPane = 0
        Me.btnMDes.Image = ""
        Me.btnMDes.LinkTo = ""
        Me.btnMDes.Location = New System.Drawing.Point(806, 106)
        Me.btnMDes.Name = "btnMDes"
        Me.btnMDes.RightJustified = False
        Me.btnMDes.Size = New System.Drawing.Size(26, 16)
        Me.btnMDes.TabIndex = 175
        Me.btnMDes.Text = "?"
        Me.btnMDes.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnMDes.ToPane = 0
        Me.btnMDes.UseVisualStyleBackColor = True
        Me.btnMDes.WithEvents = True
        '
        'lbl178
        '
        Me.lbl178.AffectsFormMode = True
        Me.lbl178.Caption = "Número"
        Me.lbl178.Description = ""
        Me.lbl178.DisplayDesc = False
        Me.lbl178.FontSize = -1
        Me.lbl178.FromPane = 0
        Me.lbl178.Image = Nothing
        Me.lbl178.LinkTo = "txt178"
        Me.lbl178.Location = New System.Drawing.Point(461, 48)
        Me.lbl178.Name = "lbl178"
        Me.lbl178.RightJustified = False
        Me.lbl178.Size = New System.Drawing.Size(124, 14)
        Me.lbl178.TabIndex = 158
        Me.lbl178.Text = "Número"
        Me.lbl178.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl178.ToPane = 0
        Me.lbl178.WithEvents = False
        '
        'txt178
        '
        Me.txt178.Active = False
        Me.txt178.AffectsFormMode = True
        Me.txt178.BackColor = -1
        Me.txt178.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt178.DataSourceTableName = Nothing
        Me.txt178.DataSourceUID = Nothing
        Me.txt178.Description = ""
        Me.txt178.DisplayDesc = False
        Me.txt178.FontSize = -1
        Me.txt178.FromPane = 0
        Me.txt178.LenDataSource = 60
        Me.txt178.LinkTo = "lbl178"
        Me.txt178.Location = New System.Drawing.Point(591, 48)
        Me.txt178.Multiline = True
        Me.txt178.Name = "txt178"
        Me.txt178.QuebraAutomaticaLinha = False
        Me.txt178.RightJustified = False
        Me.txt178.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt178.ShowSearchIconOnGotFocus = False
        Me.txt178.Size = New System.Drawing.Size(60, 14)
        Me.txt178.String = ""
        Me.txt178.SuppressZeros = False
        Me.txt178.TabIndex = 157
        Me.txt178.TabOrder = 10
        Me.txt178.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt178.ToPane = 1
        Me.txt178.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt178.Value = ""
        Me.txt178.WithEvents = False
        '
        'lbl179
        '
        Me.lbl179.AffectsFormMode = True
        Me.lbl179.Caption = "Complemento"
        Me.lbl179.Description = ""
        Me.lbl179.DisplayDesc = False
        Me.lbl179.FontSize = -1
        Me.lbl179.FromPane = 0
        Me.lbl179.Image = Nothing
        Me.lbl179.LinkTo = "txt179"
        Me.lbl179.Location = New System.Drawing.Point(461, 68)
        Me.lbl179.Name = "lbl179"
        Me.lbl179.RightJustified = False
        Me.lbl179.Size = New System.Drawing.Size(124, 14)
        Me.lbl179.TabIndex = 160
        Me.lbl179.Text = "Complemento"
        Me.lbl179.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl179.ToPane = 0
        Me.lbl179.WithEvents = False
        '
        'txt179
        '
        Me.txt179.Active = False
        Me.txt179.AffectsFormMode = True
        Me.txt179.BackColor = -1
        Me.txt179.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt179.DataSourceTableName = Nothing
        Me.txt179.DataSourceUID = Nothing
        Me.txt179.Description = ""
        Me.txt179.DisplayDesc = False
        Me.txt179.FontSize = -1
        Me.txt179.FromPane = 0
        Me.txt179.LenDataSource = 60
        Me.txt179.LinkTo = "lbl179"
        Me.txt179.Location = New System.Drawing.Point(591, 68)
        Me.txt179.Multiline = True
        Me.txt179.Name = "txt179"
        Me.txt179.QuebraAutomaticaLinha = False
        Me.txt179.RightJustified = False
        Me.txt179.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt179.ShowSearchIconOnGotFocus = False
        Me.txt179.Size = New System.Drawing.Size(137, 14)
        Me.txt179.String = ""
        Me.txt179.SuppressZeros = False
        Me.txt179.TabIndex = 159
        Me.txt179.TabOrder = 11
        Me.txt179.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt179.ToPane = 1
        Me.txt179.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt179.Value = ""
        Me.txt179.WithEvents = False
        '
        'lbl180
        '
        Me.lbl180.AffectsFormMode = True
        Me.lbl180.Caption = "Bairro"
        Me.lbl180.Description = ""
        Me.lbl180.DisplayDesc = False
        Me.lbl180.FontSize = -1
        Me.lbl180.FromPane = 0
        Me.lbl180.Image = Nothing
        Me.lbl180.LinkTo = "txt180"
        Me.lbl180.Location = New System.Drawing.Point(461, 88)
        Me.lbl180.Name = "lbl180"
        Me.lbl180.RightJustified = False
        Me.lbl180.Size = New System.Drawing.Size(124, 14)
        Me.lbl180.TabIndex = 162
        Me.lbl180.Text = "Bairro"
        Me.lbl180.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl180.ToPane = 0
        Me.lbl180.WithEvents = False
        '
        'txt180
        '
        Me.txt180.Active = False
        Me.txt180.AffectsFormMode = True
        Me.txt180.BackColor = -1
        Me.txt180.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt180.DataSourceTableName = Nothing
        Me.txt180.DataSourceUID = Nothing
        Me.txt180.Description = ""
        Me.txt180.DisplayDesc = False
        Me.txt180.FontSize = -1
        Me.txt180.FromPane = 0
        Me.txt180.LenDataSource = 60
        Me.txt180.LinkTo = "lbl180"
        Me.txt180.Location = New System.Drawing.Point(591, 88)
        Me.txt180.Multiline = True
        Me.txt180.Name = "txt180"
        Me.txt180.QuebraAutomaticaLinha = False
        Me.txt180.RightJustified = False
        Me.txt180.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt180.ShowSearchIconOnGotFocus = False
        Me.txt180.Size = New System.Drawing.Size(241, 14)
        Me.txt180.String = ""
        Me.txt180.SuppressZeros = False
        Me.txt180.TabIndex = 161
        Me.txt180.TabOrder = 12
        Me.txt180.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt180.ToPane = 1
        Me.txt180.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt180.Value = ""
        Me.txt180.WithEvents = False
        '
        'lbl181
        '
        Me.lbl181.AffectsFormMode = True
        Me.lbl181.Caption = "Município (IBGE)"
        Me.lbl181.Description = ""
        Me.lbl181.DisplayDesc = False
        Me.lbl181.FontSize = -1
        Me.lbl181.FromPane = 0
        Me.lbl181.Image = Nothing
        Me.lbl181.LinkTo = "txt181"
        Me.lbl181.Location = New System.Drawing.Point(651, 108)
        Me.lbl181.Name = "lbl181"
        Me.lbl181.RightJustified = False
        Me.lbl181.Size = New System.Drawing.Size(88, 14)
        Me.lbl181.TabIndex = 164
        Me.lbl181.Text = "Município (IBGE)"
        Me.lbl181.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl181.ToPane = 0
        Me.lbl181.WithEvents = False
        '
        'txt181
        '
        Me.txt181.Active = False
        Me.txt181.AffectsFormMode = True
        Me.txt181.BackColor = -1
        Me.txt181.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt181.DataSourceTableName = Nothing
        Me.txt181.DataSourceUID = Nothing
        Me.txt181.Description = ""
        Me.txt181.DisplayDesc = False
        Me.txt181.Enabled = False
        Me.txt181.FontSize = -1
        Me.txt181.FromPane = 0
        Me.txt181.LenDataSource = 7
        Me.txt181.LinkTo = "lbl181"
        Me.txt181.Location = New System.Drawing.Point(747, 108)
        Me.txt181.Multiline = True
        Me.txt181.Name = "txt181"
        Me.txt181.QuebraAutomaticaLinha = False
        Me.txt181.RightJustified = False
        Me.txt181.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt181.ShowSearchIconOnGotFocus = False
        Me.txt181.Size = New System.Drawing.Size(55, 14)
        Me.txt181.String = ""
        Me.txt181.SuppressZeros = False
        Me.txt181.TabIndex = 163
        Me.txt181.TabOrder = 14
        Me.txt181.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt181.ToPane = 1
        Me.txt181.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt181.Value = ""
        Me.txt181.WithEvents = False
        '
        'lbl182
        '
        Me.lbl182.AffectsFormMode = True
        Me.lbl182.Caption = "Nome do município"
        Me.lbl182.Description = ""
        Me.lbl182.DisplayDesc = False
        Me.lbl182.FontSize = -1
        Me.lbl182.FromPane = 0
        Me.lbl182.Image = Nothing
        Me.lbl182.LinkTo = "txt182"
        Me.lbl182.Location = New System.Drawing.Point(461, 128)
        Me.lbl182.Name = "lbl182"
        Me.lbl182.RightJustified = False
        Me.lbl182.Size = New System.Drawing.Size(124, 14)
        Me.lbl182.TabIndex = 166
        Me.lbl182.Text = "Nome do município"
        Me.lbl182.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl182.ToPane = 0
        Me.lbl182.WithEvents = False
        '
        'txt182
        '
        Me.txt182.Active = False
        Me.txt182.AffectsFormMode = True
        Me.txt182.BackColor = -1
        Me.txt182.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt182.DataSourceTableName = Nothing
        Me.txt182.DataSourceUID = Nothing
        Me.txt182.Description = ""
        Me.txt182.DisplayDesc = False
        Me.txt182.Enabled = False
        Me.txt182.FontSize = -1
        Me.txt182.FromPane = 0
        Me.txt182.LenDataSource = 60
        Me.txt182.LinkTo = "lbl182"
        Me.txt182.Location = New System.Drawing.Point(591, 128)
        Me.txt182.Multiline = True
        Me.txt182.Name = "txt182"
        Me.txt182.QuebraAutomaticaLinha = False
        Me.txt182.RightJustified = False
        Me.txt182.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt182.ShowSearchIconOnGotFocus = False
        Me.txt182.Size = New System.Drawing.Size(241, 14)
        Me.txt182.String = ""
        Me.txt182.SuppressZeros = False
        Me.txt182.TabIndex = 165
        Me.txt182.TabOrder = 15
        Me.txt182.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt182.ToPane = 1
        Me.txt182.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt182.Value = ""
        Me.txt182.WithEvents = False
        '
        'lbl183
        '
        Me.lbl183.AffectsFormMode = True
        Me.lbl183.Caption = "CEP"
        Me.lbl183.Description = ""
        Me.lbl183.DisplayDesc = False
        Me.lbl183.FontSize = -1
        Me.lbl183.FromPane = 0
        Me.lbl183.Image = Nothing
        Me.lbl183.LinkTo = "txt183"
        Me.lbl183.Location = New System.Drawing.Point(461, 108)
        Me.lbl183.Name = "lbl183"
        Me.lbl183.RightJustified = False
        Me.lbl183.Size = New System.Drawing.Size(124, 14)
        Me.lbl183.TabIndex = 168
        Me.lbl183.Text = "CEP"
        Me.lbl183.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl183.ToPane = 0
        Me.lbl183.WithEvents = False
        '
        'txt183
        '
        Me.txt183.Active = False
        Me.txt183.AffectsFormMode = True
        Me.txt183.BackColor = -1
        Me.txt183.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt183.DataSourceTableName = Nothing
        Me.txt183.DataSourceUID = Nothing
        Me.txt183.Description = ""
        Me.txt183.DisplayDesc = False
        Me.txt183.FontSize = -1
        Me.txt183.FromPane = 0
        Me.txt183.LenDataSource = 8
        Me.txt183.LinkTo = "lbl183"
        Me.txt183.Location = New System.Drawing.Point(591, 108)
        Me.txt183.Multiline = True
        Me.txt183.Name = "txt183"
        Me.txt183.QuebraAutomaticaLinha = False
        Me.txt183.RightJustified = False
        Me.txt183.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt183.ShowSearchIconOnGotFocus = False
        Me.txt183.Size = New System.Drawing.Size(55, 14)
        Me.txt183.String = ""
        Me.txt183.SuppressZeros = False
        Me.txt183.TabIndex = 167
        Me.txt183.TabOrder = 13
        Me.txt183.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt183.ToPane = 1
        Me.txt183.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt183.Value = ""
        Me.txt183.WithEvents = False
        '
        'lbl184
        '
        Me.lbl184.AffectsFormMode = True
        Me.lbl184.Caption = "UF"
        Me.lbl184.Description = ""
        Me.lbl184.DisplayDesc = False
        Me.lbl184.FontSize = -1
        Me.lbl184.FromPane = 0
        Me.lbl184.Image = Nothing
        Me.lbl184.LinkTo = "txt184"
        Me.lbl184.Location = New System.Drawing.Point(461, 148)
        Me.lbl184.Name = "lbl184"
        Me.lbl184.RightJustified = False
        Me.lbl184.Size = New System.Drawing.Size(124, 14)
        Me.lbl184.TabIndex = 170
        Me.lbl184.Text = "UF"
        Me.lbl184.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl184.ToPane = 0
        Me.lbl184.WithEvents = False
        '
        'txt184
        '
        Me.txt184.Active = False
        Me.txt184.AffectsFormMode = True
        Me.txt184.BackColor = -1
        Me.txt184.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt184.DataSourceTableName = Nothing
        Me.txt184.DataSourceUID = Nothing
        Me.txt184.Description = ""
        Me.txt184.DisplayDesc = False
        Me.txt184.Enabled = False
        Me.txt184.FontSize = -1
        Me.txt184.FromPane = 0
        Me.txt184.LenDataSource = 2
        Me.txt184.LinkTo = "lbl184"
        Me.txt184.Location = New System.Drawing.Point(591, 148)
        Me.txt184.Multiline = True
        Me.txt184.Name = "txt184"
        Me.txt184.QuebraAutomaticaLinha = False
        Me.txt184.RightJustified = False
        Me.txt184.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt184.ShowSearchIconOnGotFocus = False
        Me.txt184.Size = New System.Drawing.Size(50, 14)
        Me.txt184.String = ""
        Me.txt184.SuppressZeros = False
        Me.txt184.TabIndex = 169
        Me.txt184.TabOrder = 16
        Me.txt184.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt184.ToPane = 1
        Me.txt184.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt184.Value = ""
        Me.txt184.WithEvents = False
        '
        'lbl185
        '
        Me.lbl185.AffectsFormMode = True
        Me.lbl185.Caption = "Código do país (BACEN)"
        Me.lbl185.Description = ""
        Me.lbl185.DisplayDesc = False
        Me.lbl185.FontSize = -1
        Me.lbl185.FromPane = 0
        Me.lbl185.Image = Nothing
        Me.lbl185.LinkTo = "txt185"
        Me.lbl185.Location = New System.Drawing.Point(652, 148)
        Me.lbl185.Name = "lbl185"
        Me.lbl185.RightJustified = False
        Me.lbl185.Size = New System.Drawing.Size(124, 14)
        Me.lbl185.TabIndex = 172
        Me.lbl185.Text = "Código do país (BACEN)"
        Me.lbl185.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl185.ToPane = 0
        Me.lbl185.WithEvents = False
        '
        'txt185
        '
        Me.txt185.Active = False
        Me.txt185.AffectsFormMode = True
        Me.txt185.BackColor = -1
        Me.txt185.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt185.DataSourceTableName = Nothing
        Me.txt185.DataSourceUID = Nothing
        Me.txt185.Description = ""
        Me.txt185.DisplayDesc = False
        Me.txt185.Enabled = False
        Me.txt185.FontSize = -1
        Me.txt185.FromPane = 0
        Me.txt185.LenDataSource = 4
        Me.txt185.LinkTo = "lbl185"
        Me.txt185.Location = New System.Drawing.Point(782, 148)
        Me.txt185.Multiline = True
        Me.txt185.Name = "txt185"
        Me.txt185.QuebraAutomaticaLinha = False
        Me.txt185.RightJustified = False
        Me.txt185.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt185.ShowSearchIconOnGotFocus = False
        Me.txt185.Size = New System.Drawing.Size(50, 14)
        Me.txt185.String = ""
        Me.txt185.SuppressZeros = False
        Me.txt185.TabIndex = 171
        Me.txt185.TabOrder = 17
        Me.txt185.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt185.ToPane = 1
        Me.txt185.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt185.Value = ""
        Me.txt185.WithEvents = False
        '
        'lbl186
        '
        Me.lbl186.AffectsFormMode = True
        Me.lbl186.Caption = "Nome do país"
        Me.lbl186.Description = ""
        Me.lbl186.DisplayDesc = False
        Me.lbl186.FontSize = -1
        Me.lbl186.FromPane = 0
        Me.lbl186.Image = Nothing
        Me.lbl186.LinkTo = "txt186"
        Me.lbl186.Location = New System.Drawing.Point(461, 168)
        Me.lbl186.Name = "lbl186"
        Me.lbl186.RightJustified = False
        Me.lbl186.Size = New System.Drawing.Size(124, 14)
        Me.lbl186.TabIndex = 174
        Me.lbl186.Text = "Nome do país"
        Me.lbl186.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl186.ToPane = 0
        Me.lbl186.WithEvents = False
        '
        'txt186
        '
        Me.txt186.Active = False
        Me.txt186.AffectsFormMode = True
        Me.txt186.BackColor = -1
        Me.txt186.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt186.DataSourceTableName = Nothing
        Me.txt186.DataSourceUID = Nothing
        Me.txt186.Description = ""
        Me.txt186.DisplayDesc = False
        Me.txt186.Enabled = False
        Me.txt186.FontSize = -1
        Me.txt186.FromPane = 0
        Me.txt186.LenDataSource = 60
        Me.txt186.LinkTo = "lbl186"
        Me.txt186.Location = New System.Drawing.Point(591, 168)
        Me.txt186.Multiline = True
        Me.txt186.Name = "txt186"
        Me.txt186.QuebraAutomaticaLinha = False
        Me.txt186.RightJustified = False
        Me.txt186.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt186.ShowSearchIconOnGotFocus = False
        Me.txt186.Size = New System.Drawing.Size(241, 14)
        Me.txt186.String = ""
        Me.txt186.SuppressZeros = False
        Me.txt186.TabIndex = 173
        Me.txt186.TabOrder = 18
        Me.txt186.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt186.ToPane = 1
        Me.txt186.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt186.Value = ""
        Me.txt186.WithEvents = False
        '
        'lbl177
        '
        Me.lbl177.AffectsFormMode = True
        Me.lbl177.Caption = "Logradouro"
        Me.lbl177.Description = ""
        Me.lbl177.DisplayDesc = False
        Me.lbl177.FontSize = -1
        Me.lbl177.FromPane = 0
        Me.lbl177.Image = Nothing
        Me.lbl177.LinkTo = "txt177"
        Me.lbl177.Location = New System.Drawing.Point(461, 28)
        Me.lbl177.Name = "lbl177"
        Me.lbl177.RightJustified = False
        Me.lbl177.Size = New System.Drawing.Size(124, 14)
        Me.lbl177.TabIndex = 156
        Me.lbl177.Text = "Logradouro"
        Me.lbl177.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl177.ToPane = 0
        Me.lbl177.WithEvents = False
        '
        'txt177
        '
        Me.txt177.Active = False
        Me.txt177.AffectsFormMode = True
        Me.txt177.BackColor = -1
        Me.txt177.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt177.DataSourceTableName = Nothing
        Me.txt177.DataSourceUID = Nothing
        Me.txt177.Description = ""
        Me.txt177.DisplayDesc = False
        Me.txt177.FontSize = -1
        Me.txt177.FromPane = 0
        Me.txt177.LenDataSource = 254
        Me.txt177.LinkTo = "lbl177"
        Me.txt177.Location = New System.Drawing.Point(591, 28)
        Me.txt177.Multiline = True
        Me.txt177.Name = "txt177"
        Me.txt177.QuebraAutomaticaLinha = False
        Me.txt177.RightJustified = False
        Me.txt177.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt177.ShowSearchIconOnGotFocus = False
        Me.txt177.Size = New System.Drawing.Size(241, 14)
        Me.txt177.String = ""
        Me.txt177.SuppressZeros = False
        Me.txt177.TabIndex = 155
        Me.txt177.TabOrder = 9
        Me.txt177.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt177.ToPane = 1
        Me.txt177.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt177.Value = ""
        Me.txt177.WithEvents = False
        '
        'lblDes
        '
        Me.lblDes.AffectsFormMode = True
        Me.lblDes.Caption = "* Destinatário"
        Me.lblDes.Description = ""
        Me.lblDes.DisplayDesc = False
        Me.lblDes.FontSize = -1
        Me.lblDes.FromPane = 0
        Me.lblDes.Image = Nothing
        Me.lblDes.LinkTo = "txtDes"
        Me.lblDes.Location = New System.Drawing.Point(6, 8)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.RightJustified = False
        Me.lblDes.Size = New System.Drawing.Size(133, 14)
        Me.lblDes.TabIndex = 154
        Me.lblDes.Text = "* Destinatário"
        Me.lblDes.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblDes.ToPane = 0
        Me.lblDes.WithEvents = False
        '
        'txtDes
        '
        Me.txtDes.Active = False
        Me.txtDes.AffectsFormMode = True
        Me.txtDes.BackColor = -1
        Me.txtDes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDes.DataSourceTableName = Nothing
        Me.txtDes.DataSourceUID = Nothing
        Me.txtDes.Description = ""
        Me.txtDes.DisplayDesc = True
        Me.txtDes.FontSize = -1
        Me.txtDes.FromPane = 0
        Me.txtDes.LenDataSource = 1
        Me.txtDes.LinkTo = "lblDes"
        Me.txtDes.Location = New System.Drawing.Point(145, 8)
        Me.txtDes.Multiline = True
        Me.txtDes.Name = "txtDes"
        Me.txtDes.RightJustified = False
        Me.txtDes.ShowSearchIconOnGotFocus = False
        Me.txtDes.Size = New System.Drawing.Size(241, 14)
        Me.txtDes.TabIndex = 153
        Me.txtDes.TabOrder = 0
        Me.txtDes.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtDes.ToPane = 1
        Me.txtDes.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txtDes.WithEvents = False
        '
        'lbl170
        '
        Me.lbl170.AffectsFormMode = True
        Me.lbl170.Caption = "CNPJ"
        Me.lbl170.Description = ""
        Me.lbl170.DisplayDesc = False
        Me.lbl170.FontSize = -1
        Me.lbl170.FromPane = 0
        Me.lbl170.Image = Nothing
        Me.lbl170.LinkTo = "txt170"
        Me.lbl170.Location = New System.Drawing.Point(6, 50)
        Me.lbl170.Name = "lbl170"
        Me.lbl170.RightJustified = False
        Me.lbl170.Size = New System.Drawing.Size(133, 14)
        Me.lbl170.TabIndex = 138
        Me.lbl170.Text = "CNPJ"
        Me.lbl170.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl170.ToPane = 0
        Me.lbl170.WithEvents = False
        '
        'txt170
        '
        Me.txt170.Active = False
        Me.txt170.AffectsFormMode = True
        Me.txt170.BackColor = -1
        Me.txt170.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt170.DataSourceTableName = Nothing
        Me.txt170.DataSourceUID = Nothing
        Me.txt170.Description = ""
        Me.txt170.DisplayDesc = False
        Me.txt170.FontSize = -1
        Me.txt170.FromPane = 0
        Me.txt170.LenDataSource = 14
        Me.txt170.LinkTo = "lbl170"
        Me.txt170.Location = New System.Drawing.Point(145, 48)
        Me.txt170.Multiline = True
        Me.txt170.Name = "txt170"
        Me.txt170.QuebraAutomaticaLinha = False
        Me.txt170.RightJustified = False
        Me.txt170.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt170.ShowSearchIconOnGotFocus = False
        Me.txt170.Size = New System.Drawing.Size(137, 14)
        Me.txt170.String = ""
        Me.txt170.SuppressZeros = False
        Me.txt170.TabIndex = 137
        Me.txt170.TabOrder = 2
        Me.txt170.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt170.ToPane = 1
        Me.txt170.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt170.Value = ""
        Me.txt170.WithEvents = False
        '
        'lbl171
        '
        Me.lbl171.AffectsFormMode = True
        Me.lbl171.Caption = "CPF"
        Me.lbl171.Description = ""
        Me.lbl171.DisplayDesc = False
        Me.lbl171.FontSize = -1
        Me.lbl171.FromPane = 0
        Me.lbl171.Image = Nothing
        Me.lbl171.LinkTo = "txt171"
        Me.lbl171.Location = New System.Drawing.Point(6, 70)
        Me.lbl171.Name = "lbl171"
        Me.lbl171.RightJustified = False
        Me.lbl171.Size = New System.Drawing.Size(133, 14)
        Me.lbl171.TabIndex = 140
        Me.lbl171.Text = "CPF"
        Me.lbl171.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl171.ToPane = 0
        Me.lbl171.WithEvents = False
        '
        'txt171
        '
        Me.txt171.Active = False
        Me.txt171.AffectsFormMode = True
        Me.txt171.BackColor = -1
        Me.txt171.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt171.DataSourceTableName = Nothing
        Me.txt171.DataSourceUID = Nothing
        Me.txt171.Description = ""
        Me.txt171.DisplayDesc = False
        Me.txt171.FontSize = -1
        Me.txt171.FromPane = 0
        Me.txt171.LenDataSource = 11
        Me.txt171.LinkTo = "lbl171"
        Me.txt171.Location = New System.Drawing.Point(145, 68)
        Me.txt171.Multiline = True
        Me.txt171.Name = "txt171"
        Me.txt171.QuebraAutomaticaLinha = False
        Me.txt171.RightJustified = False
        Me.txt171.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt171.ShowSearchIconOnGotFocus = False
        Me.txt171.Size = New System.Drawing.Size(137, 14)
        Me.txt171.String = ""
        Me.txt171.SuppressZeros = False
        Me.txt171.TabIndex = 139
        Me.txt171.TabOrder = 3
        Me.txt171.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt171.ToPane = 1
        Me.txt171.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt171.Value = ""
        Me.txt171.WithEvents = False
        '
        'lbl172
        '
        Me.lbl172.AffectsFormMode = True
        Me.lbl172.Caption = "Inscrição Estadual"
        Me.lbl172.Description = ""
        Me.lbl172.DisplayDesc = False
        Me.lbl172.FontSize = -1
        Me.lbl172.FromPane = 0
        Me.lbl172.Image = Nothing
        Me.lbl172.LinkTo = "txt172"
        Me.lbl172.Location = New System.Drawing.Point(6, 90)
        Me.lbl172.Name = "lbl172"
        Me.lbl172.RightJustified = False
        Me.lbl172.Size = New System.Drawing.Size(133, 14)
        Me.lbl172.TabIndex = 142
        Me.lbl172.Text = "Inscrição Estadual"
        Me.lbl172.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl172.ToPane = 0
        Me.lbl172.WithEvents = False
        '
        'txt172
        '
        Me.txt172.Active = False
        Me.txt172.AffectsFormMode = True
        Me.txt172.BackColor = -1
        Me.txt172.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt172.DataSourceTableName = Nothing
        Me.txt172.DataSourceUID = Nothing
        Me.txt172.Description = ""
        Me.txt172.DisplayDesc = False
        Me.txt172.FontSize = -1
        Me.txt172.FromPane = 0
        Me.txt172.LenDataSource = 14
        Me.txt172.LinkTo = "lbl172"
        Me.txt172.Location = New System.Drawing.Point(145, 88)
        Me.txt172.Multiline = True
        Me.txt172.Name = "txt172"
        Me.txt172.QuebraAutomaticaLinha = False
        Me.txt172.RightJustified = False
        Me.txt172.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt172.ShowSearchIconOnGotFocus = False
        Me.txt172.Size = New System.Drawing.Size(137, 14)
        Me.txt172.String = ""
        Me.txt172.SuppressZeros = False
        Me.txt172.TabIndex = 141
        Me.txt172.TabOrder = 4
        Me.txt172.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt172.ToPane = 1
        Me.txt172.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt172.Value = ""
        Me.txt172.WithEvents = False
        '
        'lbl173
        '
        Me.lbl173.AffectsFormMode = True
        Me.lbl173.Caption = "Razão Social ou Nome"
        Me.lbl173.Description = ""
        Me.lbl173.DisplayDesc = False
        Me.lbl173.FontSize = -1
        Me.lbl173.FromPane = 0
        Me.lbl173.Image = Nothing
        Me.lbl173.LinkTo = "txt173"
        Me.lbl173.Location = New System.Drawing.Point(6, 130)
        Me.lbl173.Name = "lbl173"
        Me.lbl173.RightJustified = False
        Me.lbl173.Size = New System.Drawing.Size(133, 14)
        Me.lbl173.TabIndex = 144
        Me.lbl173.Text = "Razão Social ou Nome"
        Me.lbl173.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl173.ToPane = 0
        Me.lbl173.WithEvents = False
        '
        'txt173
        '
        Me.txt173.Active = False
        Me.txt173.AffectsFormMode = True
        Me.txt173.BackColor = -1
        Me.txt173.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt173.DataSourceTableName = Nothing
        Me.txt173.DataSourceUID = Nothing
        Me.txt173.Description = ""
        Me.txt173.DisplayDesc = False
        Me.txt173.FontSize = -1
        Me.txt173.FromPane = 0
        Me.txt173.LenDataSource = 60
        Me.txt173.LinkTo = "lbl173"
        Me.txt173.Location = New System.Drawing.Point(145, 128)
        Me.txt173.Multiline = True
        Me.txt173.Name = "txt173"
        Me.txt173.QuebraAutomaticaLinha = False
        Me.txt173.RightJustified = False
        Me.txt173.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt173.ShowSearchIconOnGotFocus = False
        Me.txt173.Size = New System.Drawing.Size(241, 14)
        Me.txt173.String = ""
        Me.txt173.SuppressZeros = False
        Me.txt173.TabIndex = 143
        Me.txt173.TabOrder = 6
        Me.txt173.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt173.ToPane = 1
        Me.txt173.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt173.Value = ""
        Me.txt173.WithEvents = False
        '
        'lbl174
        '
        Me.lbl174.AffectsFormMode = True
        Me.lbl174.Caption = "Telefone"
        Me.lbl174.Description = ""
        Me.lbl174.DisplayDesc = False
        Me.lbl174.FontSize = -1
        Me.lbl174.FromPane = 0
        Me.lbl174.Image = Nothing
        Me.lbl174.LinkTo = "txt174"
        Me.lbl174.Location = New System.Drawing.Point(6, 150)
        Me.lbl174.Name = "lbl174"
        Me.lbl174.RightJustified = False
        Me.lbl174.Size = New System.Drawing.Size(133, 14)
        Me.lbl174.TabIndex = 146
        Me.lbl174.Text = "Telefone"
        Me.lbl174.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl174.ToPane = 0
        Me.lbl174.WithEvents = False
        '
        'txt174
        '
        Me.txt174.Active = False
        Me.txt174.AffectsFormMode = True
        Me.txt174.BackColor = -1
        Me.txt174.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt174.DataSourceTableName = Nothing
        Me.txt174.DataSourceUID = Nothing
        Me.txt174.Description = ""
        Me.txt174.DisplayDesc = False
        Me.txt174.FontSize = -1
        Me.txt174.FromPane = 0
        Me.txt174.LenDataSource = 14
        Me.txt174.LinkTo = "lbl174"
        Me.txt174.Location = New System.Drawing.Point(145, 148)
        Me.txt174.Multiline = True
        Me.txt174.Name = "txt174"
        Me.txt174.QuebraAutomaticaLinha = False
        Me.txt174.RightJustified = False
        Me.txt174.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt174.ShowSearchIconOnGotFocus = False
        Me.txt174.Size = New System.Drawing.Size(137, 14)
        Me.txt174.String = ""
        Me.txt174.SuppressZeros = False
        Me.txt174.TabIndex = 145
        Me.txt174.TabOrder = 7
        Me.txt174.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt174.ToPane = 1
        Me.txt174.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt174.Value = ""
        Me.txt174.WithEvents = False
        '
        'lbl175
        '
        Me.lbl175.AffectsFormMode = True
        Me.lbl175.Caption = "Inscrição na SUFRAMA"
        Me.lbl175.Description = ""
        Me.lbl175.DisplayDesc = False
        Me.lbl175.FontSize = -1
        Me.lbl175.FromPane = 0
        Me.lbl175.Image = Nothing
        Me.lbl175.LinkTo = "txt175"
        Me.lbl175.Location = New System.Drawing.Point(6, 110)
        Me.lbl175.Name = "lbl175"
        Me.lbl175.RightJustified = False
        Me.lbl175.Size = New System.Drawing.Size(133, 14)
        Me.lbl175.TabIndex = 148
        Me.lbl175.Text = "Inscrição na SUFRAMA"
        Me.lbl175.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl175.ToPane = 0
        Me.lbl175.WithEvents = False
        '
        'txt175
        '
        Me.txt175.Active = False
        Me.txt175.AffectsFormMode = True
        Me.txt175.BackColor = -1
        Me.txt175.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt175.DataSourceTableName = Nothing
        Me.txt175.DataSourceUID = Nothing
        Me.txt175.Description = ""
        Me.txt175.DisplayDesc = False
        Me.txt175.FontSize = -1
        Me.txt175.FromPane = 0
        Me.txt175.LenDataSource = 9
        Me.txt175.LinkTo = "lbl175"
        Me.txt175.Location = New System.Drawing.Point(145, 108)
        Me.txt175.Multiline = True
        Me.txt175.Name = "txt175"
        Me.txt175.QuebraAutomaticaLinha = False
        Me.txt175.RightJustified = False
        Me.txt175.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt175.ShowSearchIconOnGotFocus = False
        Me.txt175.Size = New System.Drawing.Size(137, 14)
        Me.txt175.String = ""
        Me.txt175.SuppressZeros = False
        Me.txt175.TabIndex = 147
        Me.txt175.TabOrder = 5
        Me.txt175.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt175.ToPane = 1
        Me.txt175.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt175.Value = ""
        Me.txt175.WithEvents = False
        '
        'lbl176
        '
        Me.lbl176.AffectsFormMode = True
        Me.lbl176.Caption = "Endereço de e-mail"
        Me.lbl176.Description = ""
        Me.lbl176.DisplayDesc = False
        Me.lbl176.FontSize = -1
        Me.lbl176.FromPane = 0
        Me.lbl176.Image = Nothing
        Me.lbl176.LinkTo = "txt176"
        Me.lbl176.Location = New System.Drawing.Point(6, 170)
        Me.lbl176.Name = "lbl176"
        Me.lbl176.RightJustified = False
        Me.lbl176.Size = New System.Drawing.Size(133, 14)
        Me.lbl176.TabIndex = 150
        Me.lbl176.Text = "Endereço de e-mail"
        Me.lbl176.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl176.ToPane = 0
        Me.lbl176.WithEvents = False
        '
        'txt176
        '
        Me.txt176.Active = False
        Me.txt176.AffectsFormMode = True
        Me.txt176.BackColor = -1
        Me.txt176.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt176.DataSourceTableName = Nothing
        Me.txt176.DataSourceUID = Nothing
        Me.txt176.Description = ""
        Me.txt176.DisplayDesc = False
        Me.txt176.FontSize = -1
        Me.txt176.FromPane = 0
        Me.txt176.LenDataSource = 60
        Me.txt176.LinkTo = "lbl176"
        Me.txt176.Location = New System.Drawing.Point(145, 168)
        Me.txt176.Multiline = True
        Me.txt176.Name = "txt176"
        Me.txt176.QuebraAutomaticaLinha = False
        Me.txt176.RightJustified = False
        Me.txt176.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt176.ShowSearchIconOnGotFocus = False
        Me.txt176.Size = New System.Drawing.Size(241, 14)
        Me.txt176.String = ""
        Me.txt176.SuppressZeros = False
        Me.txt176.TabIndex = 149
        Me.txt176.TabOrder = 8
        Me.txt176.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt176.ToPane = 1
        Me.txt176.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt176.Value = ""
        Me.txt176.WithEvents = False
        '
        'lbl187
        '
        Me.lbl187.AffectsFormMode = True
        Me.lbl187.Caption = "Parceiro de négocio"
        Me.lbl187.Description = ""
        Me.lbl187.DisplayDesc = False
        Me.lbl187.FontSize = -1
        Me.lbl187.FromPane = 0
        Me.lbl187.Image = Nothing
        Me.lbl187.LinkTo = "txt187"
        Me.lbl187.Location = New System.Drawing.Point(6, 30)
        Me.lbl187.Name = "lbl187"
        Me.lbl187.RightJustified = False
        Me.lbl187.Size = New System.Drawing.Size(133, 14)
        Me.lbl187.TabIndex = 152
        Me.lbl187.Text = "Parceiro de négocio"
        Me.lbl187.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl187.ToPane = 0
        Me.lbl187.WithEvents = False
        '
        'txt187
        '
        Me.txt187.Active = False
        Me.txt187.AffectsFormMode = True
        Me.txt187.BackColor = -1
        Me.txt187.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt187.DataSourceTableName = Nothing
        Me.txt187.DataSourceUID = Nothing
        Me.txt187.Description = ""
        Me.txt187.DisplayDesc = False
        Me.txt187.FontSize = -1
        Me.txt187.FromPane = 0
        Me.txt187.LenDataSource = 30
        Me.txt187.LinkTo = "lbl187"
        Me.txt187.Location = New System.Drawing.Point(145, 28)
        Me.txt187.Multiline = True
        Me.txt187.Name = "txt187"
        Me.txt187.QuebraAutomaticaLinha = False
        Me.txt187.RightJustified = False
        Me.txt187.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt187.ShowSearchIconOnGotFocus = False
        Me.txt187.Size = New System.Drawing.Size(137, 14)
        Me.txt187.String = ""
        Me.txt187.SuppressZeros = False
        Me.txt187.TabIndex = 151
        Me.txt187.TabOrder = 1
        Me.txt187.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt187.ToPane = 1
        Me.txt187.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt187.Value = ""
        Me.txt187.WithEvents = False
        '
        'AGLCTeFrPNs
        '
        Me.BorderType = B1.Forms.Constants.BorderType.Fixed
        Me.Controls.Add(Me.fldPN)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrPNs"
        Me.Size = New System.Drawing.Size(880, 310)
        Me.Title = "Parceiros de negócios"
        Me.WithEvents = True
        Me.fldPN.ResumeLayout(False)
        Me.tabPNTo.ResumeLayout(False)
        Me.tabPNTo.PerformLayout()
        Me.tabPNRe.ResumeLayout(False)
        Me.tabPNRe.PerformLayout()
        Me.tabPNEx.ResumeLayout(False)
        Me.tabPNEx.PerformLayout()
        Me.tabRR.ResumeLayout(False)
        Me.tabRR.PerformLayout()
        Me.tabPNDe.ResumeLayout(False)
        Me.tabPNDe.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


#End Region

End Class
End Namespace
