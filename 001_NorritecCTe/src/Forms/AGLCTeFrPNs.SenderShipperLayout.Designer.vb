Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponentPart2()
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
        Me.tabPNRe.Size = New System.Drawing.Size(848, 224)
        Me.tabPNRe.TabIndex = 1
        Me.tabPNRe.Text = "Remetente"
        Me.tabPNRe.UseVisualStyleBackColor = True
        '
        'btnLRem
        '
        Me.btnLRem.AffectsFormMode = True
        Me.btnLRem.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnLRem.Caption = "Seleciona endereço PN"
        Me.btnLRem.ChooseFromListUID = ""
        Me.btnLRem.Description = ""
        Me.btnLRem.DisplayDesc = False
        Me.btnLRem.FontSize = -1
        Me.btnLRem.FromPane = 0
        Me.btnLRem.Image = ""
        Me.btnLRem.LinkTo = ""
        Me.btnLRem.Location = New System.Drawing.Point(591, 6)
        Me.btnLRem.Name = "btnLRem"
        Me.btnLRem.RightJustified = False
        Me.btnLRem.Size = New System.Drawing.Size(133, 16)
        Me.btnLRem.TabIndex = 201
        Me.btnLRem.Text = "Seleciona endereço PN"
        Me.btnLRem.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnLRem.ToPane = 0
        Me.btnLRem.UseVisualStyleBackColor = True
        Me.btnLRem.WithEvents = True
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
        Me.btnEndRem.Location = New System.Drawing.Point(288, 28)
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
        Me.lblPNR.Size = New System.Drawing.Size(133, 14)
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
        Me.txtPNR.Location = New System.Drawing.Point(145, 28)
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
        Me.txtPNR.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.btnMRem.Location = New System.Drawing.Point(806, 106)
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
        Me.lblSRem.Size = New System.Drawing.Size(133, 14)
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
        CType(Me.txtSRem, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSRem.DataSourceTableName = Nothing
        Me.txtSRem.DataSourceUID = Nothing
        Me.txtSRem.Description = ""
        Me.txtSRem.DisplayDesc = True
        Me.txtSRem.FontSize = -1
        Me.txtSRem.FromPane = 0
        Me.txtSRem.LenDataSource = 1
        Me.txtSRem.LinkTo = "lblSRem"
        Me.txtSRem.Location = New System.Drawing.Point(145, 8)
        CType(Me.txtSRem, System.Windows.Forms.TextBox).Multiline = True
        Me.txtSRem.Name = "txtSRem"
        Me.txtSRem.RightJustified = False
        Me.txtSRem.ShowSearchIconOnGotFocus = False
        Me.txtSRem.Size = New System.Drawing.Size(241, 14)
        Me.txtSRem.TabIndex = 171
        Me.txtSRem.TabOrder = 0
        Me.txtSRem.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtSRem.ToPane = 1
        Me.txtSRem.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl80.Size = New System.Drawing.Size(133, 14)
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
        Me.txt80.Location = New System.Drawing.Point(145, 48)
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
        Me.txt80.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl81.Size = New System.Drawing.Size(133, 14)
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
        Me.txt81.Location = New System.Drawing.Point(145, 68)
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
        Me.txt81.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl82.Size = New System.Drawing.Size(133, 14)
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
        Me.txt82.Location = New System.Drawing.Point(145, 88)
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
        Me.txt82.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt82.Value = ""
        Me.txt82.WithEvents = False
        '
        'lbl83
        '
        Me.lbl83.AffectsFormMode = True
        Me.lbl83.Caption = "Razão Social ou Nome"
        Me.lbl83.Description = ""
        Me.lbl83.DisplayDesc = False
        Me.lbl83.FontSize = -1
        Me.lbl83.FromPane = 0
        Me.lbl83.Image = Nothing
        Me.lbl83.LinkTo = "txt83"
        Me.lbl83.Location = New System.Drawing.Point(7, 108)
        Me.lbl83.Name = "lbl83"
        Me.lbl83.RightJustified = False
        Me.lbl83.Size = New System.Drawing.Size(133, 14)
        Me.lbl83.TabIndex = 144
        Me.lbl83.Text = "Razão Social ou Nome"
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
        Me.txt83.Location = New System.Drawing.Point(145, 108)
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
        Me.txt83.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl84.Size = New System.Drawing.Size(133, 14)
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
        Me.txt84.Location = New System.Drawing.Point(145, 128)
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
        Me.txt84.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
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
        Me.lbl85.Size = New System.Drawing.Size(133, 14)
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
        Me.txt85.LenDataSource = 14
        Me.txt85.LinkTo = "lbl85"
        Me.txt85.Location = New System.Drawing.Point(145, 148)
        Me.txt85.Multiline = True
        Me.txt85.Name = "txt85"
        Me.txt85.QuebraAutomaticaLinha = False
        Me.txt85.RightJustified = False
        Me.txt85.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt85.ShowSearchIconOnGotFocus = False
        Me.txt85.Size = New System.Drawing.Size(137, 14)
        Me.txt85.String = ""
        Me.txt85.SuppressZeros = False
        Me.txt85.TabIndex = 147
        Me.txt85.TabOrder = 7
        Me.txt85.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt85.ToPane = 1
        Me.txt85.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt85.Value = ""
        Me.txt85.WithEvents = False
        '
        'lbl86
        '
        Me.lbl86.AffectsFormMode = True
        Me.lbl86.Caption = "Endereço de e-mail"
        Me.lbl86.Description = ""
        Me.lbl86.DisplayDesc = False
        Me.lbl86.FontSize = -1
        Me.lbl86.FromPane = 0
        Me.lbl86.Image = Nothing
        Me.lbl86.LinkTo = "txt86"
        Me.lbl86.Location = New System.Drawing.Point(7, 168)
        Me.lbl86.Name = "lbl86"
        Me.lbl86.RightJustified = False
        Me.lbl86.Size = New System.Drawing.Size(133, 14)
        Me.lbl86.TabIndex = 150
        Me.lbl86.Text = "Endereço de e-mail"
        Me.lbl86.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl86.ToPane = 0
        Me.lbl86.WithEvents = False
        '
        'txt86
        '
        Me.txt86.Active = False
        Me.txt86.AffectsFormMode = True
        Me.txt86.BackColor = -1
        Me.txt86.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt86.DataSourceTableName = Nothing
        Me.txt86.DataSourceUID = Nothing
        Me.txt86.Description = ""
        Me.txt86.DisplayDesc = False
        Me.txt86.FontSize = -1
        Me.txt86.FromPane = 0
        Me.txt86.LenDataSource = 60
        Me.txt86.LinkTo = "lbl86"
        Me.txt86.Location = New System.Drawing.Point(145, 168)
        Me.txt86.Multiline = True
        Me.txt86.Name = "txt86"
        Me.txt86.QuebraAutomaticaLinha = False
        Me.txt86.RightJustified = False
        Me.txt86.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt86.ShowSearchIconOnGotFocus = False
        Me.txt86.Size = New System.Drawing.Size(241, 14)
        Me.txt86.String = ""
        Me.txt86.SuppressZeros = False
        Me.txt86.TabIndex = 149
        Me.txt86.TabOrder = 8
        Me.txt86.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt86.ToPane = 1
        Me.txt86.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt86.Value = ""
        Me.txt86.WithEvents = False
        '
        'lbl87
        '
        Me.lbl87.AffectsFormMode = True
        Me.lbl87.Caption = "Logradouro"
        Me.lbl87.Description = ""
        Me.lbl87.DisplayDesc = False
        Me.lbl87.FontSize = -1
        Me.lbl87.FromPane = 0
        Me.lbl87.Image = Nothing
        Me.lbl87.LinkTo = "txt87"
        Me.lbl87.Location = New System.Drawing.Point(461, 28)
        Me.lbl87.Name = "lbl87"
        Me.lbl87.RightJustified = False
        Me.lbl87.Size = New System.Drawing.Size(124, 14)
        Me.lbl87.TabIndex = 152
        Me.lbl87.Text = "Logradouro"
        Me.lbl87.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl87.ToPane = 0
        Me.lbl87.WithEvents = False
        '
        'txt87
        '
        Me.txt87.Active = False
        Me.txt87.AffectsFormMode = True
        Me.txt87.BackColor = -1
        Me.txt87.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt87.DataSourceTableName = Nothing
        Me.txt87.DataSourceUID = Nothing
        Me.txt87.Description = ""
        Me.txt87.DisplayDesc = False
        Me.txt87.FontSize = -1
        Me.txt87.FromPane = 0
        Me.txt87.LenDataSource = 254
        Me.txt87.LinkTo = "lbl87"
        Me.txt87.Location = New System.Drawing.Point(591, 28)
        Me.txt87.Multiline = True
        Me.txt87.Name = "txt87"
        Me.txt87.QuebraAutomaticaLinha = False
        Me.txt87.RightJustified = False
        Me.txt87.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt87.ShowSearchIconOnGotFocus = False
        Me.txt87.Size = New System.Drawing.Size(241, 14)
        Me.txt87.String = ""
        Me.txt87.SuppressZeros = False
        Me.txt87.TabIndex = 151
        Me.txt87.TabOrder = 9
        Me.txt87.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt87.ToPane = 1
        Me.txt87.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt87.Value = ""
        Me.txt87.WithEvents = False
        '
        'lbl88
        '
        Me.lbl88.AffectsFormMode = True
        Me.lbl88.Caption = "Número"
        Me.lbl88.Description = ""
        Me.lbl88.DisplayDesc = False
        Me.lbl88.FontSize = -1
        Me.lbl88.FromPane = 0
        Me.lbl88.Image = Nothing
        Me.lbl88.LinkTo = "txt88"
        Me.lbl88.Location = New System.Drawing.Point(461, 48)
        Me.lbl88.Name = "lbl88"
        Me.lbl88.RightJustified = False
        Me.lbl88.Size = New System.Drawing.Size(124, 14)
        Me.lbl88.TabIndex = 154
        Me.lbl88.Text = "Número"
        Me.lbl88.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl88.ToPane = 0
        Me.lbl88.WithEvents = False
        '
        'txt88
        '
        Me.txt88.Active = False
        Me.txt88.AffectsFormMode = True
        Me.txt88.BackColor = -1
        Me.txt88.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt88.DataSourceTableName = Nothing
        Me.txt88.DataSourceUID = Nothing
        Me.txt88.Description = ""
        Me.txt88.DisplayDesc = False
        Me.txt88.FontSize = -1
        Me.txt88.FromPane = 0
        Me.txt88.LenDataSource = 60
        Me.txt88.LinkTo = "lbl88"
        Me.txt88.Location = New System.Drawing.Point(591, 48)
        Me.txt88.Multiline = True
        Me.txt88.Name = "txt88"
        Me.txt88.QuebraAutomaticaLinha = False
        Me.txt88.RightJustified = False
        Me.txt88.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt88.ShowSearchIconOnGotFocus = False
        Me.txt88.Size = New System.Drawing.Size(60, 14)
        Me.txt88.String = ""
        Me.txt88.SuppressZeros = False
        Me.txt88.TabIndex = 153
        Me.txt88.TabOrder = 10
        Me.txt88.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt88.ToPane = 1
        Me.txt88.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt88.Value = ""
        Me.txt88.WithEvents = False
        '
        'lbl89
        '
        Me.lbl89.AffectsFormMode = True
        Me.lbl89.Caption = "Complemento"
        Me.lbl89.Description = ""
        Me.lbl89.DisplayDesc = False
        Me.lbl89.FontSize = -1
        Me.lbl89.FromPane = 0
        Me.lbl89.Image = Nothing
        Me.lbl89.LinkTo = "txt89"
        Me.lbl89.Location = New System.Drawing.Point(461, 68)
        Me.lbl89.Name = "lbl89"
        Me.lbl89.RightJustified = False
        Me.lbl89.Size = New System.Drawing.Size(124, 14)
        Me.lbl89.TabIndex = 156
        Me.lbl89.Text = "Complemento"
        Me.lbl89.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl89.ToPane = 0
        Me.lbl89.WithEvents = False
        '
        'txt89
        '
        Me.txt89.Active = False
        Me.txt89.AffectsFormMode = True
        Me.txt89.BackColor = -1
        Me.txt89.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt89.DataSourceTableName = Nothing
        Me.txt89.DataSourceUID = Nothing
        Me.txt89.Description = ""
        Me.txt89.DisplayDesc = False
        Me.txt89.FontSize = -1
        Me.txt89.FromPane = 0
        Me.txt89.LenDataSource = 60
        Me.txt89.LinkTo = "lbl89"
        Me.txt89.Location = New System.Drawing.Point(591, 68)
        Me.txt89.Multiline = True
        Me.txt89.Name = "txt89"
        Me.txt89.QuebraAutomaticaLinha = False
        Me.txt89.RightJustified = False
        Me.txt89.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt89.ShowSearchIconOnGotFocus = False
        Me.txt89.Size = New System.Drawing.Size(137, 14)
        Me.txt89.String = ""
        Me.txt89.SuppressZeros = False
        Me.txt89.TabIndex = 155
        Me.txt89.TabOrder = 11
        Me.txt89.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt89.ToPane = 1
        Me.txt89.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt89.Value = ""
        Me.txt89.WithEvents = False
        '
        'lbl90
        '
        Me.lbl90.AffectsFormMode = True
        Me.lbl90.Caption = "Bairro"
        Me.lbl90.Description = ""
        Me.lbl90.DisplayDesc = False
        Me.lbl90.FontSize = -1
        Me.lbl90.FromPane = 0
        Me.lbl90.Image = Nothing
        Me.lbl90.LinkTo = "txt90"
        Me.lbl90.Location = New System.Drawing.Point(461, 88)
        Me.lbl90.Name = "lbl90"
        Me.lbl90.RightJustified = False
        Me.lbl90.Size = New System.Drawing.Size(124, 14)
        Me.lbl90.TabIndex = 158
        Me.lbl90.Text = "Bairro"
        Me.lbl90.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl90.ToPane = 0
        Me.lbl90.WithEvents = False
        '
        'txt90
        '
        Me.txt90.Active = False
        Me.txt90.AffectsFormMode = True
        Me.txt90.BackColor = -1
        Me.txt90.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt90.DataSourceTableName = Nothing
        Me.txt90.DataSourceUID = Nothing
        Me.txt90.Description = ""
        Me.txt90.DisplayDesc = False
        Me.txt90.FontSize = -1
        Me.txt90.FromPane = 0
        Me.txt90.LenDataSource = 60
        Me.txt90.LinkTo = "lbl90"
        Me.txt90.Location = New System.Drawing.Point(591, 88)
        Me.txt90.Multiline = True
        Me.txt90.Name = "txt90"
        Me.txt90.QuebraAutomaticaLinha = False
        Me.txt90.RightJustified = False
        Me.txt90.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt90.ShowSearchIconOnGotFocus = False
        Me.txt90.Size = New System.Drawing.Size(241, 14)
        Me.txt90.String = ""
        Me.txt90.SuppressZeros = False
        Me.txt90.TabIndex = 157
        Me.txt90.TabOrder = 12
        Me.txt90.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt90.ToPane = 1
        Me.txt90.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt90.Value = ""
        Me.txt90.WithEvents = False
        '
        'lbl91
        '
        Me.lbl91.AffectsFormMode = True
        Me.lbl91.Caption = "Município (IBGE)"
        Me.lbl91.Description = ""
        Me.lbl91.DisplayDesc = False
        Me.lbl91.FontSize = -1
        Me.lbl91.FromPane = 0
        Me.lbl91.Image = Nothing
        Me.lbl91.LinkTo = "txt91"
        Me.lbl91.Location = New System.Drawing.Point(651, 108)
        Me.lbl91.Name = "lbl91"
        Me.lbl91.RightJustified = False
        Me.lbl91.Size = New System.Drawing.Size(88, 14)
        Me.lbl91.TabIndex = 160
        Me.lbl91.Text = "Município (IBGE)"
        Me.lbl91.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl91.ToPane = 0
        Me.lbl91.WithEvents = False
        '
        'txt91
        '
        Me.txt91.Active = False
        Me.txt91.AffectsFormMode = True
        Me.txt91.BackColor = -1
        Me.txt91.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt91.DataSourceTableName = Nothing
        Me.txt91.DataSourceUID = Nothing
        Me.txt91.Description = ""
        Me.txt91.DisplayDesc = False
        Me.txt91.Enabled = False
        Me.txt91.FontSize = -1
        Me.txt91.FromPane = 0
        Me.txt91.LenDataSource = 7
        Me.txt91.LinkTo = "lbl91"
        Me.txt91.Location = New System.Drawing.Point(745, 108)
        Me.txt91.Multiline = True
        Me.txt91.Name = "txt91"
        Me.txt91.QuebraAutomaticaLinha = False
        Me.txt91.RightJustified = False
        Me.txt91.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt91.ShowSearchIconOnGotFocus = False
        Me.txt91.Size = New System.Drawing.Size(55, 14)
        Me.txt91.String = ""
        Me.txt91.SuppressZeros = False
        Me.txt91.TabIndex = 159
        Me.txt91.TabOrder = 14
        Me.txt91.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt91.ToPane = 1
        Me.txt91.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt91.Value = ""
        Me.txt91.WithEvents = False
        '
        'lbl92
        '
        Me.lbl92.AffectsFormMode = True
        Me.lbl92.Caption = "Nome do município"
        Me.lbl92.Description = ""
        Me.lbl92.DisplayDesc = False
        Me.lbl92.FontSize = -1
        Me.lbl92.FromPane = 0
        Me.lbl92.Image = Nothing
        Me.lbl92.LinkTo = "txt92"
        Me.lbl92.Location = New System.Drawing.Point(461, 128)
        Me.lbl92.Name = "lbl92"
        Me.lbl92.RightJustified = False
        Me.lbl92.Size = New System.Drawing.Size(124, 14)
        Me.lbl92.TabIndex = 162
        Me.lbl92.Text = "Nome do município"
        Me.lbl92.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl92.ToPane = 0
        Me.lbl92.WithEvents = False
        '
        'txt92
        '
        Me.txt92.Active = False
        Me.txt92.AffectsFormMode = True
        Me.txt92.BackColor = -1
        Me.txt92.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt92.DataSourceTableName = Nothing
        Me.txt92.DataSourceUID = Nothing
        Me.txt92.Description = ""
        Me.txt92.DisplayDesc = False
        Me.txt92.Enabled = False
        Me.txt92.FontSize = -1
        Me.txt92.FromPane = 0
        Me.txt92.LenDataSource = 60
        Me.txt92.LinkTo = "lbl92"
        Me.txt92.Location = New System.Drawing.Point(591, 128)
        Me.txt92.Multiline = True
        Me.txt92.Name = "txt92"
        Me.txt92.QuebraAutomaticaLinha = False
        Me.txt92.RightJustified = False
        Me.txt92.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt92.ShowSearchIconOnGotFocus = False
        Me.txt92.Size = New System.Drawing.Size(241, 14)
        Me.txt92.String = ""
        Me.txt92.SuppressZeros = False
        Me.txt92.TabIndex = 161
        Me.txt92.TabOrder = 15
        Me.txt92.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt92.ToPane = 1
        Me.txt92.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt92.Value = ""
        Me.txt92.WithEvents = False
        '
        'lbl93
        '
        Me.lbl93.AffectsFormMode = True
        Me.lbl93.Caption = "CEP"
        Me.lbl93.Description = ""
        Me.lbl93.DisplayDesc = False
        Me.lbl93.FontSize = -1
        Me.lbl93.FromPane = 0
        Me.lbl93.Image = Nothing
        Me.lbl93.LinkTo = "txt93"
        Me.lbl93.Location = New System.Drawing.Point(461, 108)
        Me.lbl93.Name = "lbl93"
        Me.lbl93.RightJustified = False
        Me.lbl93.Size = New System.Drawing.Size(124, 14)
        Me.lbl93.TabIndex = 164
        Me.lbl93.Text = "CEP"
        Me.lbl93.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl93.ToPane = 0
        Me.lbl93.WithEvents = False
        '
        'txt93
        '
        Me.txt93.Active = False
        Me.txt93.AffectsFormMode = True
        Me.txt93.BackColor = -1
        Me.txt93.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt93.DataSourceTableName = Nothing
        Me.txt93.DataSourceUID = Nothing
        Me.txt93.Description = ""
        Me.txt93.DisplayDesc = False
        Me.txt93.FontSize = -1
        Me.txt93.FromPane = 0
        Me.txt93.LenDataSource = 8
        Me.txt93.LinkTo = "lbl93"
        Me.txt93.Location = New System.Drawing.Point(591, 108)
        Me.txt93.Multiline = True
        Me.txt93.Name = "txt93"
        Me.txt93.QuebraAutomaticaLinha = False
        Me.txt93.RightJustified = False
        Me.txt93.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt93.ShowSearchIconOnGotFocus = False
        Me.txt93.Size = New System.Drawing.Size(55, 14)
        Me.txt93.String = ""
        Me.txt93.SuppressZeros = False
        Me.txt93.TabIndex = 163
        Me.txt93.TabOrder = 13
        Me.txt93.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt93.ToPane = 1
        Me.txt93.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt93.Value = ""
        Me.txt93.WithEvents = False
        '
        'lbl94
        '
        Me.lbl94.AffectsFormMode = True
        Me.lbl94.Caption = "UF"
        Me.lbl94.Description = ""
        Me.lbl94.DisplayDesc = False
        Me.lbl94.FontSize = -1
        Me.lbl94.FromPane = 0
        Me.lbl94.Image = Nothing
        Me.lbl94.LinkTo = "txt94"
        Me.lbl94.Location = New System.Drawing.Point(461, 148)
        Me.lbl94.Name = "lbl94"
        Me.lbl94.RightJustified = False
        Me.lbl94.Size = New System.Drawing.Size(124, 14)
        Me.lbl94.TabIndex = 166
        Me.lbl94.Text = "UF"
        Me.lbl94.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl94.ToPane = 0
        Me.lbl94.WithEvents = False
        '
        'txt94
        '
        Me.txt94.Active = False
        Me.txt94.AffectsFormMode = True
        Me.txt94.BackColor = -1
        Me.txt94.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt94.DataSourceTableName = Nothing
        Me.txt94.DataSourceUID = Nothing
        Me.txt94.Description = ""
        Me.txt94.DisplayDesc = False
        Me.txt94.Enabled = False
        Me.txt94.FontSize = -1
        Me.txt94.FromPane = 0
        Me.txt94.LenDataSource = 2
        Me.txt94.LinkTo = "lbl94"
        Me.txt94.Location = New System.Drawing.Point(591, 148)
        Me.txt94.Multiline = True
        Me.txt94.Name = "txt94"
        Me.txt94.QuebraAutomaticaLinha = False
        Me.txt94.RightJustified = False
        Me.txt94.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt94.ShowSearchIconOnGotFocus = False
        Me.txt94.Size = New System.Drawing.Size(50, 14)
        Me.txt94.String = ""
        Me.txt94.SuppressZeros = False
        Me.txt94.TabIndex = 165
        Me.txt94.TabOrder = 16
        Me.txt94.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt94.ToPane = 1
        Me.txt94.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt94.Value = ""
        Me.txt94.WithEvents = False
        '
        'lbl95
        '
        Me.lbl95.AffectsFormMode = True
        Me.lbl95.Caption = "Código do país (BACEN)"
        Me.lbl95.Description = ""
        Me.lbl95.DisplayDesc = False
        Me.lbl95.FontSize = -1
        Me.lbl95.FromPane = 0
        Me.lbl95.Image = Nothing
        Me.lbl95.LinkTo = "txt95"
        Me.lbl95.Location = New System.Drawing.Point(652, 148)
        Me.lbl95.Name = "lbl95"
        Me.lbl95.RightJustified = False
        Me.lbl95.Size = New System.Drawing.Size(124, 14)
        Me.lbl95.TabIndex = 168
        Me.lbl95.Text = "Código do país (BACEN)"
        Me.lbl95.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl95.ToPane = 0
        Me.lbl95.WithEvents = False
        '
        'txt95
        '
        Me.txt95.Active = False
        Me.txt95.AffectsFormMode = True
        Me.txt95.BackColor = -1
        Me.txt95.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt95.DataSourceTableName = Nothing
        Me.txt95.DataSourceUID = Nothing
        Me.txt95.Description = ""
        Me.txt95.DisplayDesc = False
        Me.txt95.Enabled = False
        Me.txt95.FontSize = -1
        Me.txt95.FromPane = 0
        Me.txt95.LenDataSource = 4
        Me.txt95.LinkTo = "lbl95"
        Me.txt95.Location = New System.Drawing.Point(782, 148)
        Me.txt95.Multiline = True
        Me.txt95.Name = "txt95"
        Me.txt95.QuebraAutomaticaLinha = False
        Me.txt95.RightJustified = False
        Me.txt95.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt95.ShowSearchIconOnGotFocus = False
        Me.txt95.Size = New System.Drawing.Size(50, 14)
        Me.txt95.String = ""
        Me.txt95.SuppressZeros = False
        Me.txt95.TabIndex = 167
        Me.txt95.TabOrder = 17
        Me.txt95.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt95.ToPane = 1
        Me.txt95.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt95.Value = ""
        Me.txt95.WithEvents = False
        '
        'lbl96
        '
        Me.lbl96.AffectsFormMode = True
        Me.lbl96.Caption = "Nome do país"
        Me.lbl96.Description = ""
        Me.lbl96.DisplayDesc = False
        Me.lbl96.FontSize = -1
        Me.lbl96.FromPane = 0
        Me.lbl96.Image = Nothing
        Me.lbl96.LinkTo = "txt96"
        Me.lbl96.Location = New System.Drawing.Point(461, 168)
        Me.lbl96.Name = "lbl96"
        Me.lbl96.RightJustified = False
        Me.lbl96.Size = New System.Drawing.Size(124, 14)
        Me.lbl96.TabIndex = 170
        Me.lbl96.Text = "Nome do país"
        Me.lbl96.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl96.ToPane = 0
        Me.lbl96.WithEvents = False
        '
        'txt96
        '
        Me.txt96.Active = False
        Me.txt96.AffectsFormMode = True
        Me.txt96.BackColor = -1
        Me.txt96.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt96.DataSourceTableName = Nothing
        Me.txt96.DataSourceUID = Nothing
        Me.txt96.Description = ""
        Me.txt96.DisplayDesc = False
        Me.txt96.Enabled = False
        Me.txt96.FontSize = -1
        Me.txt96.FromPane = 0
        Me.txt96.LenDataSource = 60
        Me.txt96.LinkTo = "lbl96"
        Me.txt96.Location = New System.Drawing.Point(591, 168)
        Me.txt96.Multiline = True
        Me.txt96.Name = "txt96"
        Me.txt96.QuebraAutomaticaLinha = False
        Me.txt96.RightJustified = False
        Me.txt96.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt96.ShowSearchIconOnGotFocus = False
        Me.txt96.Size = New System.Drawing.Size(241, 14)
        Me.txt96.String = ""
        Me.txt96.SuppressZeros = False
        Me.txt96.TabIndex = 169
        Me.txt96.TabOrder = 18
        Me.txt96.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt96.ToPane = 1
        Me.txt96.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt96.Value = ""
        Me.txt96.WithEvents = False
        '
        'tabPNEx
        '
        Me.tabPNEx.Controls.Add(Me.btnLExp)
        Me.tabPNEx.Controls.Add(Me.btnEndExp)
        Me.tabPNEx.Controls.Add(Me.lblPNE)
        Me.tabPNEx.Controls.Add(Me.txtPNE)
        Me.tabPNEx.Controls.Add(Me.btnMEXP)
        Me.tabPNEx.Controls.Add(Me.lbl126)
        Me.tabPNEx.Controls.Add(Me.txt126)
        Me.tabPNEx.Controls.Add(Me.lbl127)
        Me.tabPNEx.Controls.Add(Me.txt127)
        Me.tabPNEx.Controls.Add(Me.lbl128)
        Me.tabPNEx.Controls.Add(Me.txt128)
        Me.tabPNEx.Controls.Add(Me.lbl129)
        Me.tabPNEx.Controls.Add(Me.txt129)
        Me.tabPNEx.Controls.Add(Me.lbl130)
        Me.tabPNEx.Controls.Add(Me.txt130)
        Me.tabPNEx.Controls.Add(Me.lbl140)
        Me.tabPNEx.Controls.Add(Me.txt140)
        Me.tabPNEx.Controls.Add(Me.lbl141)
        Me.tabPNEx.Controls.Add(Me.txt141)
        Me.tabPNEx.Controls.Add(Me.lbl142)
        Me.tabPNEx.Controls.Add(Me.txt142)
        Me.tabPNEx.Controls.Add(Me.lbl143)
        Me.tabPNEx.Controls.Add(Me.txt143)
        Me.tabPNEx.Controls.Add(Me.lbl144)
        Me.tabPNEx.Controls.Add(Me.txt144)
        Me.tabPNEx.Controls.Add(Me.lbl120)
        Me.tabPNEx.Controls.Add(Me.txt120)
        Me.tabPNEx.Controls.Add(Me.lbl121)
        Me.tabPNEx.Controls.Add(Me.txt121)
        Me.tabPNEx.Controls.Add(Me.lbl122)
        Me.tabPNEx.Controls.Add(Me.txt122)
        Me.tabPNEx.Controls.Add(Me.lbl123)
        Me.tabPNEx.Controls.Add(Me.txt123)
        Me.tabPNEx.Controls.Add(Me.lbl124)
        Me.tabPNEx.Controls.Add(Me.txt124)
        Me.tabPNEx.Controls.Add(Me.lbl125)
        Me.tabPNEx.Controls.Add(Me.txt125)
        Me.tabPNEx.Controls.Add(Me.lblExp)
        Me.tabPNEx.Controls.Add(Me.txtExp)
        Me.tabPNEx.Location = New System.Drawing.Point(4, 22)
        Me.tabPNEx.Name = "tabPNEx"
        Me.tabPNEx.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPNEx.Size = New System.Drawing.Size(848, 224)
        Me.tabPNEx.TabIndex = 2
        Me.tabPNEx.Text = "Expedidor"
        Me.tabPNEx.UseVisualStyleBackColor = True
        '
        'btnLExp
        '
        Me.btnLExp.AffectsFormMode = True
        Me.btnLExp.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnLExp.Caption = "Seleciona endereço PN"
        Me.btnLExp.ChooseFromListUID = ""
        Me.btnLExp.Description = ""
        Me.btnLExp.DisplayDesc = False
        Me.btnLExp.FontSize = -1
        Me.btnLExp.FromPane = 0
        Me.btnLExp.Image = ""
        Me.btnLExp.LinkTo = ""
        Me.btnLExp.Location = New System.Drawing.Point(591, 6)
        Me.btnLExp.Name = "btnLExp"
        Me.btnLExp.RightJustified = False
        Me.btnLExp.Size = New System.Drawing.Size(133, 16)
        Me.btnLExp.TabIndex = 184
        Me.btnLExp.Text = "Seleciona endereço PN"
        Me.btnLExp.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnLExp.ToPane = 0
        Me.btnLExp.UseVisualStyleBackColor = True
        Me.btnLExp.WithEvents = True
        '
        'btnEndExp
        '
        Me.btnEndExp.AffectsFormMode = True
        Me.btnEndExp.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEndExp.Caption = "Copiar PN e Endereço da NF"
        Me.btnEndExp.ChooseFromListUID = ""
        Me.btnEndExp.Description = ""
        Me.btnEndExp.DisplayDesc = False
        Me.btnEndExp.FontSize = -1
        Me.btnEndExp.FromPane = 0
        Me.btnEndExp.Image = ""
        Me.btnEndExp.LinkTo = ""
        Me.btnEndExp.Location = New System.Drawing.Point(288, 28)
        Me.btnEndExp.Name = "btnEndExp"
        Me.btnEndExp.RightJustified = False
        Me.btnEndExp.Size = New System.Drawing.Size(155, 16)
        Me.btnEndExp.TabIndex = 176
        Me.btnEndExp.Text = "Copiar PN e Endereço da NF"
        Me.btnEndExp.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnEndExp.ToPane = 0
        Me.btnEndExp.UseVisualStyleBackColor = True
        Me.btnEndExp.WithEvents = True
        '
        'lblPNE
        '
        Me.lblPNE.AffectsFormMode = True
        Me.lblPNE.Caption = "Parceiro de negócio"
        Me.lblPNE.Description = ""
        Me.lblPNE.DisplayDesc = False
        Me.lblPNE.FontSize = -1
        Me.lblPNE.FromPane = 0
        Me.lblPNE.Image = Nothing
        Me.lblPNE.LinkTo = "txtPNE"
        Me.lblPNE.Location = New System.Drawing.Point(7, 28)
        Me.lblPNE.Name = "lblPNE"
        Me.lblPNE.RightJustified = False
        Me.lblPNE.Size = New System.Drawing.Size(133, 14)
        Me.lblPNE.TabIndex = 175
        Me.lblPNE.Text = "Parceiro de negócio"
        Me.lblPNE.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblPNE.ToPane = 0
        Me.lblPNE.WithEvents = False
        '
        'txtPNE
        '
        Me.txtPNE.Active = False
        Me.txtPNE.AffectsFormMode = True
        Me.txtPNE.BackColor = -1
        Me.txtPNE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPNE.DataSourceTableName = Nothing
        Me.txtPNE.DataSourceUID = Nothing
        Me.txtPNE.Description = ""
        Me.txtPNE.DisplayDesc = False
        Me.txtPNE.FontSize = -1
        Me.txtPNE.FromPane = 0
        Me.txtPNE.LenDataSource = 30
        Me.txtPNE.LinkTo = "lblPNE"
        Me.txtPNE.Location = New System.Drawing.Point(145, 28)
        Me.txtPNE.Multiline = True
        Me.txtPNE.Name = "txtPNE"
        Me.txtPNE.QuebraAutomaticaLinha = False
        Me.txtPNE.RightJustified = False
        Me.txtPNE.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPNE.ShowSearchIconOnGotFocus = False
        Me.txtPNE.Size = New System.Drawing.Size(137, 14)
        Me.txtPNE.String = ""
        Me.txtPNE.SuppressZeros = False
        Me.txtPNE.TabIndex = 174
        Me.txtPNE.TabOrder = 1
        Me.txtPNE.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtPNE.ToPane = 1
        Me.txtPNE.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtPNE.Value = ""
        Me.txtPNE.WithEvents = False
        '
        'btnMEXP
        '
        Me.btnMEXP.AffectsFormMode = True
        Me.btnMEXP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMEXP.Caption = "?"
        Me.btnMEXP.ChooseFromListUID = ""
        Me.btnMEXP.Description = ""
        Me.btnMEXP.DisplayDesc = False
        Me.btnMEXP.FontSize = -1
        Me.btnMEXP.FromPane = 0
        Me.btnMEXP.Image = ""
        Me.btnMEXP.LinkTo = ""
        Me.btnMEXP.Location = New System.Drawing.Point(806, 106)
        Me.btnMEXP.Name = "btnMEXP"
        Me.btnMEXP.RightJustified = False
        Me.btnMEXP.Size = New System.Drawing.Size(26, 16)
        Me.btnMEXP.TabIndex = 173
        Me.btnMEXP.Text = "?"
        Me.btnMEXP.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnMEXP.ToPane = 0
        Me.btnMEXP.UseVisualStyleBackColor = True
        Me.btnMEXP.WithEvents = True
        '
        'lbl126
        '
        Me.lbl126.AffectsFormMode = True
        Me.lbl126.Caption = "Logradouro"
        Me.lbl126.Description = ""
        Me.lbl126.DisplayDesc = False
        Me.lbl126.FontSize = -1
        Me.lbl126.FromPane = 0
        Me.lbl126.Image = Nothing
        Me.lbl126.LinkTo = "txt126"
        Me.lbl126.Location = New System.Drawing.Point(461, 28)
        Me.lbl126.Name = "lbl126"
        Me.lbl126.RightJustified = False
        Me.lbl126.Size = New System.Drawing.Size(124, 14)
        Me.lbl126.TabIndex = 154
        Me.lbl126.Text = "Logradouro"
        Me.lbl126.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl126.ToPane = 0
        Me.lbl126.WithEvents = False
        '
        'txt126
        '
        Me.txt126.Active = False
        Me.txt126.AffectsFormMode = True
        Me.txt126.BackColor = -1
        Me.txt126.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt126.DataSourceTableName = Nothing
        Me.txt126.DataSourceUID = Nothing
        Me.txt126.Description = ""
        Me.txt126.DisplayDesc = False
        Me.txt126.FontSize = -1
        Me.txt126.FromPane = 0
        Me.txt126.LenDataSource = 254
        Me.txt126.LinkTo = "lbl126"
        Me.txt126.Location = New System.Drawing.Point(591, 28)
        Me.txt126.Multiline = True
        Me.txt126.Name = "txt126"
        Me.txt126.QuebraAutomaticaLinha = False
        Me.txt126.RightJustified = False
        Me.txt126.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt126.ShowSearchIconOnGotFocus = False
        Me.txt126.Size = New System.Drawing.Size(241, 14)
        Me.txt126.String = ""
        Me.txt126.SuppressZeros = False
        Me.txt126.TabIndex = 153
        Me.txt126.TabOrder = 8
        Me.txt126.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt126.ToPane = 1
        Me.txt126.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt126.Value = ""
        Me.txt126.WithEvents = False
        '
        'lbl127
        '
        Me.lbl127.AffectsFormMode = True
        Me.lbl127.Caption = "Número"
        Me.lbl127.Description = ""
        Me.lbl127.DisplayDesc = False
        Me.lbl127.FontSize = -1
        Me.lbl127.FromPane = 0
        Me.lbl127.Image = Nothing
        Me.lbl127.LinkTo = "txt127"
        Me.lbl127.Location = New System.Drawing.Point(461, 48)
        Me.lbl127.Name = "lbl127"
        Me.lbl127.RightJustified = False
        Me.lbl127.Size = New System.Drawing.Size(124, 14)
        Me.lbl127.TabIndex = 156
        Me.lbl127.Text = "Número"
        Me.lbl127.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl127.ToPane = 0
        Me.lbl127.WithEvents = False
        '
        'txt127
        '
        Me.txt127.Active = False
        Me.txt127.AffectsFormMode = True
        Me.txt127.BackColor = -1
        Me.txt127.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt127.DataSourceTableName = Nothing
        Me.txt127.DataSourceUID = Nothing
        Me.txt127.Description = ""
        Me.txt127.DisplayDesc = False
        Me.txt127.FontSize = -1
        Me.txt127.FromPane = 0
        Me.txt127.LenDataSource = 60
        Me.txt127.LinkTo = "lbl127"
        Me.txt127.Location = New System.Drawing.Point(591, 48)
        Me.txt127.Multiline = True
        Me.txt127.Name = "txt127"
        Me.txt127.QuebraAutomaticaLinha = False
        Me.txt127.RightJustified = False
        Me.txt127.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt127.ShowSearchIconOnGotFocus = False
        Me.txt127.Size = New System.Drawing.Size(60, 14)
        Me.txt127.String = ""
        Me.txt127.SuppressZeros = False
        Me.txt127.TabIndex = 155
        Me.txt127.TabOrder = 9
        Me.txt127.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt127.ToPane = 1
        Me.txt127.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt127.Value = ""
        Me.txt127.WithEvents = False
        '
        'lbl128
        '
        Me.lbl128.AffectsFormMode = True
        Me.lbl128.Caption = "Complemento"
        Me.lbl128.Description = ""
        Me.lbl128.DisplayDesc = False
        Me.lbl128.FontSize = -1
        Me.lbl128.FromPane = 0
        Me.lbl128.Image = Nothing
        Me.lbl128.LinkTo = "txt128"
        Me.lbl128.Location = New System.Drawing.Point(461, 68)
        Me.lbl128.Name = "lbl128"
        Me.lbl128.RightJustified = False
        Me.lbl128.Size = New System.Drawing.Size(124, 14)
        Me.lbl128.TabIndex = 158
        Me.lbl128.Text = "Complemento"
        Me.lbl128.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl128.ToPane = 0
        Me.lbl128.WithEvents = False
        '
        'txt128
        '
        Me.txt128.Active = False
        Me.txt128.AffectsFormMode = True
        Me.txt128.BackColor = -1
        Me.txt128.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt128.DataSourceTableName = Nothing
        Me.txt128.DataSourceUID = Nothing
        Me.txt128.Description = ""
        Me.txt128.DisplayDesc = False
        Me.txt128.FontSize = -1
        Me.txt128.FromPane = 0
        Me.txt128.LenDataSource = 60
        Me.txt128.LinkTo = "lbl128"
        Me.txt128.Location = New System.Drawing.Point(591, 68)
        Me.txt128.Multiline = True
        Me.txt128.Name = "txt128"
        Me.txt128.QuebraAutomaticaLinha = False
        Me.txt128.RightJustified = False
        Me.txt128.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt128.ShowSearchIconOnGotFocus = False
        Me.txt128.Size = New System.Drawing.Size(137, 14)
        Me.txt128.String = ""
        Me.txt128.SuppressZeros = False
        Me.txt128.TabIndex = 157
        Me.txt128.TabOrder = 10
        Me.txt128.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt128.ToPane = 1
        Me.txt128.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt128.Value = ""
        Me.txt128.WithEvents = False
        '
        'lbl129
        '
        Me.lbl129.AffectsFormMode = True
        Me.lbl129.Caption = "Bairro"
        Me.lbl129.Description = ""
        Me.lbl129.DisplayDesc = False
        Me.lbl129.FontSize = -1
        Me.lbl129.FromPane = 0
        Me.lbl129.Image = Nothing
        Me.lbl129.LinkTo = "txt129"
        Me.lbl129.Location = New System.Drawing.Point(461, 88)
        Me.lbl129.Name = "lbl129"
        Me.lbl129.RightJustified = False
        Me.lbl129.Size = New System.Drawing.Size(124, 14)
        Me.lbl129.TabIndex = 160
        Me.lbl129.Text = "Bairro"
        Me.lbl129.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl129.ToPane = 0
        Me.lbl129.WithEvents = False
        '
        'txt129
        '
        Me.txt129.Active = False
        Me.txt129.AffectsFormMode = True
        Me.txt129.BackColor = -1
        Me.txt129.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt129.DataSourceTableName = Nothing
        Me.txt129.DataSourceUID = Nothing
        Me.txt129.Description = ""
        Me.txt129.DisplayDesc = False
        Me.txt129.FontSize = -1
        Me.txt129.FromPane = 0
        Me.txt129.LenDataSource = 60
        Me.txt129.LinkTo = "lbl129"
        Me.txt129.Location = New System.Drawing.Point(591, 88)
        Me.txt129.Multiline = True
        Me.txt129.Name = "txt129"
        Me.txt129.QuebraAutomaticaLinha = False
        Me.txt129.RightJustified = False
        Me.txt129.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt129.ShowSearchIconOnGotFocus = False
        Me.txt129.Size = New System.Drawing.Size(241, 14)
        Me.txt129.String = ""
        Me.txt129.SuppressZeros = False
        Me.txt129.TabIndex = 159
        Me.txt129.TabOrder = 11
        Me.txt129.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt129.ToPane = 1
        Me.txt129.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt129.Value = ""
        Me.txt129.WithEvents = False
        '
        'lbl130
        '
        Me.lbl130.AffectsFormMode = True
        Me.lbl130.Caption = "Município (IBGE)"
        Me.lbl130.Description = ""
        Me.lbl130.DisplayDesc = False
        Me.lbl130.FontSize = -1
        Me.lbl130.FromPane = 0
        Me.lbl130.Image = Nothing
        Me.lbl130.LinkTo = "txt130"
        Me.lbl130.Location = New System.Drawing.Point(651, 108)
        Me.lbl130.Name = "lbl130"
        Me.lbl130.RightJustified = False
        Me.lbl130.Size = New System.Drawing.Size(88, 14)
        Me.lbl130.TabIndex = 162
        Me.lbl130.Text = "Município (IBGE)"
        Me.lbl130.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl130.ToPane = 0
        Me.lbl130.WithEvents = False
        '
        'txt130
        '
        Me.txt130.Active = False
        Me.txt130.AffectsFormMode = True
        Me.txt130.BackColor = -1
        Me.txt130.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt130.DataSourceTableName = Nothing
        Me.txt130.DataSourceUID = Nothing
        Me.txt130.Description = ""
        Me.txt130.DisplayDesc = False
        Me.txt130.Enabled = False
        Me.txt130.FontSize = -1
        Me.txt130.FromPane = 0
        Me.txt130.LenDataSource = 7
        Me.txt130.LinkTo = "lbl130"
        Me.txt130.Location = New System.Drawing.Point(746, 108)
        Me.txt130.Multiline = True
        Me.txt130.Name = "txt130"
        Me.txt130.QuebraAutomaticaLinha = False
        Me.txt130.RightJustified = False
        Me.txt130.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt130.ShowSearchIconOnGotFocus = False
        Me.txt130.Size = New System.Drawing.Size(55, 14)
        Me.txt130.String = ""
        Me.txt130.SuppressZeros = False
        Me.txt130.TabIndex = 161
        Me.txt130.TabOrder = 13
        Me.txt130.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt130.ToPane = 1
        Me.txt130.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt130.Value = ""
        Me.txt130.WithEvents = False
        '
        'lbl140
        '
        Me.lbl140.AffectsFormMode = True
        Me.lbl140.Caption = "Nome do município"
        Me.lbl140.Description = ""
        Me.lbl140.DisplayDesc = False
        Me.lbl140.FontSize = -1
        Me.lbl140.FromPane = 0
        Me.lbl140.Image = Nothing
        Me.lbl140.LinkTo = "txt140"
        Me.lbl140.Location = New System.Drawing.Point(461, 128)
        Me.lbl140.Name = "lbl140"
        Me.lbl140.RightJustified = False
        Me.lbl140.Size = New System.Drawing.Size(124, 14)
        Me.lbl140.TabIndex = 164
        Me.lbl140.Text = "Nome do município"
        Me.lbl140.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl140.ToPane = 0
        Me.lbl140.WithEvents = False
        '
        'txt140
        '
        Me.txt140.Active = False
        Me.txt140.AffectsFormMode = True
        Me.txt140.BackColor = -1
        Me.txt140.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt140.DataSourceTableName = Nothing
        Me.txt140.DataSourceUID = Nothing
        Me.txt140.Description = ""
        Me.txt140.DisplayDesc = False
        Me.txt140.Enabled = False
        Me.txt140.FontSize = -1
        Me.txt140.FromPane = 0
        Me.txt140.LenDataSource = 60
        Me.txt140.LinkTo = "lbl140"
        Me.txt140.Location = New System.Drawing.Point(591, 128)
        Me.txt140.Multiline = True
        Me.txt140.Name = "txt140"
        Me.txt140.QuebraAutomaticaLinha = False
        Me.txt140.RightJustified = False
        Me.txt140.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt140.ShowSearchIconOnGotFocus = False
        Me.txt140.Size = New System.Drawing.Size(241, 14)
        Me.txt140.String = ""
        Me.txt140.SuppressZeros = False
        Me.txt140.TabIndex = 163
        Me.txt140.TabOrder = 14
        Me.txt140.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt140.ToPane = 1
        Me.txt140.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt140.Value = ""
        Me.txt140.WithEvents = False
        '
        'lbl141
        '
        Me.lbl141.AffectsFormMode = True
        Me.lbl141.Caption = "CEP"
        Me.lbl141.Description = ""
        Me.lbl141.DisplayDesc = False
        Me.lbl141.FontSize = -1
        Me.lbl141.FromPane = 0
        Me.lbl141.Image = Nothing
        Me.lbl141.LinkTo = "txt141"
        Me.lbl141.Location = New System.Drawing.Point(461, 108)
        Me.lbl141.Name = "lbl141"
        Me.lbl141.RightJustified = False
        Me.lbl141.Size = New System.Drawing.Size(124, 14)
        Me.lbl141.TabIndex = 166
        Me.lbl141.Text = "CEP"
        Me.lbl141.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl141.ToPane = 0
        Me.lbl141.WithEvents = False
        '
        'txt141
        '
        Me.txt141.Active = False
        Me.txt141.AffectsFormMode = True
        Me.txt141.BackColor = -1
        Me.txt141.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt141.DataSourceTableName = Nothing
        Me.txt141.DataSourceUID = Nothing
        Me.txt141.Description = ""
        Me.txt141.DisplayDesc = False
        Me.txt141.FontSize = -1
        Me.txt141.FromPane = 0
        Me.txt141.LenDataSource = 8
        Me.txt141.LinkTo = "lbl141"
        Me.txt141.Location = New System.Drawing.Point(591, 108)
        Me.txt141.Multiline = True
        Me.txt141.Name = "txt141"
        Me.txt141.QuebraAutomaticaLinha = False
        Me.txt141.RightJustified = False
        Me.txt141.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt141.ShowSearchIconOnGotFocus = False
        Me.txt141.Size = New System.Drawing.Size(55, 14)
        Me.txt141.String = ""
        Me.txt141.SuppressZeros = False
        Me.txt141.TabIndex = 165
        Me.txt141.TabOrder = 12
        Me.txt141.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt141.ToPane = 1
        Me.txt141.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
    End Sub

End Class
End Namespace
