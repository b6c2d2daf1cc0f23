Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter
    Private Sub InitializeComponentPart5()
        Me.txtExp.TabIndex = 139
        Me.txtExp.TabOrder = 0
        Me.txtExp.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtExp.ToPane = 1
        Me.txtExp.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtExp.WithEvents = False
        Me.tabRR.Controls.Add(Me.btnEndRec)
        Me.tabRR.Controls.Add(Me.lbl150)
        Me.tabRR.Controls.Add(Me.txt150)
        Me.tabRR.Controls.Add(Me.lbl151)
        Me.tabRR.Controls.Add(Me.txt151)
        Me.tabRR.Controls.Add(Me.lbl152)
        Me.tabRR.Controls.Add(Me.txt152)
        Me.tabRR.Controls.Add(Me.lbl153)
        Me.tabRR.Controls.Add(Me.txt153)
        Me.tabRR.Controls.Add(Me.lbl154)
        Me.tabRR.Controls.Add(Me.txt154)
        Me.tabRR.Controls.Add(Me.lbl155)
        Me.tabRR.Controls.Add(Me.txt155)
        Me.tabRR.Controls.Add(Me.lbl156)
        Me.tabRR.Controls.Add(Me.txt156)
        Me.tabRR.Controls.Add(Me.lbl157)
        Me.tabRR.Controls.Add(Me.txt157)
        Me.tabRR.Controls.Add(Me.lbl158)
        Me.tabRR.Controls.Add(Me.txt158)
        Me.tabRR.Controls.Add(Me.lbl159)
        Me.tabRR.Controls.Add(Me.txt159)
        Me.tabRR.Controls.Add(Me.lbl160)
        Me.tabRR.Controls.Add(Me.txt160)
        Me.tabRR.Controls.Add(Me.lbl161)
        Me.tabRR.Controls.Add(Me.txt161)
        Me.tabRR.Controls.Add(Me.lbl162)
        Me.tabRR.Controls.Add(Me.txt162)
        Me.tabRR.Controls.Add(Me.lbl163)
        Me.tabRR.Controls.Add(Me.txt163)
        Me.tabRR.Controls.Add(Me.lbl164)
        Me.tabRR.Controls.Add(Me.txt164)
        Me.tabRR.Controls.Add(Me.lbl165)
        Me.tabRR.Controls.Add(Me.txt165)
        Me.tabRR.Controls.Add(Me.lbl166)
        Me.tabRR.Controls.Add(Me.txt166)
        Me.tabRR.Controls.Add(Me.btnMRec)
        Me.tabRR.Controls.Add(Me.lblRec)
        Me.tabRR.Controls.Add(Me.txtRec)
        Me.tabRR.Location = New System.Drawing.Point(4, 22)
        Me.tabRR.Name = "tabRR"
        Me.tabRR.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRR.Size = New System.Drawing.Size(923, 394)
        Me.tabRR.TabIndex = 3
        Me.tabRR.Text = "Recebedor"
        Me.tabRR.UseVisualStyleBackColor = True
        '
        'btnEndRec
        '
        Me.btnEndRec.AffectsFormMode = True
        Me.btnEndRec.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEndRec.Caption = "Copiar PN e Endereço da NF"
        Me.btnEndRec.ChooseFromListUID = ""
        Me.btnEndRec.Description = ""
        Me.btnEndRec.DisplayDesc = False
        Me.btnEndRec.FontSize = -1
        Me.btnEndRec.FromPane = 0
        Me.btnEndRec.Image = ""
        Me.btnEndRec.LinkTo = ""
        Me.btnEndRec.Location = New System.Drawing.Point(325, 27)
        Me.btnEndRec.Name = "btnEndRec"
        Me.btnEndRec.RightJustified = False
        Me.btnEndRec.Size = New System.Drawing.Size(155, 16)
        Me.btnEndRec.TabIndex = 218
        Me.btnEndRec.Text = "Copiar PN e Endereço da NF"
        Me.btnEndRec.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnEndRec.ToPane = 0
        Me.btnEndRec.UseVisualStyleBackColor = True
        Me.btnEndRec.WithEvents = True
        '
        'lbl150
        '
        Me.lbl150.AffectsFormMode = True
        Me.lbl150.Caption = "CNPJ"
        Me.lbl150.Description = ""
        Me.lbl150.DisplayDesc = False
        Me.lbl150.FontSize = -1
        Me.lbl150.FromPane = 0
        Me.lbl150.Image = Nothing
        Me.lbl150.LinkTo = "txt150"
        Me.lbl150.Location = New System.Drawing.Point(7, 48)
        Me.lbl150.Name = "lbl150"
        Me.lbl150.RightJustified = False
        Me.lbl150.Size = New System.Drawing.Size(160, 14)
        Me.lbl150.TabIndex = 185
        Me.lbl150.Text = "CNPJ"
        Me.lbl150.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl150.ToPane = 0
        Me.lbl150.WithEvents = False
        '
        'txt150
        '
        Me.txt150.Active = False
        Me.txt150.AffectsFormMode = True
        Me.txt150.BackColor = -1
        Me.txt150.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt150.DataSourceTableName = Nothing
        Me.txt150.DataSourceUID = Nothing
        Me.txt150.Description = ""
        Me.txt150.DisplayDesc = False
        Me.txt150.FontSize = -1
        Me.txt150.FromPane = 0
        Me.txt150.LenDataSource = 14
        Me.txt150.LinkTo = "lbl150"
        Me.txt150.Location = New System.Drawing.Point(182, 48)
        Me.txt150.Multiline = True
        Me.txt150.Name = "txt150"
        Me.txt150.QuebraAutomaticaLinha = False
        Me.txt150.RightJustified = False
        Me.txt150.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt150.ShowSearchIconOnGotFocus = False
        Me.txt150.Size = New System.Drawing.Size(137, 14)
        Me.txt150.String = ""
        Me.txt150.SuppressZeros = False
        Me.txt150.TabIndex = 184
        Me.txt150.TabOrder = 2
        Me.txt150.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt150.ToPane = 1
        Me.txt150.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt150.Value = ""
        Me.txt150.WithEvents = False
        '
        'lbl151
        '
        Me.lbl151.AffectsFormMode = True
        Me.lbl151.Caption = "CPF"
        Me.lbl151.Description = ""
        Me.lbl151.DisplayDesc = False
        Me.lbl151.FontSize = -1
        Me.lbl151.FromPane = 0
        Me.lbl151.Image = Nothing
        Me.lbl151.LinkTo = "txt151"
        Me.lbl151.Location = New System.Drawing.Point(7, 68)
        Me.lbl151.Name = "lbl151"
        Me.lbl151.RightJustified = False
        Me.lbl151.Size = New System.Drawing.Size(160, 14)
        Me.lbl151.TabIndex = 187
        Me.lbl151.Text = "CPF"
        Me.lbl151.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl151.ToPane = 0
        Me.lbl151.WithEvents = False
        '
        'txt151
        '
        Me.txt151.Active = False
        Me.txt151.AffectsFormMode = True
        Me.txt151.BackColor = -1
        Me.txt151.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt151.DataSourceTableName = Nothing
        Me.txt151.DataSourceUID = Nothing
        Me.txt151.Description = ""
        Me.txt151.DisplayDesc = False
        Me.txt151.FontSize = -1
        Me.txt151.FromPane = 0
        Me.txt151.LenDataSource = 11
        Me.txt151.LinkTo = "lbl151"
        Me.txt151.Location = New System.Drawing.Point(182, 68)
        Me.txt151.Multiline = True
        Me.txt151.Name = "txt151"
        Me.txt151.QuebraAutomaticaLinha = False
        Me.txt151.RightJustified = False
        Me.txt151.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt151.ShowSearchIconOnGotFocus = False
        Me.txt151.Size = New System.Drawing.Size(137, 14)
        Me.txt151.String = ""
        Me.txt151.SuppressZeros = False
        Me.txt151.TabIndex = 186
        Me.txt151.TabOrder = 3
        Me.txt151.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt151.ToPane = 1
        Me.txt151.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt151.Value = ""
        Me.txt151.WithEvents = False
        '
        'lbl152
        '
        Me.lbl152.AffectsFormMode = True
        Me.lbl152.Caption = "Inscrição Estadual"
        Me.lbl152.Description = ""
        Me.lbl152.DisplayDesc = False
        Me.lbl152.FontSize = -1
        Me.lbl152.FromPane = 0
        Me.lbl152.Image = Nothing
        Me.lbl152.LinkTo = "txt152"
        Me.lbl152.Location = New System.Drawing.Point(7, 88)
        Me.lbl152.Name = "lbl152"
        Me.lbl152.RightJustified = False
        Me.lbl152.Size = New System.Drawing.Size(160, 14)
        Me.lbl152.TabIndex = 189
        Me.lbl152.Text = "Inscrição Estadual"
        Me.lbl152.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl152.ToPane = 0
        Me.lbl152.WithEvents = False
        '
        'txt152
        '
        Me.txt152.Active = False
        Me.txt152.AffectsFormMode = True
        Me.txt152.BackColor = -1
        Me.txt152.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt152.DataSourceTableName = Nothing
        Me.txt152.DataSourceUID = Nothing
        Me.txt152.Description = ""
        Me.txt152.DisplayDesc = False
        Me.txt152.FontSize = -1
        Me.txt152.FromPane = 0
        Me.txt152.LenDataSource = 14
        Me.txt152.LinkTo = "lbl152"
        Me.txt152.Location = New System.Drawing.Point(182, 88)
        Me.txt152.Multiline = True
        Me.txt152.Name = "txt152"
        Me.txt152.QuebraAutomaticaLinha = False
        Me.txt152.RightJustified = False
        Me.txt152.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt152.ShowSearchIconOnGotFocus = False
        Me.txt152.Size = New System.Drawing.Size(137, 14)
        Me.txt152.String = ""
        Me.txt152.SuppressZeros = False
        Me.txt152.TabIndex = 188
        Me.txt152.TabOrder = 4
        Me.txt152.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt152.ToPane = 1
        Me.txt152.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt152.Value = ""
        Me.txt152.WithEvents = False
        '
        'lbl153
        '
        Me.lbl153.AffectsFormMode = True
        Me.lbl153.Caption = "Razão Social ou Nome "
        Me.lbl153.Description = ""
        Me.lbl153.DisplayDesc = False
        Me.lbl153.FontSize = -1
        Me.lbl153.FromPane = 0
        Me.lbl153.Image = Nothing
        Me.lbl153.LinkTo = "txt153"
        Me.lbl153.Location = New System.Drawing.Point(7, 108)
        Me.lbl153.Name = "lbl153"
        Me.lbl153.RightJustified = False
        Me.lbl153.Size = New System.Drawing.Size(160, 14)
        Me.lbl153.TabIndex = 191
        Me.lbl153.Text = "Razão Social ou Nome "
        Me.lbl153.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl153.ToPane = 0
        Me.lbl153.WithEvents = False
        '
        'txt153
        '
        Me.txt153.Active = False
        Me.txt153.AffectsFormMode = True
        Me.txt153.BackColor = -1
        Me.txt153.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt153.DataSourceTableName = Nothing
        Me.txt153.DataSourceUID = Nothing
        Me.txt153.Description = ""
        Me.txt153.DisplayDesc = False
        Me.txt153.FontSize = -1
        Me.txt153.FromPane = 0
        Me.txt153.LenDataSource = 60
        Me.txt153.LinkTo = "lbl153"
        Me.txt153.Location = New System.Drawing.Point(182, 108)
        Me.txt153.Multiline = True
        Me.txt153.Name = "txt153"
        Me.txt153.QuebraAutomaticaLinha = False
        Me.txt153.RightJustified = False
        Me.txt153.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt153.ShowSearchIconOnGotFocus = False
        Me.txt153.Size = New System.Drawing.Size(225, 14)
        Me.txt153.String = ""
        Me.txt153.SuppressZeros = False
        Me.txt153.TabIndex = 190
        Me.txt153.TabOrder = 5
        Me.txt153.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt153.ToPane = 1
        Me.txt153.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt153.Value = ""
        Me.txt153.WithEvents = False
        '
        'lbl154
        '
        Me.lbl154.AffectsFormMode = True
        Me.lbl154.Caption = "Telefone (99)99999999"
        Me.lbl154.Description = ""
        Me.lbl154.DisplayDesc = False
        Me.lbl154.FontSize = -1
        Me.lbl154.FromPane = 0
        Me.lbl154.Image = Nothing
        Me.lbl154.LinkTo = "txt154"
        Me.lbl154.Location = New System.Drawing.Point(7, 128)
        Me.lbl154.Name = "lbl154"
        Me.lbl154.RightJustified = False
        Me.lbl154.Size = New System.Drawing.Size(160, 14)
        Me.lbl154.TabIndex = 193
        Me.lbl154.Text = "Telefone (99)99999999"
        Me.lbl154.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl154.ToPane = 0
        Me.lbl154.WithEvents = False
        '
        'txt154
        '
        Me.txt154.Active = False
        Me.txt154.AffectsFormMode = True
        Me.txt154.BackColor = -1
        Me.txt154.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt154.DataSourceTableName = Nothing
        Me.txt154.DataSourceUID = Nothing
        Me.txt154.Description = ""
        Me.txt154.DisplayDesc = False
        Me.txt154.FontSize = -1
        Me.txt154.FromPane = 0
        Me.txt154.LenDataSource = 14
        Me.txt154.LinkTo = "lbl154"
        Me.txt154.Location = New System.Drawing.Point(182, 128)
        Me.txt154.Multiline = True
        Me.txt154.Name = "txt154"
        Me.txt154.QuebraAutomaticaLinha = False
        Me.txt154.RightJustified = False
        Me.txt154.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt154.ShowSearchIconOnGotFocus = False
        Me.txt154.Size = New System.Drawing.Size(137, 14)
        Me.txt154.String = ""
        Me.txt154.SuppressZeros = False
        Me.txt154.TabIndex = 192
        Me.txt154.TabOrder = 6
        Me.txt154.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt154.ToPane = 1
        Me.txt154.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt154.Value = ""
        Me.txt154.WithEvents = False
        '
        'lbl155
        '
        Me.lbl155.AffectsFormMode = True
        Me.lbl155.Caption = "Endereço de email"
        Me.lbl155.Description = ""
        Me.lbl155.DisplayDesc = False
        Me.lbl155.FontSize = -1
        Me.lbl155.FromPane = 0
        Me.lbl155.Image = Nothing
        Me.lbl155.LinkTo = "txt155"
        Me.lbl155.Location = New System.Drawing.Point(7, 148)
        Me.lbl155.Name = "lbl155"
        Me.lbl155.RightJustified = False
        Me.lbl155.Size = New System.Drawing.Size(160, 14)
        Me.lbl155.TabIndex = 195
        Me.lbl155.Text = "Endereço de email"
        Me.lbl155.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl155.ToPane = 0
        Me.lbl155.WithEvents = False
        '
        'txt155
        '
        Me.txt155.Active = False
        Me.txt155.AffectsFormMode = True
        Me.txt155.BackColor = -1
        Me.txt155.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt155.DataSourceTableName = Nothing
        Me.txt155.DataSourceUID = Nothing
        Me.txt155.Description = ""
        Me.txt155.DisplayDesc = False
        Me.txt155.FontSize = -1
        Me.txt155.FromPane = 0
        Me.txt155.LenDataSource = 60
        Me.txt155.LinkTo = "lbl155"
        Me.txt155.Location = New System.Drawing.Point(182, 148)
        Me.txt155.Multiline = True
        Me.txt155.Name = "txt155"
        Me.txt155.QuebraAutomaticaLinha = False
        Me.txt155.RightJustified = False
        Me.txt155.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt155.ShowSearchIconOnGotFocus = False
        Me.txt155.Size = New System.Drawing.Size(225, 14)
        Me.txt155.String = ""
        Me.txt155.SuppressZeros = False
        Me.txt155.TabIndex = 194
        Me.txt155.TabOrder = 7
        Me.txt155.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt155.ToPane = 1
        Me.txt155.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt155.Value = ""
        Me.txt155.WithEvents = False
        '
        'lbl156
        '
        Me.lbl156.AffectsFormMode = True
        Me.lbl156.Caption = "Logradouro"
        Me.lbl156.Description = ""
        Me.lbl156.DisplayDesc = False
        Me.lbl156.FontSize = -1
        Me.lbl156.FromPane = 0
        Me.lbl156.Image = Nothing
        Me.lbl156.LinkTo = "txt156"
        Me.lbl156.Location = New System.Drawing.Point(495, 28)
        Me.lbl156.Name = "lbl156"
        Me.lbl156.RightJustified = False
        Me.lbl156.Size = New System.Drawing.Size(160, 14)
        Me.lbl156.TabIndex = 197
        Me.lbl156.Text = "Logradouro"
        Me.lbl156.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl156.ToPane = 0
        Me.lbl156.WithEvents = False
        '
        'txt156
        '
        Me.txt156.Active = False
        Me.txt156.AffectsFormMode = True
        Me.txt156.BackColor = -1
        Me.txt156.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt156.DataSourceTableName = Nothing
        Me.txt156.DataSourceUID = Nothing
        Me.txt156.Description = ""
        Me.txt156.DisplayDesc = False
        Me.txt156.FontSize = -1
        Me.txt156.FromPane = 0
        Me.txt156.LenDataSource = 254
        Me.txt156.LinkTo = "lbl156"
        Me.txt156.Location = New System.Drawing.Point(670, 28)
        Me.txt156.Multiline = True
        Me.txt156.Name = "txt156"
        Me.txt156.QuebraAutomaticaLinha = False
        Me.txt156.RightJustified = False
        Me.txt156.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt156.ShowSearchIconOnGotFocus = False
        Me.txt156.Size = New System.Drawing.Size(241, 14)
        Me.txt156.String = ""
        Me.txt156.SuppressZeros = False
        Me.txt156.TabIndex = 196
        Me.txt156.TabOrder = 8
        Me.txt156.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt156.ToPane = 1
        Me.txt156.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt156.Value = ""
        Me.txt156.WithEvents = False
        '
        'lbl157
        '
        Me.lbl157.AffectsFormMode = True
        Me.lbl157.Caption = "Número"
        Me.lbl157.Description = ""
        Me.lbl157.DisplayDesc = False
        Me.lbl157.FontSize = -1
        Me.lbl157.FromPane = 0
        Me.lbl157.Image = Nothing
        Me.lbl157.LinkTo = "txt157"
        Me.lbl157.Location = New System.Drawing.Point(495, 48)
        Me.lbl157.Name = "lbl157"
        Me.lbl157.RightJustified = False
        Me.lbl157.Size = New System.Drawing.Size(160, 14)
        Me.lbl157.TabIndex = 199
        Me.lbl157.Text = "Número"
        Me.lbl157.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl157.ToPane = 0
        Me.lbl157.WithEvents = False
        '
        'txt157
        '
        Me.txt157.Active = False
        Me.txt157.AffectsFormMode = True
        Me.txt157.BackColor = -1
        Me.txt157.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt157.DataSourceTableName = Nothing
        Me.txt157.DataSourceUID = Nothing
        Me.txt157.Description = ""
        Me.txt157.DisplayDesc = False
        Me.txt157.FontSize = -1
        Me.txt157.FromPane = 0
        Me.txt157.LenDataSource = 60
        Me.txt157.LinkTo = "lbl157"
        Me.txt157.Location = New System.Drawing.Point(670, 48)
        Me.txt157.Multiline = True
        Me.txt157.Name = "txt157"
        Me.txt157.QuebraAutomaticaLinha = False
        Me.txt157.RightJustified = False
        Me.txt157.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt157.ShowSearchIconOnGotFocus = False
        Me.txt157.Size = New System.Drawing.Size(137, 14)
        Me.txt157.String = ""
        Me.txt157.SuppressZeros = False
        Me.txt157.TabIndex = 198
        Me.txt157.TabOrder = 9
        Me.txt157.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt157.ToPane = 1
        Me.txt157.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt157.Value = ""
        Me.txt157.WithEvents = False
        '
        'lbl158
        '
        Me.lbl158.AffectsFormMode = True
        Me.lbl158.Caption = "Complemento"
        Me.lbl158.Description = ""
        Me.lbl158.DisplayDesc = False
        Me.lbl158.FontSize = -1
        Me.lbl158.FromPane = 0
        Me.lbl158.Image = Nothing
        Me.lbl158.LinkTo = "txt158"
        Me.lbl158.Location = New System.Drawing.Point(495, 68)
        Me.lbl158.Name = "lbl158"
        Me.lbl158.RightJustified = False
        Me.lbl158.Size = New System.Drawing.Size(160, 14)
        Me.lbl158.TabIndex = 201
        Me.lbl158.Text = "Complemento"
        Me.lbl158.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl158.ToPane = 0
        Me.lbl158.WithEvents = False
        '
        'txt158
        '
        Me.txt158.Active = False
        Me.txt158.AffectsFormMode = True
        Me.txt158.BackColor = -1
        Me.txt158.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt158.DataSourceTableName = Nothing
        Me.txt158.DataSourceUID = Nothing
        Me.txt158.Description = ""
        Me.txt158.DisplayDesc = False
        Me.txt158.FontSize = -1
        Me.txt158.FromPane = 0
        Me.txt158.LenDataSource = 60
        Me.txt158.LinkTo = "lbl158"
        Me.txt158.Location = New System.Drawing.Point(670, 68)
        Me.txt158.Multiline = True
        Me.txt158.Name = "txt158"
        Me.txt158.QuebraAutomaticaLinha = False
        Me.txt158.RightJustified = False
        Me.txt158.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt158.ShowSearchIconOnGotFocus = False
        Me.txt158.Size = New System.Drawing.Size(137, 14)
        Me.txt158.String = ""
        Me.txt158.SuppressZeros = False
        Me.txt158.TabIndex = 200
        Me.txt158.TabOrder = 10
        Me.txt158.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt158.ToPane = 1
        Me.txt158.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt158.Value = ""
        Me.txt158.WithEvents = False
        '
        'lbl159
        '
        Me.lbl159.AffectsFormMode = True
        Me.lbl159.Caption = "Bairro"
        Me.lbl159.Description = ""
        Me.lbl159.DisplayDesc = False
        Me.lbl159.FontSize = -1
        Me.lbl159.FromPane = 0
        Me.lbl159.Image = Nothing
        Me.lbl159.LinkTo = "txt159"
        Me.lbl159.Location = New System.Drawing.Point(495, 88)
        Me.lbl159.Name = "lbl159"
        Me.lbl159.RightJustified = False
        Me.lbl159.Size = New System.Drawing.Size(160, 14)
        Me.lbl159.TabIndex = 203
        Me.lbl159.Text = "Bairro"
        Me.lbl159.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl159.ToPane = 0
        Me.lbl159.WithEvents = False
        '
        'txt159
        '
        Me.txt159.Active = False
        Me.txt159.AffectsFormMode = True
        Me.txt159.BackColor = -1
        Me.txt159.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt159.DataSourceTableName = Nothing
        Me.txt159.DataSourceUID = Nothing
        Me.txt159.Description = ""
        Me.txt159.DisplayDesc = False
        Me.txt159.FontSize = -1
        Me.txt159.FromPane = 0
        Me.txt159.LenDataSource = 60
        Me.txt159.LinkTo = "lbl159"
        Me.txt159.Location = New System.Drawing.Point(670, 88)
        Me.txt159.Multiline = True
        Me.txt159.Name = "txt159"
        Me.txt159.QuebraAutomaticaLinha = False
        Me.txt159.RightJustified = False
        Me.txt159.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt159.ShowSearchIconOnGotFocus = False
        Me.txt159.Size = New System.Drawing.Size(241, 14)
        Me.txt159.String = ""
        Me.txt159.SuppressZeros = False
        Me.txt159.TabIndex = 202
        Me.txt159.TabOrder = 11
        Me.txt159.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt159.ToPane = 1
        Me.txt159.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt159.Value = ""
        Me.txt159.WithEvents = False
        '
        'lbl160
        '
        Me.lbl160.AffectsFormMode = True
        Me.lbl160.Caption = "Município (IBGE)"
        Me.lbl160.Description = ""
        Me.lbl160.DisplayDesc = False
        Me.lbl160.FontSize = -1
        Me.lbl160.FromPane = 0
        Me.lbl160.Image = Nothing
        Me.lbl160.LinkTo = "txt160"
        Me.lbl160.Location = New System.Drawing.Point(495, 128)
        Me.lbl160.Name = "lbl160"
        Me.lbl160.RightJustified = False
        Me.lbl160.Size = New System.Drawing.Size(160, 14)
        Me.lbl160.TabIndex = 205
        Me.lbl160.Text = "Município (IBGE)"
        Me.lbl160.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl160.ToPane = 0
        Me.lbl160.WithEvents = False
        '
        'txt160
        '
        Me.txt160.Active = False
        Me.txt160.AffectsFormMode = True
        Me.txt160.BackColor = -1
        Me.txt160.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt160.DataSourceTableName = Nothing
        Me.txt160.DataSourceUID = Nothing
        Me.txt160.Description = ""
        Me.txt160.DisplayDesc = False
        Me.txt160.Enabled = False
        Me.txt160.FontSize = -1
        Me.txt160.FromPane = 0
        Me.txt160.LenDataSource = 7
        Me.txt160.LinkTo = "lbl160"
        Me.txt160.Location = New System.Drawing.Point(670, 128)
        Me.txt160.Multiline = True
        Me.txt160.Name = "txt160"
        Me.txt160.QuebraAutomaticaLinha = False
        Me.txt160.RightJustified = False
        Me.txt160.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt160.ShowSearchIconOnGotFocus = False
        Me.txt160.Size = New System.Drawing.Size(137, 14)
        Me.txt160.String = ""
        Me.txt160.SuppressZeros = False
        Me.txt160.TabIndex = 204
        Me.txt160.TabOrder = 13
        Me.txt160.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt160.ToPane = 1
        Me.txt160.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt160.Value = ""
        Me.txt160.WithEvents = False
        '
        'lbl161
        '
        Me.lbl161.AffectsFormMode = True
        Me.lbl161.Caption = "Nome do município"
        Me.lbl161.Description = ""
        Me.lbl161.DisplayDesc = False
        Me.lbl161.FontSize = -1
        Me.lbl161.FromPane = 0
        Me.lbl161.Image = Nothing
        Me.lbl161.LinkTo = "txt161"
        Me.lbl161.Location = New System.Drawing.Point(495, 148)
        Me.lbl161.Name = "lbl161"
        Me.lbl161.RightJustified = False
        Me.lbl161.Size = New System.Drawing.Size(160, 14)
        Me.lbl161.TabIndex = 207
        Me.lbl161.Text = "Nome do município"
        Me.lbl161.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl161.ToPane = 0
        Me.lbl161.WithEvents = False
        '
        'txt161
        '
        Me.txt161.Active = False
        Me.txt161.AffectsFormMode = True
        Me.txt161.BackColor = -1
        Me.txt161.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt161.DataSourceTableName = Nothing
        Me.txt161.DataSourceUID = Nothing
        Me.txt161.Description = ""
        Me.txt161.DisplayDesc = False
        Me.txt161.Enabled = False
        Me.txt161.FontSize = -1
        Me.txt161.FromPane = 0
        Me.txt161.LenDataSource = 60
        Me.txt161.LinkTo = "lbl161"
        Me.txt161.Location = New System.Drawing.Point(670, 148)
        Me.txt161.Multiline = True
        Me.txt161.Name = "txt161"
        Me.txt161.QuebraAutomaticaLinha = False
        Me.txt161.RightJustified = False
        Me.txt161.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt161.ShowSearchIconOnGotFocus = False
        Me.txt161.Size = New System.Drawing.Size(241, 14)
        Me.txt161.String = ""
        Me.txt161.SuppressZeros = False
        Me.txt161.TabIndex = 206
        Me.txt161.TabOrder = 14
        Me.txt161.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt161.ToPane = 1
        Me.txt161.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt161.Value = ""
        Me.txt161.WithEvents = False
        '
        'lbl162
        '
        Me.lbl162.AffectsFormMode = True
        Me.lbl162.Caption = "CEP"
        Me.lbl162.Description = ""
        Me.lbl162.DisplayDesc = False
        Me.lbl162.FontSize = -1
        Me.lbl162.FromPane = 0
        Me.lbl162.Image = Nothing
        Me.lbl162.LinkTo = "txt162"
        Me.lbl162.Location = New System.Drawing.Point(495, 108)
        Me.lbl162.Name = "lbl162"
        Me.lbl162.RightJustified = False
        Me.lbl162.Size = New System.Drawing.Size(160, 14)
        Me.lbl162.TabIndex = 209
        Me.lbl162.Text = "CEP"
        Me.lbl162.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl162.ToPane = 0
        Me.lbl162.WithEvents = False
        '
        'txt162
        '
        Me.txt162.Active = False
        Me.txt162.AffectsFormMode = True
        Me.txt162.BackColor = -1
        Me.txt162.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt162.DataSourceTableName = Nothing
        Me.txt162.DataSourceUID = Nothing
        Me.txt162.Description = ""
        Me.txt162.DisplayDesc = False
        Me.txt162.FontSize = -1
        Me.txt162.FromPane = 0
        Me.txt162.LenDataSource = 8
        Me.txt162.LinkTo = "lbl162"
        Me.txt162.Location = New System.Drawing.Point(670, 108)
        Me.txt162.Multiline = True
        Me.txt162.Name = "txt162"
        Me.txt162.QuebraAutomaticaLinha = False
        Me.txt162.RightJustified = False
        Me.txt162.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt162.ShowSearchIconOnGotFocus = False
        Me.txt162.Size = New System.Drawing.Size(137, 14)
        Me.txt162.String = ""
        Me.txt162.SuppressZeros = False
        Me.txt162.TabIndex = 208
        Me.txt162.TabOrder = 12
        Me.txt162.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt162.ToPane = 1
        Me.txt162.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt162.Value = ""
        Me.txt162.WithEvents = False
        '
        'lbl163
        '
        Me.lbl163.AffectsFormMode = True
        Me.lbl163.Caption = "UF"
        Me.lbl163.Description = ""
        Me.lbl163.DisplayDesc = False
        Me.lbl163.FontSize = -1
        Me.lbl163.FromPane = 0
        Me.lbl163.Image = Nothing
        Me.lbl163.LinkTo = "txt163"
        Me.lbl163.Location = New System.Drawing.Point(495, 168)
        Me.lbl163.Name = "lbl163"
        Me.lbl163.RightJustified = False
        Me.lbl163.Size = New System.Drawing.Size(160, 14)
        Me.lbl163.TabIndex = 211
        Me.lbl163.Text = "UF"
        Me.lbl163.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl163.ToPane = 0
        Me.lbl163.WithEvents = False
        '
        'txt163
        '
        Me.txt163.Active = False
        Me.txt163.AffectsFormMode = True
        Me.txt163.BackColor = -1
        Me.txt163.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt163.DataSourceTableName = Nothing
        Me.txt163.DataSourceUID = Nothing
        Me.txt163.Description = ""
        Me.txt163.DisplayDesc = False
        Me.txt163.Enabled = False
        Me.txt163.FontSize = -1
        Me.txt163.FromPane = 0
        Me.txt163.LenDataSource = 2
        Me.txt163.LinkTo = "lbl163"
        Me.txt163.Location = New System.Drawing.Point(670, 168)
        Me.txt163.Multiline = True
        Me.txt163.Name = "txt163"
        Me.txt163.QuebraAutomaticaLinha = False
        Me.txt163.RightJustified = False
        Me.txt163.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt163.ShowSearchIconOnGotFocus = False
        Me.txt163.Size = New System.Drawing.Size(137, 14)
        Me.txt163.String = ""
        Me.txt163.SuppressZeros = False
        Me.txt163.TabIndex = 210
        Me.txt163.TabOrder = 15
        Me.txt163.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt163.ToPane = 1
        Me.txt163.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt163.Value = ""
        Me.txt163.WithEvents = False
        '
        'lbl164
        '
        Me.lbl164.AffectsFormMode = True
        Me.lbl164.Caption = "Código do país (BACEN)"
        Me.lbl164.Description = ""
        Me.lbl164.DisplayDesc = False
        Me.lbl164.FontSize = -1
        Me.lbl164.FromPane = 0
        Me.lbl164.Image = Nothing
        Me.lbl164.LinkTo = "txt164"
        Me.lbl164.Location = New System.Drawing.Point(495, 188)
        Me.lbl164.Name = "lbl164"
        Me.lbl164.RightJustified = False
        Me.lbl164.Size = New System.Drawing.Size(160, 14)
        Me.lbl164.TabIndex = 213
        Me.lbl164.Text = "Código do país (BACEN)"
        Me.lbl164.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl164.ToPane = 0
        Me.lbl164.WithEvents = False
        '
        'txt164
        '
        Me.txt164.Active = False
        Me.txt164.AffectsFormMode = True
        Me.txt164.BackColor = -1
        Me.txt164.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt164.DataSourceTableName = Nothing
        Me.txt164.DataSourceUID = Nothing
        Me.txt164.Description = ""
        Me.txt164.DisplayDesc = False
        Me.txt164.Enabled = False
        Me.txt164.FontSize = -1
        Me.txt164.FromPane = 0
        Me.txt164.LenDataSource = 4
        Me.txt164.LinkTo = "lbl164"
        Me.txt164.Location = New System.Drawing.Point(670, 188)
        Me.txt164.Multiline = True
        Me.txt164.Name = "txt164"
        Me.txt164.QuebraAutomaticaLinha = False
        Me.txt164.RightJustified = False
        Me.txt164.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt164.ShowSearchIconOnGotFocus = False
        Me.txt164.Size = New System.Drawing.Size(137, 14)
        Me.txt164.String = ""
        Me.txt164.SuppressZeros = False
        Me.txt164.TabIndex = 212
        Me.txt164.TabOrder = 16
        Me.txt164.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt164.ToPane = 1
        Me.txt164.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt164.Value = ""
        Me.txt164.WithEvents = False
        '
        'lbl165
        '
        Me.lbl165.AffectsFormMode = True
        Me.lbl165.Caption = "Nome do país"
        Me.lbl165.Description = ""
        Me.lbl165.DisplayDesc = False
        Me.lbl165.FontSize = -1
        Me.lbl165.FromPane = 0
        Me.lbl165.Image = Nothing
        Me.lbl165.LinkTo = "txt165"
        Me.lbl165.Location = New System.Drawing.Point(495, 208)
        Me.lbl165.Name = "lbl165"
        Me.lbl165.RightJustified = False
        Me.lbl165.Size = New System.Drawing.Size(160, 14)
        Me.lbl165.TabIndex = 215
        Me.lbl165.Text = "Nome do país"
        Me.lbl165.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl165.ToPane = 0
        Me.lbl165.WithEvents = False
        '
        'txt165
        '
        Me.txt165.Active = False
        Me.txt165.AffectsFormMode = True
        Me.txt165.BackColor = -1
        Me.txt165.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt165.DataSourceTableName = Nothing
        Me.txt165.DataSourceUID = Nothing
        Me.txt165.Description = ""
        Me.txt165.DisplayDesc = False
        Me.txt165.Enabled = False
        Me.txt165.FontSize = -1
        Me.txt165.FromPane = 0
        Me.txt165.LenDataSource = 60
        Me.txt165.LinkTo = "lbl165"
        Me.txt165.Location = New System.Drawing.Point(670, 208)
        Me.txt165.Multiline = True
        Me.txt165.Name = "txt165"
        Me.txt165.QuebraAutomaticaLinha = False
        Me.txt165.RightJustified = False
        Me.txt165.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt165.ShowSearchIconOnGotFocus = False
        Me.txt165.Size = New System.Drawing.Size(241, 14)
        Me.txt165.String = ""
        Me.txt165.SuppressZeros = False
        Me.txt165.TabIndex = 214
        Me.txt165.TabOrder = 17
        Me.txt165.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt165.ToPane = 1
        Me.txt165.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt165.Value = ""
        Me.txt165.WithEvents = False
        '
        'lbl166
        '
        Me.lbl166.AffectsFormMode = True
        Me.lbl166.Caption = "Parceiro de negócio"
        Me.lbl166.Description = ""
        Me.lbl166.DisplayDesc = False
        Me.lbl166.FontSize = -1
        Me.lbl166.FromPane = 0
        Me.lbl166.Image = Nothing
        Me.lbl166.LinkTo = "txt166"
        Me.lbl166.Location = New System.Drawing.Point(7, 28)
        Me.lbl166.Name = "lbl166"
        Me.lbl166.RightJustified = False
        Me.lbl166.Size = New System.Drawing.Size(160, 14)
        Me.lbl166.TabIndex = 217
        Me.lbl166.Text = "Parceiro de negócio"
        Me.lbl166.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl166.ToPane = 0
        Me.lbl166.WithEvents = False
        '
        'txt166
        '
        Me.txt166.Active = False
        Me.txt166.AffectsFormMode = True
        Me.txt166.BackColor = -1
        Me.txt166.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt166.DataSourceTableName = Nothing
        Me.txt166.DataSourceUID = Nothing
        Me.txt166.Description = ""
        Me.txt166.DisplayDesc = False
        Me.txt166.FontSize = -1
        Me.txt166.FromPane = 0
        Me.txt166.LenDataSource = 30
        Me.txt166.LinkTo = "lbl166"
        Me.txt166.Location = New System.Drawing.Point(182, 28)
        Me.txt166.Multiline = True
        Me.txt166.Name = "txt166"
        Me.txt166.QuebraAutomaticaLinha = False
        Me.txt166.RightJustified = False
        Me.txt166.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt166.ShowSearchIconOnGotFocus = False
        Me.txt166.Size = New System.Drawing.Size(137, 14)
        Me.txt166.String = ""
        Me.txt166.SuppressZeros = False
        Me.txt166.TabIndex = 216
        Me.txt166.TabOrder = 1
        Me.txt166.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt166.ToPane = 1
        Me.txt166.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt166.Value = ""
        Me.txt166.WithEvents = False
        '
        'btnMRec
        '
        Me.btnMRec.AffectsFormMode = True
        Me.btnMRec.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMRec.Caption = "?"
        Me.btnMRec.ChooseFromListUID = ""
        Me.btnMRec.Description = ""
        Me.btnMRec.DisplayDesc = False
        Me.btnMRec.FontSize = -1
        Me.btnMRec.FromPane = 0
        Me.btnMRec.Image = ""
        Me.btnMRec.LinkTo = ""
        Me.btnMRec.Location = New System.Drawing.Point(813, 126)
        Me.btnMRec.Name = "btnMRec"
        Me.btnMRec.RightJustified = False
        Me.btnMRec.Size = New System.Drawing.Size(26, 16)
        Me.btnMRec.TabIndex = 183
        Me.btnMRec.Text = "?"
        Me.btnMRec.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnMRec.ToPane = 0
        Me.btnMRec.UseVisualStyleBackColor = True
        Me.btnMRec.WithEvents = True
        '
        'lblRec
        '
        Me.lblRec.AffectsFormMode = True
        Me.lblRec.Caption = "* Recebedor"
        Me.lblRec.Description = ""
        Me.lblRec.DisplayDesc = False
        Me.lblRec.FontSize = -1
        Me.lblRec.FromPane = 0
        Me.lblRec.Image = Nothing
        Me.lblRec.LinkTo = "txtRec"
        Me.lblRec.Location = New System.Drawing.Point(6, 8)
        Me.lblRec.Name = "lblRec"
        Me.lblRec.RightJustified = False
        Me.lblRec.Size = New System.Drawing.Size(160, 14)
        Me.lblRec.TabIndex = 182
        Me.lblRec.Text = "* Recebedor"
        Me.lblRec.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblRec.ToPane = 0
        Me.lblRec.WithEvents = False
        '
        'txtRec
        '
        Me.txtRec.Active = False
        Me.txtRec.AffectsFormMode = True
        Me.txtRec.BackColor = -1
        CType(Me.txtRec, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRec.DataSourceTableName = Nothing
        Me.txtRec.DataSourceUID = Nothing
        Me.txtRec.Description = ""
        Me.txtRec.DisplayDesc = True
        Me.txtRec.FontSize = -1
        Me.txtRec.FromPane = 0
        Me.txtRec.LenDataSource = 1
        Me.txtRec.LinkTo = "lblRec"
        Me.txtRec.Location = New System.Drawing.Point(182, 8)
        CType(Me.txtRec, System.Windows.Forms.TextBox).Multiline = True
        Me.txtRec.Name = "txtRec"
        Me.txtRec.RightJustified = False
        Me.txtRec.ShowSearchIconOnGotFocus = False
        Me.txtRec.Size = New System.Drawing.Size(137, 14)
        Me.txtRec.TabIndex = 181
        Me.txtRec.TabOrder = 0
        Me.txtRec.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtRec.ToPane = 1
        Me.txtRec.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtRec.WithEvents = False
        '
        'tabPNDe
        '
        Me.tabPNDe.Controls.Add(Me.btnEndDes)
        Me.tabPNDe.Controls.Add(Me.btnMDes)
        Me.tabPNDe.Controls.Add(Me.lbl178)
        Me.tabPNDe.Controls.Add(Me.txt178)
        Me.tabPNDe.Controls.Add(Me.lbl179)
        Me.tabPNDe.Controls.Add(Me.txt179)
        Me.tabPNDe.Controls.Add(Me.lbl180)
        Me.tabPNDe.Controls.Add(Me.txt180)
        Me.tabPNDe.Controls.Add(Me.lbl181)
        Me.tabPNDe.Controls.Add(Me.txt181)
        Me.tabPNDe.Controls.Add(Me.lbl182)
        Me.tabPNDe.Controls.Add(Me.txt182)
        Me.tabPNDe.Controls.Add(Me.lbl183)
        Me.tabPNDe.Controls.Add(Me.txt183)
        Me.tabPNDe.Controls.Add(Me.lbl184)
        Me.tabPNDe.Controls.Add(Me.txt184)
        Me.tabPNDe.Controls.Add(Me.lbl185)
        Me.tabPNDe.Controls.Add(Me.txt185)
        Me.tabPNDe.Controls.Add(Me.lbl186)
        Me.tabPNDe.Controls.Add(Me.txt186)
        Me.tabPNDe.Controls.Add(Me.lbl177)
        Me.tabPNDe.Controls.Add(Me.txt177)
        Me.tabPNDe.Controls.Add(Me.lblDes)
        Me.tabPNDe.Controls.Add(Me.txtDes)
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
        Me.tabPNDe.Size = New System.Drawing.Size(923, 394)
        Me.tabPNDe.TabIndex = 4
        Me.tabPNDe.Text = "Destinatário"
        Me.tabPNDe.UseVisualStyleBackColor = True
        '
        'btnEndDes
        '
        Me.btnEndDes.AffectsFormMode = True
        Me.btnEndDes.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEndDes.Caption = "Copiar PN e Endereço da NF"
        Me.btnEndDes.ChooseFromListUID = ""
        Me.btnEndDes.Description = ""
        Me.btnEndDes.DisplayDesc = False
        Me.btnEndDes.FontSize = -1
        Me.btnEndDes.FromPane = 0
        Me.btnEndDes.Image = ""
        Me.btnEndDes.LinkTo = ""
        Me.btnEndDes.Location = New System.Drawing.Point(325, 29)
        Me.btnEndDes.Name = "btnEndDes"
        Me.btnEndDes.RightJustified = False
        Me.btnEndDes.Size = New System.Drawing.Size(155, 16)
        Me.btnEndDes.TabIndex = 176
        Me.btnEndDes.Text = "Copiar PN e Endereço da NF"
        Me.btnEndDes.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnEndDes.ToPane = 0
        Me.btnEndDes.UseVisualStyleBackColor = True
        Me.btnEndDes.WithEvents = True
        '
        'btnMDes
        '
        Me.btnMDes.AffectsFormMode = True
        Me.btnMDes.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMDes.Caption = "?"
        Me.btnMDes.ChooseFromListUID = ""
        Me.btnMDes.Description = ""
        Me.btnMDes.DisplayDesc = False
        Me.btnMDes.FontSize = -1
        Me.btnMDes.FromPane = 0
        Me.btnMDes.Image = ""
        Me.btnMDes.LinkTo = ""
        Me.btnMDes.Location = New System.Drawing.Point(814, 128)
        Me.btnMDes.Name = "btnMDes"
        Me.btnMDes.RightJustified = False
        Me.btnMDes.Size = New System.Drawing.Size(26, 16)
        Me.btnMDes.TabIndex = 175
        Me.btnMDes.Text = "?"
        Me.btnMDes.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.lbl178.Location = New System.Drawing.Point(496, 50)
        Me.lbl178.Name = "lbl178"
        Me.lbl178.RightJustified = False
        Me.lbl178.Size = New System.Drawing.Size(160, 14)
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
        Me.txt178.Location = New System.Drawing.Point(671, 50)
        Me.txt178.Multiline = True
        Me.txt178.Name = "txt178"
        Me.txt178.QuebraAutomaticaLinha = False
        Me.txt178.RightJustified = False
        Me.txt178.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt178.ShowSearchIconOnGotFocus = False
        Me.txt178.Size = New System.Drawing.Size(137, 14)
        Me.txt178.String = ""
        Me.txt178.SuppressZeros = False
        Me.txt178.TabIndex = 157
        Me.txt178.TabOrder = 10
        Me.txt178.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt178.ToPane = 1
        Me.txt178.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl179.Location = New System.Drawing.Point(496, 70)
        Me.lbl179.Name = "lbl179"
        Me.lbl179.RightJustified = False
        Me.lbl179.Size = New System.Drawing.Size(160, 14)
        Me.lbl179.TabIndex = 160
        Me.lbl179.Text = "Complemento"
        Me.lbl179.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt179.Location = New System.Drawing.Point(671, 70)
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
        Me.txt179.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt179.ToPane = 1
        Me.txt179.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl180.Location = New System.Drawing.Point(496, 90)
        Me.lbl180.Name = "lbl180"
        Me.lbl180.RightJustified = False
        Me.lbl180.Size = New System.Drawing.Size(160, 14)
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
        Me.txt180.Location = New System.Drawing.Point(671, 90)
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
        Me.txt180.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt180.ToPane = 1
        Me.txt180.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl181.Location = New System.Drawing.Point(496, 130)
        Me.lbl181.Name = "lbl181"
        Me.lbl181.RightJustified = False
        Me.lbl181.Size = New System.Drawing.Size(160, 14)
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
        Me.txt181.Location = New System.Drawing.Point(671, 130)
        Me.txt181.Multiline = True
        Me.txt181.Name = "txt181"
        Me.txt181.QuebraAutomaticaLinha = False
        Me.txt181.RightJustified = False
        Me.txt181.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt181.ShowSearchIconOnGotFocus = False
        Me.txt181.Size = New System.Drawing.Size(137, 14)
        Me.txt181.String = ""
        Me.txt181.SuppressZeros = False
        Me.txt181.TabIndex = 163
        Me.txt181.TabOrder = 14
        Me.txt181.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt181.ToPane = 1
        Me.txt181.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl182.Location = New System.Drawing.Point(496, 150)
        Me.lbl182.Name = "lbl182"
        Me.lbl182.RightJustified = False
        Me.lbl182.Size = New System.Drawing.Size(160, 14)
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
        Me.txt182.Location = New System.Drawing.Point(671, 150)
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
        Me.txt182.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt182.ToPane = 1
        Me.txt182.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl183.Location = New System.Drawing.Point(496, 110)
        Me.lbl183.Name = "lbl183"
        Me.lbl183.RightJustified = False
        Me.lbl183.Size = New System.Drawing.Size(160, 14)
        Me.lbl183.TabIndex = 168
        Me.lbl183.Text = "CEP"
        Me.lbl183.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt183.Location = New System.Drawing.Point(671, 110)
        Me.txt183.Multiline = True
        Me.txt183.Name = "txt183"
        Me.txt183.QuebraAutomaticaLinha = False
        Me.txt183.RightJustified = False
        Me.txt183.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt183.ShowSearchIconOnGotFocus = False
        Me.txt183.Size = New System.Drawing.Size(137, 14)
        Me.txt183.String = ""
        Me.txt183.SuppressZeros = False
        Me.txt183.TabIndex = 167
        Me.txt183.TabOrder = 13
        Me.txt183.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt183.ToPane = 1
        Me.txt183.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt183.Value = ""
        Me.txt183.WithEvents = False
        '
        'lbl184
        '
        Me.lbl184.AffectsFormMode = True
        Me.lbl184.Caption = "Sigla da UF"
        Me.lbl184.Description = ""
        Me.lbl184.DisplayDesc = False
        Me.lbl184.FontSize = -1
        Me.lbl184.FromPane = 0
        Me.lbl184.Image = Nothing
        Me.lbl184.LinkTo = "txt184"
        Me.lbl184.Location = New System.Drawing.Point(496, 170)
        Me.lbl184.Name = "lbl184"
        Me.lbl184.RightJustified = False
        Me.lbl184.Size = New System.Drawing.Size(160, 14)
        Me.lbl184.TabIndex = 170
        Me.lbl184.Text = "Sigla da UF"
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
        Me.txt184.Location = New System.Drawing.Point(671, 170)
        Me.txt184.Multiline = True
        Me.txt184.Name = "txt184"
        Me.txt184.QuebraAutomaticaLinha = False
        Me.txt184.RightJustified = False
        Me.txt184.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt184.ShowSearchIconOnGotFocus = False
        Me.txt184.Size = New System.Drawing.Size(137, 14)
        Me.txt184.String = ""
        Me.txt184.SuppressZeros = False
        Me.txt184.TabIndex = 169
        Me.txt184.TabOrder = 16
        Me.txt184.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt184.ToPane = 1
        Me.txt184.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt184.Value = ""
        Me.txt184.WithEvents = False
        '
        'lbl185
        '
        Me.lbl185.AffectsFormMode = True
        Me.lbl185.Caption = "Código do país"
        Me.lbl185.Description = ""
        Me.lbl185.DisplayDesc = False
        Me.lbl185.FontSize = -1
        Me.lbl185.FromPane = 0
        Me.lbl185.Image = Nothing
        Me.lbl185.LinkTo = "txt185"
        Me.lbl185.Location = New System.Drawing.Point(496, 190)
        Me.lbl185.Name = "lbl185"
        Me.lbl185.RightJustified = False
        Me.lbl185.Size = New System.Drawing.Size(160, 14)
        Me.lbl185.TabIndex = 172
        Me.lbl185.Text = "Código do país"
        Me.lbl185.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt185.Location = New System.Drawing.Point(671, 190)
        Me.txt185.Multiline = True
        Me.txt185.Name = "txt185"
        Me.txt185.QuebraAutomaticaLinha = False
        Me.txt185.RightJustified = False
        Me.txt185.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt185.ShowSearchIconOnGotFocus = False
        Me.txt185.Size = New System.Drawing.Size(137, 14)
        Me.txt185.String = ""
        Me.txt185.SuppressZeros = False
        Me.txt185.TabIndex = 171
        Me.txt185.TabOrder = 17
        Me.txt185.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt185.ToPane = 1
        Me.txt185.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl186.Location = New System.Drawing.Point(496, 210)
        Me.lbl186.Name = "lbl186"
        Me.lbl186.RightJustified = False
        Me.lbl186.Size = New System.Drawing.Size(160, 14)
        Me.lbl186.TabIndex = 174
        Me.lbl186.Text = "Nome do país"
        Me.lbl186.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl186.ToPane = 0
        Me.lbl186.WithEvents = False
        '
        'txt186
        '
        Me.txt186.Active = False
        Me.txt186.AffectsFormMode = True
        Me.txt186.BackColor = -1
        Me.txt186.BorderStyle = System.Windows.Forms.BorderStyle.None
    End Sub
End Class
End Namespace
