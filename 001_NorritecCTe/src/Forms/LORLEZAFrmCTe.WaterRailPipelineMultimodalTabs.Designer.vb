Imports B1.Forms
Imports SAPbouiCOM

Namespace Forms

    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter

        Private Sub InitializeComponentPart9()
            '
            'lblDetCont
            '
            Me.lblDetCont.TabIndex = 180
            Me.lblDetCont.Text = "Detalhes dos Contêineres"
            Me.lblDetCont.TextStyle = SAPbouiCOM.BoTextStyle.bts_Underline
            Me.lblDetCont.ToPane = 0
            Me.lblDetCont.WithEvents = False
            '
            'lbl500
            '
            Me.lbl500.AffectsFormMode = True
            Me.lbl500.Caption = "Valor BC do AFRMM"
            Me.lbl500.Description = ""
            Me.lbl500.DisplayDesc = False
            Me.lbl500.FontSize = -1
            Me.lbl500.FromPane = 0
            Me.lbl500.Image = Nothing
            Me.lbl500.LinkTo = "txt500"
            Me.lbl500.Location = New System.Drawing.Point(8, 12)
            Me.lbl500.Name = "lbl500"
            Me.lbl500.RightJustified = False
            Me.lbl500.Size = New System.Drawing.Size(160, 14)
            Me.lbl500.TabIndex = 152
            Me.lbl500.Text = "Valor BC do AFRMM"
            Me.lbl500.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl500.ToPane = 0
            Me.lbl500.WithEvents = False
            '
            'txt500
            '
            Me.txt500.Active = False
            Me.txt500.AffectsFormMode = True
            Me.txt500.BackColor = -1
            Me.txt500.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt500.DataSourceTableName = Nothing
            Me.txt500.DataSourceUID = Nothing
            Me.txt500.Description = ""
            Me.txt500.DisplayDesc = False
            Me.txt500.FontSize = -1
            Me.txt500.FromPane = 0
            Me.txt500.LenDataSource = 53
            Me.txt500.LinkTo = "lbl500"
            Me.txt500.Location = New System.Drawing.Point(183, 12)
            Me.txt500.Multiline = True
            Me.txt500.Name = "txt500"
            Me.txt500.QuebraAutomaticaLinha = False
            Me.txt500.RightJustified = False
            Me.txt500.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt500.ShowSearchIconOnGotFocus = False
            Me.txt500.Size = New System.Drawing.Size(101, 14)
            Me.txt500.String = ""
            Me.txt500.SuppressZeros = False
            Me.txt500.TabIndex = 153
            Me.txt500.TabOrder = 0
            Me.txt500.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt500.ToPane = 1
            Me.txt500.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
            Me.txt500.Value = ""
            Me.txt500.WithEvents = False
            '
            'lbl501
            '
            Me.lbl501.AffectsFormMode = True
            Me.lbl501.Caption = "Valor do AFRMM"
            Me.lbl501.Description = ""
            Me.lbl501.DisplayDesc = False
            Me.lbl501.FontSize = -1
            Me.lbl501.FromPane = 0
            Me.lbl501.Image = Nothing
            Me.lbl501.LinkTo = "txt501"
            Me.lbl501.Location = New System.Drawing.Point(8, 32)
            Me.lbl501.Name = "lbl501"
            Me.lbl501.RightJustified = False
            Me.lbl501.Size = New System.Drawing.Size(160, 14)
            Me.lbl501.TabIndex = 154
            Me.lbl501.Text = "Valor do AFRMM"
            Me.lbl501.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl501.ToPane = 0
            Me.lbl501.WithEvents = False
            '
            'txt501
            '
            Me.txt501.Active = False
            Me.txt501.AffectsFormMode = True
            Me.txt501.BackColor = -1
            Me.txt501.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt501.DataSourceTableName = Nothing
            Me.txt501.DataSourceUID = Nothing
            Me.txt501.Description = ""
            Me.txt501.DisplayDesc = False
            Me.txt501.FontSize = -1
            Me.txt501.FromPane = 0
            Me.txt501.LenDataSource = 53
            Me.txt501.LinkTo = "lbl501"
            Me.txt501.Location = New System.Drawing.Point(183, 32)
            Me.txt501.Multiline = True
            Me.txt501.Name = "txt501"
            Me.txt501.QuebraAutomaticaLinha = False
            Me.txt501.RightJustified = False
            Me.txt501.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt501.ShowSearchIconOnGotFocus = False
            Me.txt501.Size = New System.Drawing.Size(101, 14)
            Me.txt501.String = ""
            Me.txt501.SuppressZeros = False
            Me.txt501.TabIndex = 155
            Me.txt501.TabOrder = 1
            Me.txt501.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt501.ToPane = 1
            Me.txt501.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
            Me.txt501.Value = ""
            Me.txt501.WithEvents = False
            '
            'lbl504
            '
            Me.lbl504.AffectsFormMode = True
            Me.lbl504.Caption = "Identificação do Navio "
            Me.lbl504.Description = ""
            Me.lbl504.DisplayDesc = False
            Me.lbl504.FontSize = -1
            Me.lbl504.FromPane = 0
            Me.lbl504.Image = Nothing
            Me.lbl504.LinkTo = "txt504"
            Me.lbl504.Location = New System.Drawing.Point(8, 52)
            Me.lbl504.Name = "lbl504"
            Me.lbl504.RightJustified = False
            Me.lbl504.Size = New System.Drawing.Size(160, 14)
            Me.lbl504.TabIndex = 160
            Me.lbl504.Text = "Identificação do Navio "
            Me.lbl504.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl504.ToPane = 0
            Me.lbl504.WithEvents = False
            '
            'txt504
            '
            Me.txt504.Active = False
            Me.txt504.AffectsFormMode = True
            Me.txt504.BackColor = -1
            Me.txt504.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt504.DataSourceTableName = Nothing
            Me.txt504.DataSourceUID = Nothing
            Me.txt504.Description = ""
            Me.txt504.DisplayDesc = False
            Me.txt504.FontSize = -1
            Me.txt504.FromPane = 0
            Me.txt504.LenDataSource = 60
            Me.txt504.LinkTo = "lbl504"
            Me.txt504.Location = New System.Drawing.Point(183, 52)
            Me.txt504.Multiline = True
            Me.txt504.Name = "txt504"
            Me.txt504.QuebraAutomaticaLinha = False
            Me.txt504.RightJustified = False
            Me.txt504.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt504.ShowSearchIconOnGotFocus = False
            Me.txt504.Size = New System.Drawing.Size(228, 14)
            Me.txt504.String = ""
            Me.txt504.SuppressZeros = False
            Me.txt504.TabIndex = 161
            Me.txt504.TabOrder = 4
            Me.txt504.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt504.ToPane = 1
            Me.txt504.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt504.Value = ""
            Me.txt504.WithEvents = False
            '
            'lbl505
            '
            Me.lbl505.AffectsFormMode = True
            Me.lbl505.Caption = "Número da Viagem"
            Me.lbl505.Description = ""
            Me.lbl505.DisplayDesc = False
            Me.lbl505.FontSize = -1
            Me.lbl505.FromPane = 0
            Me.lbl505.Image = Nothing
            Me.lbl505.LinkTo = "txt505"
            Me.lbl505.Location = New System.Drawing.Point(8, 72)
            Me.lbl505.Name = "lbl505"
            Me.lbl505.RightJustified = False
            Me.lbl505.Size = New System.Drawing.Size(160, 14)
            Me.lbl505.TabIndex = 163
            Me.lbl505.Text = "Número da Viagem"
            Me.lbl505.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.lbl505.ToPane = 0
            Me.lbl505.WithEvents = False
            '
            'txt505
            '
            Me.txt505.Active = False
            Me.txt505.AffectsFormMode = True
            Me.txt505.BackColor = -1
            Me.txt505.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt505.DataSourceTableName = Nothing
            Me.txt505.DataSourceUID = Nothing
            Me.txt505.Description = ""
            Me.txt505.DisplayDesc = False
            Me.txt505.FontSize = -1
            Me.txt505.FromPane = 0
            Me.txt505.LenDataSource = 10
            Me.txt505.LinkTo = "lbl505"
            Me.txt505.Location = New System.Drawing.Point(183, 72)
            Me.txt505.Multiline = True
            Me.txt505.Name = "txt505"
            Me.txt505.QuebraAutomaticaLinha = False
            Me.txt505.RightJustified = False
            Me.txt505.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt505.ShowSearchIconOnGotFocus = False
            Me.txt505.Size = New System.Drawing.Size(101, 14)
            Me.txt505.String = ""
            Me.txt505.SuppressZeros = False
            Me.txt505.TabIndex = 162
            Me.txt505.TabOrder = 5
            Me.txt505.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt505.ToPane = 1
            Me.txt505.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
            Me.txt505.Value = ""
            Me.txt505.WithEvents = False
            '
            'lbl506
            '
            Me.lbl506.AffectsFormMode = True
            Me.lbl506.Caption = "Direção"
            Me.lbl506.Description = ""
            Me.lbl506.DisplayDesc = False
            Me.lbl506.FontSize = -1
            Me.lbl506.FromPane = 0
            Me.lbl506.Image = Nothing
            Me.lbl506.LinkTo = "txt506"
            Me.lbl506.Location = New System.Drawing.Point(8, 92)
            Me.lbl506.Name = "lbl506"
            Me.lbl506.RightJustified = False
            Me.lbl506.Size = New System.Drawing.Size(160, 14)
            Me.lbl506.TabIndex = 164
            Me.lbl506.Text = "Direção"
            Me.lbl506.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl506.ToPane = 0
            Me.lbl506.WithEvents = False
            '
            'txt506
            '
            Me.txt506.Active = False
            Me.txt506.AffectsFormMode = True
            Me.txt506.BackColor = -1
            Me.txt506.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt506.DataSourceTableName = Nothing
            Me.txt506.DataSourceUID = Nothing
            Me.txt506.Description = ""
            Me.txt506.DisplayDesc = True
            Me.txt506.FontSize = -1
            Me.txt506.FromPane = 0
            Me.txt506.LenDataSource = 1
            Me.txt506.LinkTo = "lbl506"
            Me.txt506.Location = New System.Drawing.Point(183, 92)
            Me.txt506.Multiline = True
            Me.txt506.Name = "txt506"
            Me.txt506.RightJustified = False
            Me.txt506.ShowSearchIconOnGotFocus = False
            Me.txt506.Size = New System.Drawing.Size(101, 14)
            Me.txt506.TabIndex = 165
            Me.txt506.TabOrder = 6
            Me.txt506.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt506.ToPane = 1
            Me.txt506.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt506.WithEvents = False
            '
            'lbl511
            '
            Me.lbl511.AffectsFormMode = True
            Me.lbl511.Caption = "Irin do navio"
            Me.lbl511.Description = ""
            Me.lbl511.DisplayDesc = False
            Me.lbl511.FontSize = -1
            Me.lbl511.FromPane = 0
            Me.lbl511.Image = Nothing
            Me.lbl511.LinkTo = "txt511"
            Me.lbl511.Location = New System.Drawing.Point(8, 112)
            Me.lbl511.Name = "lbl511"
            Me.lbl511.RightJustified = False
            Me.lbl511.Size = New System.Drawing.Size(160, 14)
            Me.lbl511.TabIndex = 174
            Me.lbl511.Text = "Irin do navio"
            Me.lbl511.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl511.ToPane = 0
            Me.lbl511.WithEvents = False
            '
            'txt511
            '
            Me.txt511.Active = False
            Me.txt511.AffectsFormMode = True
            Me.txt511.BackColor = -1
            Me.txt511.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt511.DataSourceTableName = Nothing
            Me.txt511.DataSourceUID = Nothing
            Me.txt511.Description = ""
            Me.txt511.DisplayDesc = False
            Me.txt511.FontSize = -1
            Me.txt511.FromPane = 0
            Me.txt511.LenDataSource = 10
            Me.txt511.LinkTo = "lbl511"
            Me.txt511.Location = New System.Drawing.Point(183, 112)
            Me.txt511.Multiline = True
            Me.txt511.Name = "txt511"
            Me.txt511.QuebraAutomaticaLinha = False
            Me.txt511.RightJustified = False
            Me.txt511.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt511.ShowSearchIconOnGotFocus = False
            Me.txt511.Size = New System.Drawing.Size(119, 14)
            Me.txt511.String = ""
            Me.txt511.SuppressZeros = False
            Me.txt511.TabIndex = 175
            Me.txt511.TabOrder = 11
            Me.txt511.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt511.ToPane = 1
            Me.txt511.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt511.Value = ""
            Me.txt511.WithEvents = False
            '
            'lblOAq
            '
            Me.lblOAq.AffectsFormMode = True
            Me.lblOAq.Caption = "Balsas (no máximo 3)"
            Me.lblOAq.Description = ""
            Me.lblOAq.DisplayDesc = False
            Me.lblOAq.FontSize = -1
            Me.lblOAq.FromPane = 0
            Me.lblOAq.Image = Nothing
            Me.lblOAq.LinkTo = ""
            Me.lblOAq.Location = New System.Drawing.Point(8, 164)
            Me.lblOAq.Name = "lblOAq"
            Me.lblOAq.RightJustified = False
            Me.lblOAq.Size = New System.Drawing.Size(403, 14)
            Me.lblOAq.TabIndex = 151
            Me.lblOAq.Text = "Balsas (no máximo 3)"
            Me.lblOAq.TextStyle = SAPbouiCOM.BoTextStyle.bts_Underline
            Me.lblOAq.ToPane = 0
            Me.lblOAq.WithEvents = False
            '
            'tabFer
            '
            Me.tabFer.Controls.Add(Me.lblODV)
            Me.tabFer.Controls.Add(Me.lblOFE)
            Me.tabFer.Controls.Add(Me.lbl550)
            Me.tabFer.Controls.Add(Me.txt550)
            Me.tabFer.Controls.Add(Me.lbl551)
            Me.tabFer.Controls.Add(Me.txt551)
            Me.tabFer.Controls.Add(Me.lbl553)
            Me.tabFer.Controls.Add(Me.txt553)
            Me.tabFer.Controls.Add(Me.lbl554)
            Me.tabFer.Controls.Add(Me.txt554)
            Me.tabFer.Controls.Add(Me.lbl555)
            Me.tabFer.Controls.Add(Me.txt555)
            Me.tabFer.Location = New System.Drawing.Point(4, 22)
            Me.tabFer.Name = "tabFer"
            Me.tabFer.Size = New System.Drawing.Size(917, 392)
            Me.tabFer.TabIndex = 3
            Me.tabFer.Text = "Modal Ferroviário"
            Me.tabFer.UseVisualStyleBackColor = True
            '
            'lblODV
            '
            Me.lblODV.AffectsFormMode = True
            Me.lblODV.Caption = "Detalhes dos Vagões"
            Me.lblODV.Description = ""
            Me.lblODV.DisplayDesc = False
            Me.lblODV.FontSize = -1
            Me.lblODV.FromPane = 0
            Me.lblODV.Image = Nothing
            Me.lblODV.LinkTo = ""
            Me.lblODV.Location = New System.Drawing.Point(10, 230)
            Me.lblODV.Name = "lblODV"
            Me.lblODV.RightJustified = False
            Me.lblODV.Size = New System.Drawing.Size(755, 14)
            Me.lblODV.TabIndex = 153
            Me.lblODV.Text = "Detalhes dos Vagões"
            Me.lblODV.TextStyle = SAPbouiCOM.BoTextStyle.bts_Underline
            Me.lblODV.ToPane = 0
            Me.lblODV.Visible = False
            Me.lblODV.WithEvents = False
            '
            'lblOFE
            '
            Me.lblOFE.AffectsFormMode = True
            Me.lblOFE.Caption = "Ferrovias Envolvidas"
            Me.lblOFE.Description = ""
            Me.lblOFE.DisplayDesc = False
            Me.lblOFE.FontSize = -1
            Me.lblOFE.FromPane = 0
            Me.lblOFE.Image = Nothing
            Me.lblOFE.LinkTo = ""
            Me.lblOFE.Location = New System.Drawing.Point(10, 93)
            Me.lblOFE.Name = "lblOFE"
            Me.lblOFE.RightJustified = False
            Me.lblOFE.Size = New System.Drawing.Size(755, 14)
            Me.lblOFE.TabIndex = 152
            Me.lblOFE.Text = "Ferrovias Envolvidas"
            Me.lblOFE.TextStyle = SAPbouiCOM.BoTextStyle.bts_Underline
            Me.lblOFE.ToPane = 0
            Me.lblOFE.WithEvents = False
            '
            'lbl550
            '
            Me.lbl550.AffectsFormMode = True
            Me.lbl550.Caption = "Tipo de Tráfego"
            Me.lbl550.Description = ""
            Me.lbl550.DisplayDesc = False
            Me.lbl550.FontSize = -1
            Me.lbl550.FromPane = 0
            Me.lbl550.Image = Nothing
            Me.lbl550.LinkTo = "txt550"
            Me.lbl550.Location = New System.Drawing.Point(10, 13)
            Me.lbl550.Name = "lbl550"
            Me.lbl550.RightJustified = False
            Me.lbl550.Size = New System.Drawing.Size(160, 14)
            Me.lbl550.TabIndex = 6
            Me.lbl550.Text = "Tipo de Tráfego"
            Me.lbl550.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl550.ToPane = 0
            Me.lbl550.WithEvents = False
            '
            'txt550
            '
            Me.txt550.Active = False
            Me.txt550.AffectsFormMode = True
            Me.txt550.BackColor = -1
            Me.txt550.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt550.DataSourceTableName = Nothing
            Me.txt550.DataSourceUID = Nothing
            Me.txt550.Description = ""
            Me.txt550.DisplayDesc = True
            Me.txt550.FontSize = -1
            Me.txt550.FromPane = 0
            Me.txt550.LenDataSource = 1
            Me.txt550.LinkTo = "lbl550"
            Me.txt550.Location = New System.Drawing.Point(185, 13)
            Me.txt550.Multiline = True
            Me.txt550.Name = "txt550"
            Me.txt550.RightJustified = False
            Me.txt550.ShowSearchIconOnGotFocus = False
            Me.txt550.Size = New System.Drawing.Size(143, 14)
            Me.txt550.TabIndex = 7
            Me.txt550.TabOrder = 0
            Me.txt550.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt550.ToPane = 1
            Me.txt550.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt550.WithEvents = False
            '
            'lbl551
            '
            Me.lbl551.AffectsFormMode = True
            Me.lbl551.Caption = "Fluxo Ferroviário"
            Me.lbl551.Description = ""
            Me.lbl551.DisplayDesc = False
            Me.lbl551.FontSize = -1
            Me.lbl551.FromPane = 0
            Me.lbl551.Image = Nothing
            Me.lbl551.LinkTo = "txt551"
            Me.lbl551.Location = New System.Drawing.Point(10, 33)
            Me.lbl551.Name = "lbl551"
            Me.lbl551.RightJustified = False
            Me.lbl551.Size = New System.Drawing.Size(160, 14)
            Me.lbl551.TabIndex = 8
            Me.lbl551.Text = "Fluxo Ferroviário"
            Me.lbl551.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl551.ToPane = 0
            Me.lbl551.WithEvents = False
            '
            'txt551
            '
            Me.txt551.Active = False
            Me.txt551.AffectsFormMode = True
            Me.txt551.BackColor = -1
            Me.txt551.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt551.DataSourceTableName = Nothing
            Me.txt551.DataSourceUID = Nothing
            Me.txt551.Description = "Trata-se de um número identificador do contrato firmado com o cliente"
            Me.txt551.DisplayDesc = True
            Me.txt551.FontSize = -1
            Me.txt551.FromPane = 0
            Me.txt551.LenDataSource = 10
            Me.txt551.LinkTo = "lbl551"
            Me.txt551.Location = New System.Drawing.Point(185, 33)
            Me.txt551.Multiline = True
            Me.txt551.Name = "txt551"
            Me.txt551.QuebraAutomaticaLinha = False
            Me.txt551.RightJustified = False
            Me.txt551.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt551.ShowSearchIconOnGotFocus = False
            Me.txt551.Size = New System.Drawing.Size(300, 14)
            Me.txt551.String = ""
            Me.txt551.SuppressZeros = False
            Me.txt551.TabIndex = 9
            Me.txt551.TabOrder = 1
            Me.txt551.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt551.ToPane = 1
            Me.txt551.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt551.Value = ""
            Me.txt551.WithEvents = False
            '
            'lbl553
            '
            Me.lbl553.AffectsFormMode = True
            Me.lbl553.Caption = "Valor do Frete"
            Me.lbl553.Description = ""
            Me.lbl553.DisplayDesc = False
            Me.lbl553.FontSize = -1
            Me.lbl553.FromPane = 0
            Me.lbl553.Image = Nothing
            Me.lbl553.LinkTo = "txt553"
            Me.lbl553.Location = New System.Drawing.Point(579, 13)
            Me.lbl553.Name = "lbl553"
            Me.lbl553.RightJustified = False
            Me.lbl553.Size = New System.Drawing.Size(160, 14)
            Me.lbl553.TabIndex = 12
            Me.lbl553.Text = "Valor do Frete"
            Me.lbl553.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl553.ToPane = 0
            Me.lbl553.WithEvents = False
            '
            'txt553
            '
            Me.txt553.Active = False
            Me.txt553.AffectsFormMode = True
            Me.txt553.BackColor = -1
            Me.txt553.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt553.DataSourceTableName = Nothing
            Me.txt553.DataSourceUID = Nothing
            Me.txt553.Description = ""
            Me.txt553.DisplayDesc = False
            Me.txt553.FontSize = -1
            Me.txt553.FromPane = 0
            Me.txt553.LenDataSource = 53
            Me.txt553.LinkTo = "lbl553"
            Me.txt553.Location = New System.Drawing.Point(754, 13)
            Me.txt553.Multiline = True
            Me.txt553.Name = "txt553"
            Me.txt553.QuebraAutomaticaLinha = False
            Me.txt553.RightJustified = False
            Me.txt553.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt553.ShowSearchIconOnGotFocus = False
            Me.txt553.Size = New System.Drawing.Size(143, 14)
            Me.txt553.String = ""
            Me.txt553.SuppressZeros = False
            Me.txt553.TabIndex = 13
            Me.txt553.TabOrder = 4
            Me.txt553.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt553.ToPane = 1
            Me.txt553.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
            Me.txt553.Value = ""
            Me.txt553.WithEvents = False
            '
            'lbl554
            '
            Me.lbl554.AffectsFormMode = True
            Me.lbl554.Caption = "Responsável pelo Faturamento"
            Me.lbl554.Description = ""
            Me.lbl554.DisplayDesc = False
            Me.lbl554.FontSize = -1
            Me.lbl554.FromPane = 0
            Me.lbl554.Image = Nothing
            Me.lbl554.LinkTo = "txt554"
            Me.lbl554.Location = New System.Drawing.Point(579, 33)
            Me.lbl554.Name = "lbl554"
            Me.lbl554.RightJustified = False
            Me.lbl554.Size = New System.Drawing.Size(160, 14)
            Me.lbl554.TabIndex = 14
            Me.lbl554.Text = "Responsável pelo Faturamento"
            Me.lbl554.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl554.ToPane = 0
            Me.lbl554.WithEvents = False
            '
            'txt554
            '
            Me.txt554.Active = False
            Me.txt554.AffectsFormMode = True
            Me.txt554.BackColor = -1
            Me.txt554.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt554.DataSourceTableName = Nothing
            Me.txt554.DataSourceUID = Nothing
            Me.txt554.Description = ""
            Me.txt554.DisplayDesc = True
            Me.txt554.FontSize = -1
            Me.txt554.FromPane = 0
            Me.txt554.LenDataSource = 1
            Me.txt554.LinkTo = "lbl554"
            Me.txt554.Location = New System.Drawing.Point(754, 33)
            Me.txt554.Multiline = True
            Me.txt554.Name = "txt554"
            Me.txt554.RightJustified = False
            Me.txt554.ShowSearchIconOnGotFocus = False
            Me.txt554.Size = New System.Drawing.Size(143, 14)
            Me.txt554.TabIndex = 15
            Me.txt554.TabOrder = 5
            Me.txt554.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt554.ToPane = 1
            Me.txt554.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt554.WithEvents = False
            '
            'lbl555
            '
            Me.lbl555.AffectsFormMode = True
            Me.lbl555.Caption = "Ferrovia Emitente do CTe"
            Me.lbl555.Description = ""
            Me.lbl555.DisplayDesc = False
            Me.lbl555.FontSize = -1
            Me.lbl555.FromPane = 0
            Me.lbl555.Image = Nothing
            Me.lbl555.LinkTo = "txt555"
            Me.lbl555.Location = New System.Drawing.Point(579, 53)
            Me.lbl555.Name = "lbl555"
            Me.lbl555.RightJustified = False
            Me.lbl555.Size = New System.Drawing.Size(160, 14)
            Me.lbl555.TabIndex = 16
            Me.lbl555.Text = "Ferrovia Emitente do CTe"
            Me.lbl555.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl555.ToPane = 0
            Me.lbl555.WithEvents = False
            '
            'txt555
            '
            Me.txt555.Active = False
            Me.txt555.AffectsFormMode = True
            Me.txt555.BackColor = -1
            Me.txt555.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt555.DataSourceTableName = Nothing
            Me.txt555.DataSourceUID = Nothing
            Me.txt555.Description = ""
            Me.txt555.DisplayDesc = True
            Me.txt555.FontSize = -1
            Me.txt555.FromPane = 0
            Me.txt555.LenDataSource = 1
            Me.txt555.LinkTo = "lbl555"
            Me.txt555.Location = New System.Drawing.Point(754, 53)
            Me.txt555.Multiline = True
            Me.txt555.Name = "txt555"
            Me.txt555.RightJustified = False
            Me.txt555.ShowSearchIconOnGotFocus = False
            Me.txt555.Size = New System.Drawing.Size(143, 14)
            Me.txt555.TabIndex = 17
            Me.txt555.TabOrder = 6
            Me.txt555.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt555.ToPane = 1
            Me.txt555.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt555.WithEvents = False
            '
            'tabDut
            '
            Me.tabDut.Controls.Add(Me.lbl600)
            Me.tabDut.Controls.Add(Me.txt600)
            Me.tabDut.Controls.Add(Me.lbl601)
            Me.tabDut.Controls.Add(Me.txt601)
            Me.tabDut.Controls.Add(Me.lbl602)
            Me.tabDut.Controls.Add(Me.txt602)
            Me.tabDut.Location = New System.Drawing.Point(4, 22)
            Me.tabDut.Name = "tabDut"
            Me.tabDut.Size = New System.Drawing.Size(917, 392)
            Me.tabDut.TabIndex = 4
            Me.tabDut.Text = "Modal Dutoviário"
            Me.tabDut.UseVisualStyleBackColor = True
            '
            'lbl600
            '
            Me.lbl600.AffectsFormMode = True
            Me.lbl600.Caption = "Valor da tarifa"
            Me.lbl600.Description = ""
            Me.lbl600.DisplayDesc = False
            Me.lbl600.FontSize = -1
            Me.lbl600.FromPane = 0
            Me.lbl600.Image = Nothing
            Me.lbl600.LinkTo = "txt600"
            Me.lbl600.Location = New System.Drawing.Point(11, 12)
            Me.lbl600.Name = "lbl600"
            Me.lbl600.RightJustified = False
            Me.lbl600.Size = New System.Drawing.Size(160, 14)
            Me.lbl600.TabIndex = 3
            Me.lbl600.Text = "Valor da tarifa"
            Me.lbl600.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.lbl600.ToPane = 0
            Me.lbl600.WithEvents = False
            '
            'txt600
            '
            Me.txt600.Active = False
            Me.txt600.AffectsFormMode = True
            Me.txt600.BackColor = -1
            Me.txt600.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt600.DataSourceTableName = Nothing
            Me.txt600.DataSourceUID = Nothing
            Me.txt600.Description = ""
            Me.txt600.DisplayDesc = False
            Me.txt600.FontSize = -1
            Me.txt600.FromPane = 0
            Me.txt600.LenDataSource = 53
            Me.txt600.LinkTo = "lbl600"
            Me.txt600.Location = New System.Drawing.Point(186, 12)
            Me.txt600.Multiline = True
            Me.txt600.Name = "txt600"
            Me.txt600.QuebraAutomaticaLinha = False
            Me.txt600.RightJustified = False
            Me.txt600.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt600.ShowSearchIconOnGotFocus = False
            Me.txt600.Size = New System.Drawing.Size(107, 14)
            Me.txt600.String = ""
            Me.txt600.SuppressZeros = False
            Me.txt600.TabIndex = 4
            Me.txt600.TabOrder = 0
            Me.txt600.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt600.ToPane = 1
            Me.txt600.TypeDataSource = SAPbouiCOM.BoDataType.dt_SUM
            Me.txt600.Value = ""
            Me.txt600.WithEvents = False
            '
            'lbl601
            '
            Me.lbl601.AffectsFormMode = True
            Me.lbl601.Caption = "Data Início prestação serviço"
            Me.lbl601.Description = ""
            Me.lbl601.DisplayDesc = False
            Me.lbl601.FontSize = -1
            Me.lbl601.FromPane = 0
            Me.lbl601.Image = Nothing
            Me.lbl601.LinkTo = "txt601"
            Me.lbl601.Location = New System.Drawing.Point(11, 32)
            Me.lbl601.Name = "lbl601"
            Me.lbl601.RightJustified = False
            Me.lbl601.Size = New System.Drawing.Size(160, 14)
            Me.lbl601.TabIndex = 5
            Me.lbl601.Text = "Data Início prestação serviço"
            Me.lbl601.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl601.ToPane = 0
            Me.lbl601.WithEvents = False
            '
            'txt601
            '
            Me.txt601.Active = False
            Me.txt601.AffectsFormMode = True
            Me.txt601.BackColor = -1
            Me.txt601.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt601.DataSourceTableName = Nothing
            Me.txt601.DataSourceUID = Nothing
            Me.txt601.Description = ""
            Me.txt601.DisplayDesc = False
            Me.txt601.FontSize = -1
            Me.txt601.FromPane = 0
            Me.txt601.LenDataSource = 10
            Me.txt601.LinkTo = "lbl601"
            Me.txt601.Location = New System.Drawing.Point(186, 32)
            Me.txt601.Multiline = True
            Me.txt601.Name = "txt601"
            Me.txt601.QuebraAutomaticaLinha = False
            Me.txt601.RightJustified = False
            Me.txt601.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt601.ShowSearchIconOnGotFocus = False
            Me.txt601.Size = New System.Drawing.Size(107, 14)
            Me.txt601.String = ""
            Me.txt601.SuppressZeros = False
            Me.txt601.TabIndex = 6
            Me.txt601.TabOrder = 1
            Me.txt601.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt601.ToPane = 1
            Me.txt601.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
            Me.txt601.Value = ""
            Me.txt601.WithEvents = False
            '
            'lbl602
            '
            Me.lbl602.AffectsFormMode = True
            Me.lbl602.Caption = "Data Fim prestação serviço"
            Me.lbl602.Description = ""
            Me.lbl602.DisplayDesc = False
            Me.lbl602.FontSize = -1
            Me.lbl602.FromPane = 0
            Me.lbl602.Image = Nothing
            Me.lbl602.LinkTo = "txt602"
            Me.lbl602.Location = New System.Drawing.Point(11, 52)
            Me.lbl602.Name = "lbl602"
            Me.lbl602.RightJustified = False
            Me.lbl602.Size = New System.Drawing.Size(160, 14)
            Me.lbl602.TabIndex = 7
            Me.lbl602.Text = "Data Fim prestação serviço"
            Me.lbl602.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lbl602.ToPane = 0
            Me.lbl602.WithEvents = False
            '
            'txt602
            '
            Me.txt602.Active = False
            Me.txt602.AffectsFormMode = True
            Me.txt602.BackColor = -1
            Me.txt602.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt602.DataSourceTableName = Nothing
            Me.txt602.DataSourceUID = Nothing
            Me.txt602.Description = ""
            Me.txt602.DisplayDesc = False
            Me.txt602.FontSize = -1
            Me.txt602.FromPane = 0
            Me.txt602.LenDataSource = 10
            Me.txt602.LinkTo = "lbl602"
            Me.txt602.Location = New System.Drawing.Point(186, 52)
            Me.txt602.Multiline = True
            Me.txt602.Name = "txt602"
            Me.txt602.QuebraAutomaticaLinha = False
            Me.txt602.RightJustified = False
            Me.txt602.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt602.ShowSearchIconOnGotFocus = False
            Me.txt602.Size = New System.Drawing.Size(107, 14)
            Me.txt602.String = ""
            Me.txt602.SuppressZeros = False
            Me.txt602.TabIndex = 8
            Me.txt602.TabOrder = 2
            Me.txt602.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt602.ToPane = 1
            Me.txt602.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
            Me.txt602.Value = ""
            Me.txt602.WithEvents = False
            '
            'tabMul
            '
            Me.tabMul.Controls.Add(Me.lblSegMM)
            Me.tabMul.Controls.Add(Me.lblNumAv)
            Me.tabMul.Controls.Add(Me.txtNumAv)
            Me.tabMul.Controls.Add(Me.lblNumAp)
            Me.tabMul.Controls.Add(Me.txtNumAp)
            Me.tabMul.Controls.Add(Me.lblCNPJSeg)
            Me.tabMul.Controls.Add(Me.txtCNPJSeg)
            Me.tabMul.Controls.Add(Me.lblNmSeg)
            Me.tabMul.Controls.Add(Me.txtNmSeg)
            Me.tabMul.Controls.Add(Me.lbl610)
            Me.tabMul.Controls.Add(Me.txt610)
            Me.tabMul.Controls.Add(Me.lbl611)
            Me.tabMul.Controls.Add(Me.txt611)
            Me.tabMul.Location = New System.Drawing.Point(4, 22)
            Me.tabMul.Name = "tabMul"
            Me.tabMul.Size = New System.Drawing.Size(917, 392)
            Me.tabMul.TabIndex = 5
            Me.tabMul.Text = "Multimodal"
            Me.tabMul.UseVisualStyleBackColor = True
            '
            'lblSegMM
            '
            Me.lblSegMM.AffectsFormMode = True
            Me.lblSegMM.Caption = "Informações de Seguro"
            Me.lblSegMM.Description = ""
            Me.lblSegMM.DisplayDesc = False
            Me.lblSegMM.FontSize = -1
            Me.lblSegMM.FromPane = 0
            Me.lblSegMM.Image = Nothing
            Me.lblSegMM.LinkTo = ""
            Me.lblSegMM.Location = New System.Drawing.Point(9, 68)
            Me.lblSegMM.Name = "lblSegMM"
            Me.lblSegMM.RightJustified = False
            Me.lblSegMM.Size = New System.Drawing.Size(160, 14)
            Me.lblSegMM.TabIndex = 14
            Me.lblSegMM.Text = "Informações de Seguro"
            Me.lblSegMM.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
            Me.lblSegMM.ToPane = 0
            Me.lblSegMM.WithEvents = False
            '
            'lblNumAv
            '
            Me.lblNumAv.AffectsFormMode = True
            Me.lblNumAv.Caption = "Número da Averbação"
            Me.lblNumAv.Description = ""
            Me.lblNumAv.DisplayDesc = False
            Me.lblNumAv.FontSize = -1
            Me.lblNumAv.FromPane = 0
            Me.lblNumAv.Image = Nothing
            Me.lblNumAv.LinkTo = "txtNumAv"
            Me.lblNumAv.Location = New System.Drawing.Point(9, 148)
            Me.lblNumAv.Name = "lblNumAv"
            Me.lblNumAv.RightJustified = False
            Me.lblNumAv.Size = New System.Drawing.Size(346, 14)
            Me.lblNumAv.TabIndex = 12
            Me.lblNumAv.Text = "Número da Averbação"
            Me.lblNumAv.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.lblNumAv.ToPane = 0
            Me.lblNumAv.WithEvents = False
            '
            'txtNumAv
            '
            Me.txtNumAv.Active = False
            Me.txtNumAv.AffectsFormMode = True
            Me.txtNumAv.BackColor = -1
            Me.txtNumAv.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txtNumAv.DataSourceTableName = Nothing
            Me.txtNumAv.DataSourceUID = Nothing
            Me.txtNumAv.Description = ""
            Me.txtNumAv.DisplayDesc = False
            Me.txtNumAv.FontSize = -1
            Me.txtNumAv.FromPane = 0
            Me.txtNumAv.LenDataSource = 20
            Me.txtNumAv.LinkTo = "lblNumAv"
            Me.txtNumAv.Location = New System.Drawing.Point(361, 148)
            Me.txtNumAv.Multiline = True
            Me.txtNumAv.Name = "txtNumAv"
            Me.txtNumAv.QuebraAutomaticaLinha = False
            Me.txtNumAv.RightJustified = False
            Me.txtNumAv.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txtNumAv.ShowSearchIconOnGotFocus = False
            Me.txtNumAv.Size = New System.Drawing.Size(136, 14)
            Me.txtNumAv.String = ""
            Me.txtNumAv.SuppressZeros = False
            Me.txtNumAv.TabIndex = 13
            Me.txtNumAv.TabOrder = 5
            Me.txtNumAv.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txtNumAv.ToPane = 1
            Me.txtNumAv.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txtNumAv.Value = ""
            Me.txtNumAv.WithEvents = False
            '
            'lblNumAp
            '
            Me.lblNumAp.AffectsFormMode = True
            Me.lblNumAp.Caption = "Número da Apólice"
            Me.lblNumAp.Description = ""
            Me.lblNumAp.DisplayDesc = False
            Me.lblNumAp.FontSize = -1
            Me.lblNumAp.FromPane = 0
            Me.lblNumAp.Image = Nothing
            Me.lblNumAp.LinkTo = "txtNumAp"
            Me.lblNumAp.Location = New System.Drawing.Point(9, 128)
            Me.lblNumAp.Name = "lblNumAp"
            Me.lblNumAp.RightJustified = False
            Me.lblNumAp.Size = New System.Drawing.Size(346, 14)
            Me.lblNumAp.TabIndex = 10
            Me.lblNumAp.Text = "Número da Apólice"
            Me.lblNumAp.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.lblNumAp.ToPane = 0
            Me.lblNumAp.WithEvents = False
            '
            'txtNumAp
            '
            Me.txtNumAp.Active = False
            Me.txtNumAp.AffectsFormMode = True
            Me.txtNumAp.BackColor = -1
            Me.txtNumAp.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txtNumAp.DataSourceTableName = Nothing
            Me.txtNumAp.DataSourceUID = Nothing
            Me.txtNumAp.Description = ""
            Me.txtNumAp.DisplayDesc = False
            Me.txtNumAp.FontSize = -1
            Me.txtNumAp.FromPane = 0
            Me.txtNumAp.LenDataSource = 20
            Me.txtNumAp.LinkTo = "lblNumAp"
            Me.txtNumAp.Location = New System.Drawing.Point(361, 128)
            Me.txtNumAp.Multiline = True
            Me.txtNumAp.Name = "txtNumAp"
            Me.txtNumAp.QuebraAutomaticaLinha = False
            Me.txtNumAp.RightJustified = False
            Me.txtNumAp.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txtNumAp.ShowSearchIconOnGotFocus = False
            Me.txtNumAp.Size = New System.Drawing.Size(136, 14)
            Me.txtNumAp.String = ""
            Me.txtNumAp.SuppressZeros = False
            Me.txtNumAp.TabIndex = 11
            Me.txtNumAp.TabOrder = 4
            Me.txtNumAp.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txtNumAp.ToPane = 1
            Me.txtNumAp.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txtNumAp.Value = ""
            Me.txtNumAp.WithEvents = False
            '
            'lblCNPJSeg
            '
            Me.lblCNPJSeg.AffectsFormMode = True
            Me.lblCNPJSeg.Caption = "CNPJ da seguradora"
            Me.lblCNPJSeg.Description = ""
            Me.lblCNPJSeg.DisplayDesc = False
            Me.lblCNPJSeg.FontSize = -1
            Me.lblCNPJSeg.FromPane = 0
            Me.lblCNPJSeg.Image = Nothing
            Me.lblCNPJSeg.LinkTo = "txtCNPJSeg"
            Me.lblCNPJSeg.Location = New System.Drawing.Point(9, 108)
            Me.lblCNPJSeg.Name = "lblCNPJSeg"
            Me.lblCNPJSeg.RightJustified = False
            Me.lblCNPJSeg.Size = New System.Drawing.Size(346, 14)
            Me.lblCNPJSeg.TabIndex = 8
            Me.lblCNPJSeg.Text = "CNPJ da seguradora"
            Me.lblCNPJSeg.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.lblCNPJSeg.ToPane = 0
            Me.lblCNPJSeg.WithEvents = False
            '
            'txtCNPJSeg
            '
            Me.txtCNPJSeg.Active = False
            Me.txtCNPJSeg.AffectsFormMode = True
            Me.txtCNPJSeg.BackColor = -1
            Me.txtCNPJSeg.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txtCNPJSeg.DataSourceTableName = Nothing
            Me.txtCNPJSeg.DataSourceUID = Nothing
            Me.txtCNPJSeg.Description = ""
            Me.txtCNPJSeg.DisplayDesc = False
            Me.txtCNPJSeg.FontSize = -1
            Me.txtCNPJSeg.FromPane = 0
            Me.txtCNPJSeg.LenDataSource = 14
            Me.txtCNPJSeg.LinkTo = "lblCNPJSeg"
            Me.txtCNPJSeg.Location = New System.Drawing.Point(361, 108)
            Me.txtCNPJSeg.Multiline = True
            Me.txtCNPJSeg.Name = "txtCNPJSeg"
            Me.txtCNPJSeg.QuebraAutomaticaLinha = False
            Me.txtCNPJSeg.RightJustified = False
            Me.txtCNPJSeg.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txtCNPJSeg.ShowSearchIconOnGotFocus = False
            Me.txtCNPJSeg.Size = New System.Drawing.Size(136, 14)
            Me.txtCNPJSeg.String = ""
            Me.txtCNPJSeg.SuppressZeros = False
            Me.txtCNPJSeg.TabIndex = 9
            Me.txtCNPJSeg.TabOrder = 3
            Me.txtCNPJSeg.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txtCNPJSeg.ToPane = 1
            Me.txtCNPJSeg.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txtCNPJSeg.Value = ""
            Me.txtCNPJSeg.WithEvents = False
            '
            'lblNmSeg
            '
            Me.lblNmSeg.AffectsFormMode = True
            Me.lblNmSeg.Caption = "Nome da Seguradora"
            Me.lblNmSeg.Description = ""
            Me.lblNmSeg.DisplayDesc = False
            Me.lblNmSeg.FontSize = -1
            Me.lblNmSeg.FromPane = 0
            Me.lblNmSeg.Image = Nothing
            Me.lblNmSeg.LinkTo = "txtNmSeg"
            Me.lblNmSeg.Location = New System.Drawing.Point(9, 88)
            Me.lblNmSeg.Name = "lblNmSeg"
            Me.lblNmSeg.RightJustified = False
            Me.lblNmSeg.Size = New System.Drawing.Size(346, 14)
            Me.lblNmSeg.TabIndex = 6
            Me.lblNmSeg.Text = "Nome da Seguradora"
            Me.lblNmSeg.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.lblNmSeg.ToPane = 0
            Me.lblNmSeg.WithEvents = False
            '
            'txtNmSeg
            '
            Me.txtNmSeg.Active = False
            Me.txtNmSeg.AffectsFormMode = True
            Me.txtNmSeg.BackColor = -1
            Me.txtNmSeg.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txtNmSeg.DataSourceTableName = Nothing
            Me.txtNmSeg.DataSourceUID = Nothing
            Me.txtNmSeg.Description = ""
            Me.txtNmSeg.DisplayDesc = False
            Me.txtNmSeg.FontSize = -1
            Me.txtNmSeg.FromPane = 0
            Me.txtNmSeg.LenDataSource = 30
            Me.txtNmSeg.LinkTo = "lblNmSeg"
            Me.txtNmSeg.Location = New System.Drawing.Point(361, 88)
            Me.txtNmSeg.Multiline = True
            Me.txtNmSeg.Name = "txtNmSeg"
            Me.txtNmSeg.QuebraAutomaticaLinha = False
            Me.txtNmSeg.RightJustified = False
            Me.txtNmSeg.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txtNmSeg.ShowSearchIconOnGotFocus = False
            Me.txtNmSeg.Size = New System.Drawing.Size(300, 14)
            Me.txtNmSeg.String = ""
            Me.txtNmSeg.SuppressZeros = False
            Me.txtNmSeg.TabIndex = 7
            Me.txtNmSeg.TabOrder = 2
            Me.txtNmSeg.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txtNmSeg.ToPane = 1
            Me.txtNmSeg.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txtNmSeg.Value = ""
            Me.txtNmSeg.WithEvents = False
            '
            'lbl610
            '
            Me.lbl610.AffectsFormMode = True
            Me.lbl610.Caption = "Número do Certificado do Operador de Transporte Multimodal"
            Me.lbl610.Description = ""
            Me.lbl610.DisplayDesc = False
            Me.lbl610.FontSize = -1
            Me.lbl610.FromPane = 0
            Me.lbl610.Image = Nothing
            Me.lbl610.LinkTo = "txt610"
            Me.lbl610.Location = New System.Drawing.Point(9, 15)
            Me.lbl610.Name = "lbl610"
            Me.lbl610.RightJustified = False
            Me.lbl610.Size = New System.Drawing.Size(346, 14)
            Me.lbl610.TabIndex = 2
            Me.lbl610.Text = "Número do Certificado do Operador de Transporte Multimodal"
            Me.lbl610.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.lbl610.ToPane = 0
            Me.lbl610.WithEvents = False
            '
            'txt610
            '
            Me.txt610.Active = False
            Me.txt610.AffectsFormMode = True
            Me.txt610.BackColor = -1
            Me.txt610.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt610.DataSourceTableName = Nothing
            Me.txt610.DataSourceUID = Nothing
            Me.txt610.Description = ""
            Me.txt610.DisplayDesc = False
            Me.txt610.FontSize = -1
            Me.txt610.FromPane = 0
            Me.txt610.LenDataSource = 20
            Me.txt610.LinkTo = "lbl610"
            Me.txt610.Location = New System.Drawing.Point(361, 15)
            Me.txt610.Multiline = True
            Me.txt610.Name = "txt610"
            Me.txt610.QuebraAutomaticaLinha = False
            Me.txt610.RightJustified = False
            Me.txt610.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
            Me.txt610.ShowSearchIconOnGotFocus = False
            Me.txt610.Size = New System.Drawing.Size(300, 14)
            Me.txt610.String = ""
            Me.txt610.SuppressZeros = False
            Me.txt610.TabIndex = 3
            Me.txt610.TabOrder = 0
            Me.txt610.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt610.ToPane = 1
            Me.txt610.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt610.Value = ""
            Me.txt610.WithEvents = False
            '
            'lbl611
            '
            Me.lbl611.AffectsFormMode = True
            Me.lbl611.Caption = "Indicador Negociável"
            Me.lbl611.Description = ""
            Me.lbl611.DisplayDesc = False
            Me.lbl611.FontSize = -1
            Me.lbl611.FromPane = 0
            Me.lbl611.Image = Nothing
            Me.lbl611.LinkTo = "txt611"
            Me.lbl611.Location = New System.Drawing.Point(9, 35)
            Me.lbl611.Name = "lbl611"
            Me.lbl611.RightJustified = False
            Me.lbl611.Size = New System.Drawing.Size(160, 14)
            Me.lbl611.TabIndex = 4
            Me.lbl611.Text = "Indicador Negociável"
            Me.lbl611.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.lbl611.ToPane = 0
            Me.lbl611.WithEvents = False
            '
            'txt611
            '
            Me.txt611.Active = False
            Me.txt611.AffectsFormMode = True
            Me.txt611.BackColor = -1
            Me.txt611.BorderStyle = System.Windows.Forms.BorderStyle.None
            Me.txt611.DataSourceTableName = Nothing
            Me.txt611.DataSourceUID = Nothing
            Me.txt611.Description = ""
            Me.txt611.DisplayDesc = True
            Me.txt611.FontSize = -1
            Me.txt611.FromPane = 0
            Me.txt611.LenDataSource = 1
            Me.txt611.LinkTo = "lbl611"
            Me.txt611.Location = New System.Drawing.Point(361, 35)
            Me.txt611.Multiline = True
            Me.txt611.Name = "txt611"
            Me.txt611.RightJustified = False
            Me.txt611.ShowSearchIconOnGotFocus = False
            Me.txt611.Size = New System.Drawing.Size(136, 14)
            Me.txt611.TabIndex = 5
            Me.txt611.TabOrder = 1
            Me.txt611.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.txt611.ToPane = 1
            Me.txt611.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
            Me.txt611.WithEvents = False
            '
            'btnRemove
            '
            Me.btnRemove.AffectsFormMode = True
            Me.btnRemove.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
            Me.btnRemove.Caption = "Remove Selec"
            Me.btnRemove.ChooseFromListUID = ""
            Me.btnRemove.Description = ""
            Me.btnRemove.DisplayDesc = False
            Me.btnRemove.FontSize = -1
            Me.btnRemove.FromPane = 0
            Me.btnRemove.Image = ""
            Me.btnRemove.LinkTo = ""
            Me.btnRemove.Location = New System.Drawing.Point(395, 33)
            Me.btnRemove.Name = "btnRemove"
            Me.btnRemove.RightJustified = False
            Me.btnRemove.Size = New System.Drawing.Size(99, 20)
            Me.btnRemove.TabIndex = 39
            Me.btnRemove.Text = "Remove Selec"
            Me.btnRemove.TextStyle = SAPbouiCOM.BoTextStyle.bts_Default
            Me.btnRemove.ToPane = 0
            Me.btnRemove.UseVisualStyleBackColor = True
            Me.btnRemove.WithEvents = True
            '
            'LORLEZAFrmCTe
            '
            Me.BorderType = 4
            Me.Controls.Add(Me.fldCte)
            Me.Controls.Add(Me.btnUP)
            Me.Controls.Add(Me.btnCancel)
            Me.LocationCenter = True
            Me.Name = "LORLEZAFrmCTe"
            Me.Size = New System.Drawing.Size(976, 517)
            Me.Title = "Identificação do CT-e"
            Me.WithEvents = True
            Me.fldCte.ResumeLayout(False)
            Me.tabIde.ResumeLayout(False)
            Me.tabIde.PerformLayout()
            Me.tabCpl.ResumeLayout(False)
            Me.tabCpl.PerformLayout()
            Me.tabPns.ResumeLayout(False)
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
            Me.tabEnt.ResumeLayout(False)
            Me.tabEnt.PerformLayout()
            Me.tabVlr.ResumeLayout(False)
            Me.tabVlr.PerformLayout()
            Me.tabFin.ResumeLayout(False)
            Me.fldFin.ResumeLayout(False)
            Me.tabF1.ResumeLayout(False)
            Me.tabF1.PerformLayout()
            Me.tabF2.ResumeLayout(False)
            Me.tabF2.PerformLayout()
            Me.tabF3.ResumeLayout(False)
            Me.tabF6.ResumeLayout(False)
            Me.tabF7.ResumeLayout(False)
            Me.tabF7.PerformLayout()
            Me.tabF8.ResumeLayout(False)
            Me.tabF8.PerformLayout()
            Me.tabF9.ResumeLayout(False)
            Me.tabF9.PerformLayout()
            Me.tabF4.ResumeLayout(False)
            Me.tabF5.ResumeLayout(False)
            Me.tabObs.ResumeLayout(False)
            Me.tabObs.PerformLayout()
            Me.tabAut.ResumeLayout(False)
            Me.tabMod.ResumeLayout(False)
            Me.fldModal.ResumeLayout(False)
            Me.tabRod.ResumeLayout(False)
            Me.tabRod.PerformLayout()
            Me.tabAer.ResumeLayout(False)
            Me.tabAer.PerformLayout()
            Me.tabAqu.ResumeLayout(False)
            Me.tabAqu.PerformLayout()
            Me.tabFer.ResumeLayout(False)
            Me.tabFer.PerformLayout()
            Me.tabDut.ResumeLayout(False)
            Me.tabDut.PerformLayout()
            Me.tabMul.ResumeLayout(False)
            Me.tabMul.PerformLayout()
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
