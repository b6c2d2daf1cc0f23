Imports System.Drawing
Imports System.Windows.Forms
Imports B1.Forms

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponentPart6()
        '
        'txt186
        '
        Me.txt186.DataSourceTableName = Nothing
        Me.txt186.DataSourceUID = Nothing
        Me.txt186.Description = ""
        Me.txt186.DisplayDesc = False
        Me.txt186.Enabled = False
        Me.txt186.FontSize = -1
        Me.txt186.FromPane = 0
        Me.txt186.LenDataSource = 60
        Me.txt186.LinkTo = "lbl186"
        Me.txt186.Location = New System.Drawing.Point(671, 210)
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
        Me.txt186.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt186.ToPane = 1
        Me.txt186.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl177.Location = New System.Drawing.Point(496, 30)
        Me.lbl177.Name = "lbl177"
        Me.lbl177.RightJustified = False
        Me.lbl177.Size = New System.Drawing.Size(160, 14)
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
        Me.txt177.Location = New System.Drawing.Point(671, 30)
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
        Me.txt177.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt177.ToPane = 1
        Me.txt177.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lblDes.Size = New System.Drawing.Size(160, 14)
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
        Me.txtDes.Location = New System.Drawing.Point(182, 10)
        Me.txtDes.Multiline = True
        Me.txtDes.Name = "txtDes"
        Me.txtDes.RightJustified = False
        Me.txtDes.ShowSearchIconOnGotFocus = False
        Me.txtDes.Size = New System.Drawing.Size(241, 14)
        Me.txtDes.TabIndex = 153
        Me.txtDes.TabOrder = 0
        Me.txtDes.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtDes.ToPane = 1
        Me.txtDes.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl170.Size = New System.Drawing.Size(160, 14)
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
        Me.txt170.Location = New System.Drawing.Point(182, 50)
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
        Me.txt170.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt170.ToPane = 1
        Me.txt170.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl171.Size = New System.Drawing.Size(160, 14)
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
        Me.txt171.Location = New System.Drawing.Point(182, 70)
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
        Me.txt171.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt171.ToPane = 1
        Me.txt171.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl172.Size = New System.Drawing.Size(160, 14)
        Me.lbl172.TabIndex = 142
        Me.lbl172.Text = "Inscrição Estadual"
        Me.lbl172.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt172.Location = New System.Drawing.Point(182, 90)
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
        Me.txt172.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt172.ToPane = 1
        Me.txt172.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl173.Size = New System.Drawing.Size(160, 14)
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
        Me.txt173.Location = New System.Drawing.Point(182, 130)
        Me.txt173.Multiline = True
        Me.txt173.Name = "txt173"
        Me.txt173.QuebraAutomaticaLinha = False
        Me.txt173.RightJustified = False
        Me.txt173.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt173.ShowSearchIconOnGotFocus = False
        Me.txt173.Size = New System.Drawing.Size(300, 14)
        Me.txt173.String = ""
        Me.txt173.SuppressZeros = False
        Me.txt173.TabIndex = 143
        Me.txt173.TabOrder = 6
        Me.txt173.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt173.ToPane = 1
        Me.txt173.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl174.Size = New System.Drawing.Size(160, 14)
        Me.lbl174.TabIndex = 146
        Me.lbl174.Text = "Telefone"
        Me.lbl174.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt174.Location = New System.Drawing.Point(182, 150)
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
        Me.txt174.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt174.ToPane = 1
        Me.txt174.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl175.Size = New System.Drawing.Size(160, 14)
        Me.lbl175.TabIndex = 148
        Me.lbl175.Text = "Inscrição na SUFRAMA"
        Me.lbl175.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt175.Location = New System.Drawing.Point(182, 110)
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
        Me.txt175.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt175.ToPane = 1
        Me.txt175.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt175.Value = ""
        Me.txt175.WithEvents = False
        '
        'lbl176
        '
        Me.lbl176.AffectsFormMode = True
        Me.lbl176.Caption = "Endereço de email"
        Me.lbl176.Description = ""
        Me.lbl176.DisplayDesc = False
        Me.lbl176.FontSize = -1
        Me.lbl176.FromPane = 0
        Me.lbl176.Image = Nothing
        Me.lbl176.LinkTo = "txt176"
        Me.lbl176.Location = New System.Drawing.Point(6, 170)
        Me.lbl176.Name = "lbl176"
        Me.lbl176.RightJustified = False
        Me.lbl176.Size = New System.Drawing.Size(160, 14)
        Me.lbl176.TabIndex = 150
        Me.lbl176.Text = "Endereço de email"
        Me.lbl176.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt176.Location = New System.Drawing.Point(182, 170)
        Me.txt176.Multiline = True
        Me.txt176.Name = "txt176"
        Me.txt176.QuebraAutomaticaLinha = False
        Me.txt176.RightJustified = False
        Me.txt176.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt176.ShowSearchIconOnGotFocus = False
        Me.txt176.Size = New System.Drawing.Size(300, 14)
        Me.txt176.String = ""
        Me.txt176.SuppressZeros = False
        Me.txt176.TabIndex = 149
        Me.txt176.TabOrder = 8
        Me.txt176.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt176.ToPane = 1
        Me.txt176.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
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
        Me.lbl187.Size = New System.Drawing.Size(160, 14)
        Me.lbl187.TabIndex = 152
        Me.lbl187.Text = "Parceiro de négocio"
        Me.lbl187.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt187.Location = New System.Drawing.Point(182, 30)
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
        Me.txt187.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt187.ToPane = 1
        Me.txt187.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt187.Value = ""
        Me.txt187.WithEvents = False
        '
        'tabEnt
        '
        Me.tabEnt.Controls.Add(Me.lblPC)
        Me.tabEnt.Controls.Add(Me.lbl70)
        Me.tabEnt.Controls.Add(Me.txt70)
        Me.tabEnt.Controls.Add(Me.lbl71)
        Me.tabEnt.Controls.Add(Me.txt71)
        Me.tabEnt.Controls.Add(Me.lbl72)
        Me.tabEnt.Controls.Add(Me.txt72)
        Me.tabEnt.Controls.Add(Me.lblFC)
        Me.tabEnt.Controls.Add(Me.lblRet)
        Me.tabEnt.Controls.Add(Me.lbl29)
        Me.tabEnt.Controls.Add(Me.txt29)
        Me.tabEnt.Controls.Add(Me.lbl30)
        Me.tabEnt.Controls.Add(Me.txt30)
        Me.tabEnt.Controls.Add(Me.lblObsPD)
        Me.tabEnt.Controls.Add(Me.lbl60)
        Me.tabEnt.Controls.Add(Me.txt60)
        Me.tabEnt.Controls.Add(Me.lbl61)
        Me.tabEnt.Controls.Add(Me.txt61)
        Me.tabEnt.Controls.Add(Me.lbl62)
        Me.tabEnt.Controls.Add(Me.txt62)
        Me.tabEnt.Controls.Add(Me.lbl63)
        Me.tabEnt.Controls.Add(Me.txt63)
        Me.tabEnt.Controls.Add(Me.lbl64)
        Me.tabEnt.Controls.Add(Me.txt64)
        Me.tabEnt.Controls.Add(Me.lbl65)
        Me.tabEnt.Controls.Add(Me.txt65)
        Me.tabEnt.Location = New System.Drawing.Point(4, 22)
        Me.tabEnt.Name = "tabEnt"
        Me.tabEnt.Size = New System.Drawing.Size(937, 430)
        Me.tabEnt.TabIndex = 3
        Me.tabEnt.Text = "Entrega/Retira"
        Me.tabEnt.UseVisualStyleBackColor = True
        '
        'lblPC
        '
        Me.lblPC.AffectsFormMode = True
        Me.lblPC.Caption = "Passagens"
        Me.lblPC.Description = ""
        Me.lblPC.DisplayDesc = False
        Me.lblPC.FontSize = -1
        Me.lblPC.FromPane = 0
        Me.lblPC.Image = Nothing
        Me.lblPC.LinkTo = ""
        Me.lblPC.Location = New System.Drawing.Point(6, 179)
        Me.lblPC.Name = "lblPC"
        Me.lblPC.RightJustified = False
        Me.lblPC.Size = New System.Drawing.Size(850, 14)
        Me.lblPC.TabIndex = 147
        Me.lblPC.Text = "Passagens"
        Me.lblPC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblPC.ToPane = 0
        Me.lblPC.WithEvents = False
        '
        'lbl70
        '
        Me.lbl70.AffectsFormMode = True
        Me.lbl70.Caption = "Origem"
        Me.lbl70.Description = ""
        Me.lbl70.DisplayDesc = False
        Me.lbl70.FontSize = -1
        Me.lbl70.FromPane = 0
        Me.lbl70.Image = Nothing
        Me.lbl70.LinkTo = "txt70"
        Me.lbl70.Location = New System.Drawing.Point(6, 152)
        Me.lbl70.Name = "lbl70"
        Me.lbl70.RightJustified = False
        Me.lbl70.Size = New System.Drawing.Size(160, 14)
        Me.lbl70.TabIndex = 142
        Me.lbl70.Text = "Origem"
        Me.lbl70.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl70.ToPane = 0
        Me.lbl70.WithEvents = False
        '
        'txt70
        '
        Me.txt70.Active = False
        Me.txt70.AffectsFormMode = True
        Me.txt70.BackColor = -1
        Me.txt70.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt70.DataSourceTableName = Nothing
        Me.txt70.DataSourceUID = Nothing
        Me.txt70.Description = ""
        Me.txt70.DisplayDesc = False
        Me.txt70.FontSize = -1
        Me.txt70.FromPane = 0
        Me.txt70.LenDataSource = 60
        Me.txt70.LinkTo = "lbl70"
        Me.txt70.Location = New System.Drawing.Point(210, 152)
        Me.txt70.Multiline = True
        Me.txt70.Name = "txt70"
        Me.txt70.QuebraAutomaticaLinha = False
        Me.txt70.RightJustified = False
        Me.txt70.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt70.ShowSearchIconOnGotFocus = False
        Me.txt70.Size = New System.Drawing.Size(120, 14)
        Me.txt70.String = ""
        Me.txt70.SuppressZeros = False
        Me.txt70.TabIndex = 141
        Me.txt70.TabOrder = 7
        Me.txt70.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt70.ToPane = 1
        Me.txt70.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt70.Value = ""
        Me.txt70.WithEvents = False
        '
        'lbl71
        '
        Me.lbl71.AffectsFormMode = True
        Me.lbl71.Caption = "Destino"
        Me.lbl71.Description = ""
        Me.lbl71.DisplayDesc = False
        Me.lbl71.FontSize = -1
        Me.lbl71.FromPane = 0
        Me.lbl71.Image = Nothing
        Me.lbl71.LinkTo = "txt71"
        Me.lbl71.Location = New System.Drawing.Point(457, 152)
        Me.lbl71.Name = "lbl71"
        Me.lbl71.RightJustified = False
        Me.lbl71.Size = New System.Drawing.Size(160, 14)
        Me.lbl71.TabIndex = 144
        Me.lbl71.Text = "Destino"
        Me.lbl71.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl71.ToPane = 0
        Me.lbl71.WithEvents = False
        '
        'txt71
        '
        Me.txt71.Active = False
        Me.txt71.AffectsFormMode = True
        Me.txt71.BackColor = -1
        Me.txt71.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt71.DataSourceTableName = Nothing
        Me.txt71.DataSourceUID = Nothing
        Me.txt71.Description = ""
        Me.txt71.DisplayDesc = False
        Me.txt71.FontSize = -1
        Me.txt71.FromPane = 0
        Me.txt71.LenDataSource = 60
        Me.txt71.LinkTo = "lbl71"
        Me.txt71.Location = New System.Drawing.Point(661, 152)
        Me.txt71.Multiline = True
        Me.txt71.Name = "txt71"
        Me.txt71.QuebraAutomaticaLinha = False
        Me.txt71.RightJustified = False
        Me.txt71.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt71.ShowSearchIconOnGotFocus = False
        Me.txt71.Size = New System.Drawing.Size(120, 14)
        Me.txt71.String = ""
        Me.txt71.SuppressZeros = False
        Me.txt71.TabIndex = 143
        Me.txt71.TabOrder = 8
        Me.txt71.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt71.ToPane = 1
        Me.txt71.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt71.Value = ""
        Me.txt71.WithEvents = False
        '
        'lbl72
        '
        Me.lbl72.AffectsFormMode = True
        Me.lbl72.Caption = "Código da Rota de Entrega"
        Me.lbl72.Description = ""
        Me.lbl72.DisplayDesc = False
        Me.lbl72.FontSize = -1
        Me.lbl72.FromPane = 0
        Me.lbl72.Image = Nothing
        Me.lbl72.LinkTo = "txt72"
        Me.lbl72.Location = New System.Drawing.Point(6, 132)
        Me.lbl72.Name = "lbl72"
        Me.lbl72.RightJustified = False
        Me.lbl72.Size = New System.Drawing.Size(160, 14)
        Me.lbl72.TabIndex = 146
        Me.lbl72.Text = "Código da Rota de Entrega"
        Me.lbl72.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl72.ToPane = 0
        Me.lbl72.WithEvents = False
        '
        'txt72
        '
        Me.txt72.Active = False
        Me.txt72.AffectsFormMode = True
        Me.txt72.BackColor = -1
        Me.txt72.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt72.DataSourceTableName = Nothing
        Me.txt72.DataSourceUID = Nothing
        Me.txt72.Description = ""
        Me.txt72.DisplayDesc = False
        Me.txt72.FontSize = -1
        Me.txt72.FromPane = 0
        Me.txt72.LenDataSource = 10
        Me.txt72.LinkTo = "lbl72"
        Me.txt72.Location = New System.Drawing.Point(210, 132)
        Me.txt72.Multiline = True
        Me.txt72.Name = "txt72"
        Me.txt72.QuebraAutomaticaLinha = False
        Me.txt72.RightJustified = False
        Me.txt72.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt72.ShowSearchIconOnGotFocus = False
        Me.txt72.Size = New System.Drawing.Size(120, 14)
        Me.txt72.String = ""
        Me.txt72.SuppressZeros = False
        Me.txt72.TabIndex = 145
        Me.txt72.TabOrder = 6
        Me.txt72.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt72.ToPane = 1
        Me.txt72.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt72.Value = ""
        Me.txt72.WithEvents = False
        '
        'lblFC
        '
        Me.lblFC.AffectsFormMode = True
        Me.lblFC.Caption = "Previsão de fluxo de carga - Preencher os campos Origem, Destino e Passagem com a " &
    "Sigla ou código interno da Filial/Porto/Estação/Aeroporto de Origem"
        Me.lblFC.Description = ""
        Me.lblFC.DisplayDesc = False
        Me.lblFC.FontSize = -1
        Me.lblFC.FromPane = 0
        Me.lblFC.Image = Nothing
        Me.lblFC.LinkTo = ""
        Me.lblFC.Location = New System.Drawing.Point(6, 104)
        Me.lblFC.Name = "lblFC"
        Me.lblFC.RightJustified = False
        Me.lblFC.Size = New System.Drawing.Size(850, 14)
        Me.lblFC.TabIndex = 140
        Me.lblFC.Text = "Previsão de fluxo de carga - Preencher os campos Origem, Destino e Passagem com a " &
    "Sigla ou código interno da Filial/Porto/Estação/Aeroporto de Origem"
        Me.lblFC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblFC.ToPane = 0
        Me.lblFC.WithEvents = False
        '
        'lblRet
        '
        Me.lblRet.AffectsFormMode = True
        Me.lblRet.Caption = "Retira"
        Me.lblRet.Description = ""
        Me.lblRet.DisplayDesc = False
        Me.lblRet.FontSize = -1
        Me.lblRet.FromPane = 0
        Me.lblRet.Image = Nothing
        Me.lblRet.LinkTo = ""
        Me.lblRet.Location = New System.Drawing.Point(6, 330)
        Me.lblRet.Name = "lblRet"
        Me.lblRet.RightJustified = False
        Me.lblRet.Size = New System.Drawing.Size(416, 14)
        Me.lblRet.TabIndex = 139
        Me.lblRet.Text = "Retira"
        Me.lblRet.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblRet.ToPane = 0
        Me.lblRet.WithEvents = False
        '
        'lbl29
        '
        Me.lbl29.AffectsFormMode = True
        Me.lbl29.Caption = "Recebedor retira no Aeroporto, Filial, Porto ou Estação de Destino?"
        Me.lbl29.Description = "Recebedor retira no Aeroporto, Filial, Porto ou Estação de Destino?"
        Me.lbl29.DisplayDesc = True
        Me.lbl29.FontSize = -1
        Me.lbl29.FromPane = 0
        Me.lbl29.Image = Nothing
        Me.lbl29.LinkTo = "txt29"
        Me.lbl29.Location = New System.Drawing.Point(6, 351)
        Me.lbl29.Name = "lbl29"
        Me.lbl29.RightJustified = False
        Me.lbl29.Size = New System.Drawing.Size(365, 14)
        Me.lbl29.TabIndex = 135
        Me.lbl29.Text = "Recebedor retira no Aeroporto, Filial, Porto ou Estação de Destino?"
        Me.lbl29.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl29.ToPane = 0
        Me.lbl29.WithEvents = False
        '
        'txt29
        '
        Me.txt29.Active = False
        Me.txt29.AffectsFormMode = True
        Me.txt29.BackColor = -1
        Me.txt29.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt29.DataSourceTableName = Nothing
        Me.txt29.DataSourceUID = Nothing
        Me.txt29.Description = "Recebedor retira no Aeroporto, Filial, Porto ou Estação de Destino?"
        Me.txt29.DisplayDesc = True
        Me.txt29.FontSize = -1
        Me.txt29.FromPane = 0
        Me.txt29.LenDataSource = 1
        Me.txt29.LinkTo = "lbl29"
        Me.txt29.Location = New System.Drawing.Point(377, 351)
        Me.txt29.Multiline = True
        Me.txt29.Name = "txt29"
        Me.txt29.RightJustified = False
        Me.txt29.ShowSearchIconOnGotFocus = False
        Me.txt29.Size = New System.Drawing.Size(45, 14)
        Me.txt29.TabIndex = 136
        Me.txt29.TabOrder = 9
        Me.txt29.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt29.ToPane = 1
        Me.txt29.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt29.WithEvents = False
        '
        'lbl30
        '
        Me.lbl30.AffectsFormMode = True
        Me.lbl30.Caption = "Detalhes do retira"
        Me.lbl30.Description = ""
        Me.lbl30.DisplayDesc = False
        Me.lbl30.FontSize = -1
        Me.lbl30.FromPane = 0
        Me.lbl30.Image = Nothing
        Me.lbl30.LinkTo = "txt30"
        Me.lbl30.Location = New System.Drawing.Point(6, 371)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.RightJustified = False
        Me.lbl30.Size = New System.Drawing.Size(160, 14)
        Me.lbl30.TabIndex = 138
        Me.lbl30.Text = "Detalhes do retira"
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
        Me.txt30.FontSize = -1
        Me.txt30.FromPane = 0
        Me.txt30.LenDataSource = 160
        Me.txt30.LinkTo = "lbl30"
        Me.txt30.Location = New System.Drawing.Point(181, 371)
        Me.txt30.Multiline = True
        Me.txt30.Name = "txt30"
        Me.txt30.QuebraAutomaticaLinha = False
        Me.txt30.RightJustified = False
        Me.txt30.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt30.ShowSearchIconOnGotFocus = False
        Me.txt30.Size = New System.Drawing.Size(241, 14)
        Me.txt30.String = ""
        Me.txt30.SuppressZeros = False
        Me.txt30.TabIndex = 137
        Me.txt30.TabOrder = 10
        Me.txt30.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt30.ToPane = 1
        Me.txt30.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt30.Value = ""
        Me.txt30.WithEvents = False
        '
        'lblObsPD
        '
        Me.lblObsPD.AffectsFormMode = True
        Me.lblObsPD.Caption = "Previsão de entrega"
        Me.lblObsPD.Description = ""
        Me.lblObsPD.DisplayDesc = False
        Me.lblObsPD.FontSize = -1
        Me.lblObsPD.FromPane = 0
        Me.lblObsPD.Image = Nothing
        Me.lblObsPD.LinkTo = ""
        Me.lblObsPD.Location = New System.Drawing.Point(6, 10)
        Me.lblObsPD.Name = "lblObsPD"
        Me.lblObsPD.RightJustified = False
        Me.lblObsPD.Size = New System.Drawing.Size(445, 14)
        Me.lblObsPD.TabIndex = 134
        Me.lblObsPD.Text = "Previsão de entrega"
        Me.lblObsPD.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblObsPD.ToPane = 0
        Me.lblObsPD.WithEvents = False
        '
        'lbl60
        '
        Me.lbl60.AffectsFormMode = True
        Me.lbl60.Caption = "Previsão de data"
        Me.lbl60.Description = ""
        Me.lbl60.DisplayDesc = False
        Me.lbl60.FontSize = -1
        Me.lbl60.FromPane = 0
        Me.lbl60.Image = Nothing
        Me.lbl60.LinkTo = "txt60"
        Me.lbl60.Location = New System.Drawing.Point(6, 33)
        Me.lbl60.Name = "lbl60"
        Me.lbl60.RightJustified = False
        Me.lbl60.Size = New System.Drawing.Size(160, 14)
        Me.lbl60.TabIndex = 123
        Me.lbl60.Text = "Previsão de data"
        Me.lbl60.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl60.ToPane = 0
        Me.lbl60.WithEvents = False
        '
        'txt60
        '
        Me.txt60.Active = False
        Me.txt60.AffectsFormMode = True
        Me.txt60.BackColor = -1
        Me.txt60.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt60.DataSourceTableName = Nothing
        Me.txt60.DataSourceUID = Nothing
        Me.txt60.Description = ""
        Me.txt60.DisplayDesc = True
        Me.txt60.FontSize = -1
        Me.txt60.FromPane = 0
        Me.txt60.LenDataSource = 1
        Me.txt60.LinkTo = "lbl60"
        Me.txt60.Location = New System.Drawing.Point(210, 33)
        Me.txt60.Multiline = True
        Me.txt60.Name = "txt60"
        Me.txt60.RightJustified = False
        Me.txt60.ShowSearchIconOnGotFocus = False
        Me.txt60.Size = New System.Drawing.Size(120, 14)
        Me.txt60.TabIndex = 122
        Me.txt60.TabOrder = 0
        Me.txt60.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt60.ToPane = 1
        Me.txt60.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt60.WithEvents = True
        '
        'lbl61
        '
        Me.lbl61.AffectsFormMode = True
        Me.lbl61.Caption = "Data 1"
        Me.lbl61.Description = ""
        Me.lbl61.DisplayDesc = False
        Me.lbl61.FontSize = -1
        Me.lbl61.FromPane = 0
        Me.lbl61.Image = Nothing
        Me.lbl61.LinkTo = "txt61"
        Me.lbl61.Location = New System.Drawing.Point(6, 53)
        Me.lbl61.Name = "lbl61"
        Me.lbl61.RightJustified = False
        Me.lbl61.Size = New System.Drawing.Size(160, 14)
        Me.lbl61.TabIndex = 125
        Me.lbl61.Text = "Data 1"
        Me.lbl61.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl61.ToPane = 0
        Me.lbl61.WithEvents = False
        '
        'txt61
        '
        Me.txt61.Active = False
        Me.txt61.AffectsFormMode = True
        Me.txt61.BackColor = -1
        Me.txt61.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt61.DataSourceTableName = Nothing
        Me.txt61.DataSourceUID = Nothing
        Me.txt61.Description = ""
        Me.txt61.DisplayDesc = False
        Me.txt61.FontSize = -1
        Me.txt61.FromPane = 0
        Me.txt61.LenDataSource = 10
        Me.txt61.LinkTo = "lbl61"
        Me.txt61.Location = New System.Drawing.Point(210, 53)
        Me.txt61.Multiline = True
        Me.txt61.Name = "txt61"
        Me.txt61.QuebraAutomaticaLinha = False
        Me.txt61.RightJustified = False
        Me.txt61.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt61.ShowSearchIconOnGotFocus = False
        Me.txt61.Size = New System.Drawing.Size(120, 14)
        Me.txt61.String = ""
        Me.txt61.SuppressZeros = False
        Me.txt61.TabIndex = 124
        Me.txt61.TabOrder = 1
        Me.txt61.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt61.ToPane = 1
        Me.txt61.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt61.Value = ""
        Me.txt61.WithEvents = False
        '
        'lbl62
        '
        Me.lbl62.AffectsFormMode = True
        Me.lbl62.Caption = "Data 2"
        Me.lbl62.Description = ""
        Me.lbl62.DisplayDesc = False
        Me.lbl62.FontSize = -1
        Me.lbl62.FromPane = 0
        Me.lbl62.Image = Nothing
        Me.lbl62.LinkTo = "txt62"
        Me.lbl62.Location = New System.Drawing.Point(6, 73)
        Me.lbl62.Name = "lbl62"
        Me.lbl62.RightJustified = False
        Me.lbl62.Size = New System.Drawing.Size(160, 14)
        Me.lbl62.TabIndex = 127
        Me.lbl62.Text = "Data 2"
        Me.lbl62.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl62.ToPane = 0
        Me.lbl62.WithEvents = False
        '
        'txt62
        '
        Me.txt62.Active = False
        Me.txt62.AffectsFormMode = True
        Me.txt62.BackColor = -1
        Me.txt62.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt62.DataSourceTableName = Nothing
        Me.txt62.DataSourceUID = Nothing
        Me.txt62.Description = ""
        Me.txt62.DisplayDesc = False
        Me.txt62.FontSize = -1
        Me.txt62.FromPane = 0
        Me.txt62.LenDataSource = 10
        Me.txt62.LinkTo = "lbl62"
        Me.txt62.Location = New System.Drawing.Point(210, 73)
        Me.txt62.Multiline = True
        Me.txt62.Name = "txt62"
        Me.txt62.QuebraAutomaticaLinha = False
        Me.txt62.RightJustified = False
        Me.txt62.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt62.ShowSearchIconOnGotFocus = False
        Me.txt62.Size = New System.Drawing.Size(120, 14)
        Me.txt62.String = ""
        Me.txt62.SuppressZeros = False
        Me.txt62.TabIndex = 126
        Me.txt62.TabOrder = 2
        Me.txt62.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt62.ToPane = 1
        Me.txt62.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt62.Value = ""
        Me.txt62.WithEvents = False
        '
        'lbl63
        '
        Me.lbl63.AffectsFormMode = True
        Me.lbl63.Caption = "Previsão de horário"
        Me.lbl63.Description = ""
        Me.lbl63.DisplayDesc = False
        Me.lbl63.FontSize = -1
        Me.lbl63.FromPane = 0
        Me.lbl63.Image = Nothing
        Me.lbl63.LinkTo = "txt63"
        Me.lbl63.Location = New System.Drawing.Point(457, 33)
        Me.lbl63.Name = "lbl63"
        Me.lbl63.RightJustified = False
        Me.lbl63.Size = New System.Drawing.Size(160, 14)
        Me.lbl63.TabIndex = 129
        Me.lbl63.Text = "Previsão de horário"
        Me.lbl63.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl63.ToPane = 0
        Me.lbl63.WithEvents = False
        '
        'txt63
        '
        Me.txt63.Active = False
        Me.txt63.AffectsFormMode = True
        Me.txt63.BackColor = -1
        Me.txt63.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt63.DataSourceTableName = Nothing
        Me.txt63.DataSourceUID = Nothing
        Me.txt63.Description = ""
        Me.txt63.DisplayDesc = True
        Me.txt63.FontSize = -1
        Me.txt63.FromPane = 0
        Me.txt63.LenDataSource = 1
        Me.txt63.LinkTo = "lbl63"
        Me.txt63.Location = New System.Drawing.Point(661, 33)
        Me.txt63.Multiline = True
        Me.txt63.Name = "txt63"
        Me.txt63.RightJustified = False
        Me.txt63.ShowSearchIconOnGotFocus = False
        Me.txt63.Size = New System.Drawing.Size(120, 14)
        Me.txt63.TabIndex = 128
        Me.txt63.TabOrder = 3
        Me.txt63.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt63.ToPane = 1
        Me.txt63.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt63.WithEvents = True
        '
        'lbl64
        '
        Me.lbl64.AffectsFormMode = True
        Me.lbl64.Caption = "Hora 1"
        Me.lbl64.Description = ""
        Me.lbl64.DisplayDesc = False
        Me.lbl64.FontSize = -1
        Me.lbl64.FromPane = 0
        Me.lbl64.Image = Nothing
        Me.lbl64.LinkTo = "txt64"
        Me.lbl64.Location = New System.Drawing.Point(457, 53)
        Me.lbl64.Name = "lbl64"
        Me.lbl64.RightJustified = False
        Me.lbl64.Size = New System.Drawing.Size(160, 14)
        Me.lbl64.TabIndex = 131
        Me.lbl64.Text = "Hora 1"
        Me.lbl64.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl64.ToPane = 0
        Me.lbl64.WithEvents = False
        '
        'txt64
        '
        Me.txt64.Active = False
        Me.txt64.AffectsFormMode = True
        Me.txt64.BackColor = -1
        Me.txt64.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt64.DataSourceTableName = Nothing
        Me.txt64.DataSourceUID = Nothing
        Me.txt64.Description = ""
        Me.txt64.DisplayDesc = False
        Me.txt64.FontSize = -1
        Me.txt64.FromPane = 0
        Me.txt64.LenDataSource = 10
        Me.txt64.LinkTo = "lbl64"
        Me.txt64.Location = New System.Drawing.Point(661, 53)
        Me.txt64.Multiline = True
        Me.txt64.Name = "txt64"
        Me.txt64.QuebraAutomaticaLinha = False
        Me.txt64.RightJustified = False
        Me.txt64.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt64.ShowSearchIconOnGotFocus = False
        Me.txt64.Size = New System.Drawing.Size(120, 14)
        Me.txt64.String = ""
        Me.txt64.SuppressZeros = False
        Me.txt64.TabIndex = 130
        Me.txt64.TabOrder = 4
        Me.txt64.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt64.ToPane = 1
        Me.txt64.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt64.Value = ""
        Me.txt64.WithEvents = False
        '
        'lbl65
        '
        Me.lbl65.AffectsFormMode = True
        Me.lbl65.Caption = "Hora 2"
        Me.lbl65.Description = ""
        Me.lbl65.DisplayDesc = False
        Me.lbl65.FontSize = -1
        Me.lbl65.FromPane = 0
        Me.lbl65.Image = Nothing
        Me.lbl65.LinkTo = "txt65"
        Me.lbl65.Location = New System.Drawing.Point(457, 73)
        Me.lbl65.Name = "lbl65"
        Me.lbl65.RightJustified = False
        Me.lbl65.Size = New System.Drawing.Size(160, 14)
        Me.lbl65.TabIndex = 133
        Me.lbl65.Text = "Hora 2"
        Me.lbl65.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl65.ToPane = 0
        Me.lbl65.WithEvents = False
        '
        'txt65
        '
        Me.txt65.Active = False
        Me.txt65.AffectsFormMode = True
        Me.txt65.BackColor = -1
        Me.txt65.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt65.DataSourceTableName = Nothing
        Me.txt65.DataSourceUID = Nothing
        Me.txt65.Description = ""
        Me.txt65.DisplayDesc = False
        Me.txt65.FontSize = -1
        Me.txt65.FromPane = 0
        Me.txt65.LenDataSource = 10
        Me.txt65.LinkTo = "lbl65"
        Me.txt65.Location = New System.Drawing.Point(661, 73)
        Me.txt65.Multiline = True
        Me.txt65.Name = "txt65"
        Me.txt65.QuebraAutomaticaLinha = False
        Me.txt65.RightJustified = False
        Me.txt65.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt65.ShowSearchIconOnGotFocus = False
        Me.txt65.Size = New System.Drawing.Size(120, 14)
        Me.txt65.String = ""
        Me.txt65.SuppressZeros = False
        Me.txt65.TabIndex = 132
        Me.txt65.TabOrder = 5
        Me.txt65.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt65.ToPane = 1
        Me.txt65.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt65.Value = ""
        Me.txt65.WithEvents = False
        '
        'tabVlr
        '
        Me.tabVlr.Controls.Add(Me.ddlPpUFD)
        Me.tabVlr.Controls.Add(Me.lblVFCP)
        Me.tabVlr.Controls.Add(Me.txtVFCP)
        Me.tabVlr.Controls.Add(Me.lblPFCP)
        Me.tabVlr.Controls.Add(Me.txtPFCP)
        Me.tabVlr.Controls.Add(Me.lblVPUFD)
        Me.tabVlr.Controls.Add(Me.txtVPUFD)
        Me.tabVlr.Controls.Add(Me.lblVPUFR)
        Me.tabVlr.Controls.Add(Me.txtVPUFR)
        Me.tabVlr.Controls.Add(Me.lblPpUFD)
        Me.tabVlr.Controls.Add(Me.lblAliqInt)
        Me.tabVlr.Controls.Add(Me.txtAliqInt)
        Me.tabVlr.Controls.Add(Me.lblAliqUFD)
        Me.tabVlr.Controls.Add(Me.txtAliqUFD)
        Me.tabVlr.Controls.Add(Me.lblBCUFD)
        Me.tabVlr.Controls.Add(Me.txtBCUFD)
        Me.tabVlr.Controls.Add(Me.btnZIMP2)
        Me.tabVlr.Controls.Add(Me.lblUFDest)
        Me.tabVlr.Controls.Add(Me.btnZIMP)
        Me.tabVlr.Controls.Add(Me.lbl290)
        Me.tabVlr.Controls.Add(Me.txt290)
        Me.tabVlr.Controls.Add(Me.lbl291)
        Me.tabVlr.Controls.Add(Me.txt291)
        Me.tabVlr.Controls.Add(Me.lbl292)
        Me.tabVlr.Controls.Add(Me.txt292)
        Me.tabVlr.Controls.Add(Me.lbl293)
        Me.tabVlr.Controls.Add(Me.txt293)
        Me.tabVlr.Controls.Add(Me.lbl294)
        Me.tabVlr.Controls.Add(Me.txt294)
        Me.tabVlr.Controls.Add(Me.lbl295)
        Me.tabVlr.Controls.Add(Me.txt295)
        Me.tabVlr.Controls.Add(Me.lblOImp)
        Me.tabVlr.Controls.Add(Me.lbl270)
        Me.tabVlr.Controls.Add(Me.txt270)
        Me.tabVlr.Controls.Add(Me.lbl271)
        Me.tabVlr.Controls.Add(Me.txt271)
        Me.tabVlr.Controls.Add(Me.lblOPS)
        Me.tabVlr.Controls.Add(Me.lbl250)
        Me.tabVlr.Controls.Add(Me.txt250)
        Me.tabVlr.Controls.Add(Me.lbl251)
        Me.tabVlr.Controls.Add(Me.txt251)
        Me.tabVlr.Location = New System.Drawing.Point(4, 22)
        Me.tabVlr.Name = "tabVlr"
        Me.tabVlr.Padding = New System.Windows.Forms.Padding(3)
        Me.tabVlr.Size = New System.Drawing.Size(937, 430)
        Me.tabVlr.TabIndex = 9
        Me.tabVlr.Text = "Serviços e Impostos"
        Me.tabVlr.UseVisualStyleBackColor = True
        '
        'ddlPpUFD
        '
        Me.ddlPpUFD.Active = False
        Me.ddlPpUFD.AffectsFormMode = True
        Me.ddlPpUFD.BackColor = -1
        Me.ddlPpUFD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ddlPpUFD.DataSourceTableName = Nothing
        Me.ddlPpUFD.DataSourceUID = Nothing
        Me.ddlPpUFD.Description = ""
        Me.ddlPpUFD.DisplayDesc = True
        Me.ddlPpUFD.FontSize = -1
        Me.ddlPpUFD.FromPane = 0
        Me.ddlPpUFD.LenDataSource = 2
        Me.ddlPpUFD.LinkTo = "lblPpUFD"
        Me.ddlPpUFD.Location = New System.Drawing.Point(797, 255)
        Me.ddlPpUFD.Multiline = True
        Me.ddlPpUFD.Name = "ddlPpUFD"
        Me.ddlPpUFD.RightJustified = False
        Me.ddlPpUFD.ShowSearchIconOnGotFocus = False
        Me.ddlPpUFD.Size = New System.Drawing.Size(121, 14)
        Me.ddlPpUFD.TabIndex = 72
        Me.ddlPpUFD.TabOrder = 13
        Me.ddlPpUFD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.ddlPpUFD.ToPane = 1
        Me.ddlPpUFD.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.ddlPpUFD.WithEvents = True
        '
        'lblVFCP
        '
        Me.lblVFCP.AffectsFormMode = True
        Me.lblVFCP.Caption = "Valor ICMS Fundo de Combate à Pobreza UF Destino"
        Me.lblVFCP.Description = ""
        Me.lblVFCP.DisplayDesc = False
        Me.lblVFCP.FontSize = -1
        Me.lblVFCP.FromPane = 0
        Me.lblVFCP.Image = Nothing
        Me.lblVFCP.LinkTo = "txtVFCP"
        Me.lblVFCP.Location = New System.Drawing.Point(432, 337)
        Me.lblVFCP.Name = "lblVFCP"
        Me.lblVFCP.RightJustified = False
        Me.lblVFCP.Size = New System.Drawing.Size(261, 14)
        Me.lblVFCP.TabIndex = 70
        Me.lblVFCP.Text = "Valor ICMS Fundo de Combate à Pobreza UF Destino"
        Me.lblVFCP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblVFCP.ToPane = 0
        Me.lblVFCP.WithEvents = False
        '
        'txtVFCP
        '
        Me.txtVFCP.Active = False
        Me.txtVFCP.AffectsFormMode = True
        Me.txtVFCP.BackColor = -1
        Me.txtVFCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVFCP.DataSourceTableName = Nothing
        Me.txtVFCP.DataSourceUID = Nothing
        Me.txtVFCP.Description = ""
        Me.txtVFCP.DisplayDesc = False
        Me.txtVFCP.FontSize = -1
        Me.txtVFCP.FromPane = 0
        Me.txtVFCP.LenDataSource = 53
        Me.txtVFCP.LinkTo = "lblVFCP"
        Me.txtVFCP.Location = New System.Drawing.Point(797, 335)
        Me.txtVFCP.Multiline = True
        Me.txtVFCP.Name = "txtVFCP"
        Me.txtVFCP.QuebraAutomaticaLinha = False
        Me.txtVFCP.RightJustified = False
        Me.txtVFCP.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtVFCP.ShowSearchIconOnGotFocus = False
        Me.txtVFCP.Size = New System.Drawing.Size(121, 14)
        Me.txtVFCP.String = ""
        Me.txtVFCP.SuppressZeros = False
        Me.txtVFCP.TabIndex = 71
        Me.txtVFCP.TabOrder = 17
        Me.txtVFCP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtVFCP.ToPane = 1
        Me.txtVFCP.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txtVFCP.Value = ""
        Me.txtVFCP.WithEvents = False
        '
        'lblPFCP
        '
        Me.lblPFCP.AffectsFormMode = True
        Me.lblPFCP.Caption = "% ICMS ao Fundo de Combate à Pobreza UF Destino"
        Me.lblPFCP.Description = ""
        Me.lblPFCP.DisplayDesc = False
        Me.lblPFCP.FontSize = -1
        Me.lblPFCP.FromPane = 0
        Me.lblPFCP.Image = Nothing
        Me.lblPFCP.LinkTo = "txtPFCP"
        Me.lblPFCP.Location = New System.Drawing.Point(432, 317)
        Me.lblPFCP.Name = "lblPFCP"
        Me.lblPFCP.RightJustified = False
        Me.lblPFCP.Size = New System.Drawing.Size(261, 14)
        Me.lblPFCP.TabIndex = 68
        Me.lblPFCP.Text = "% ICMS ao Fundo de Combate à Pobreza UF Destino"
        Me.lblPFCP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblPFCP.ToPane = 0
        Me.lblPFCP.WithEvents = False
        '
        'txtPFCP
        '
        Me.txtPFCP.Active = False
        Me.txtPFCP.AffectsFormMode = True
        Me.txtPFCP.BackColor = -1
        Me.txtPFCP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPFCP.DataSourceTableName = Nothing
        Me.txtPFCP.DataSourceUID = Nothing
        Me.txtPFCP.Description = ""
        Me.txtPFCP.DisplayDesc = False
        Me.txtPFCP.FontSize = -1
        Me.txtPFCP.FromPane = 0
        Me.txtPFCP.LenDataSource = 53
        Me.txtPFCP.LinkTo = "lblPFCP"
        Me.txtPFCP.Location = New System.Drawing.Point(797, 315)
        Me.txtPFCP.Multiline = True
        Me.txtPFCP.Name = "txtPFCP"
        Me.txtPFCP.QuebraAutomaticaLinha = False
        Me.txtPFCP.RightJustified = False
        Me.txtPFCP.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPFCP.ShowSearchIconOnGotFocus = False
        Me.txtPFCP.Size = New System.Drawing.Size(121, 14)
        Me.txtPFCP.String = ""
        Me.txtPFCP.SuppressZeros = False
        Me.txtPFCP.TabIndex = 69
        Me.txtPFCP.TabOrder = 16
        Me.txtPFCP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtPFCP.ToPane = 1
        Me.txtPFCP.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txtPFCP.Value = ""
        Me.txtPFCP.WithEvents = False
        '
        'lblVPUFD
        '
        Me.lblVPUFD.AffectsFormMode = True
        Me.lblVPUFD.Caption = "Valor do ICMS de partilha para a UF de destino"
        Me.lblVPUFD.Description = ""
        Me.lblVPUFD.DisplayDesc = False
        Me.lblVPUFD.FontSize = -1
        Me.lblVPUFD.FromPane = 0
        Me.lblVPUFD.Image = Nothing
        Me.lblVPUFD.LinkTo = "txtVPUFD"
        Me.lblVPUFD.Location = New System.Drawing.Point(432, 297)
        Me.lblVPUFD.Name = "lblVPUFD"
        Me.lblVPUFD.RightJustified = False
        Me.lblVPUFD.Size = New System.Drawing.Size(261, 14)
        Me.lblVPUFD.TabIndex = 66
        Me.lblVPUFD.Text = "Valor do ICMS de partilha para a UF de destino"
        Me.lblVPUFD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblVPUFD.ToPane = 0
        Me.lblVPUFD.WithEvents = False
        '
        'txtVPUFD
        '
        Me.txtVPUFD.Active = False
        Me.txtVPUFD.AffectsFormMode = True
        Me.txtVPUFD.BackColor = -1
        Me.txtVPUFD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVPUFD.DataSourceTableName = Nothing
        Me.txtVPUFD.DataSourceUID = Nothing
        Me.txtVPUFD.Description = ""
        Me.txtVPUFD.DisplayDesc = False
        Me.txtVPUFD.FontSize = -1
        Me.txtVPUFD.FromPane = 0
        Me.txtVPUFD.LenDataSource = 53
        Me.txtVPUFD.LinkTo = "lblVPUFD"
        Me.txtVPUFD.Location = New System.Drawing.Point(797, 295)
        Me.txtVPUFD.Multiline = True
        Me.txtVPUFD.Name = "txtVPUFD"
        Me.txtVPUFD.QuebraAutomaticaLinha = False
        Me.txtVPUFD.RightJustified = False
        Me.txtVPUFD.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtVPUFD.ShowSearchIconOnGotFocus = False
        Me.txtVPUFD.Size = New System.Drawing.Size(121, 14)
        Me.txtVPUFD.String = ""
        Me.txtVPUFD.SuppressZeros = False
        Me.txtVPUFD.TabIndex = 67
        Me.txtVPUFD.TabOrder = 15
        Me.txtVPUFD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtVPUFD.ToPane = 1
        Me.txtVPUFD.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txtVPUFD.Value = ""
        Me.txtVPUFD.WithEvents = False
        '
        'lblVPUFR
        '
        Me.lblVPUFR.AffectsFormMode = True
        Me.lblVPUFR.Caption = "Valor do ICMS de partilha para a UF remetente"
        Me.lblVPUFR.Description = ""
        Me.lblVPUFR.DisplayDesc = False
        Me.lblVPUFR.FontSize = -1
        Me.lblVPUFR.FromPane = 0
        Me.lblVPUFR.Image = Nothing
        Me.lblVPUFR.LinkTo = "txtVPUFR"
        Me.lblVPUFR.Location = New System.Drawing.Point(432, 277)
        Me.lblVPUFR.Name = "lblVPUFR"
        Me.lblVPUFR.RightJustified = False
        Me.lblVPUFR.Size = New System.Drawing.Size(261, 14)
        Me.lblVPUFR.TabIndex = 64
        Me.lblVPUFR.Text = "Valor do ICMS de partilha para a UF remetente"
        Me.lblVPUFR.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblVPUFR.ToPane = 0
        Me.lblVPUFR.WithEvents = False
        '
        'txtVPUFR
        '
        Me.txtVPUFR.Active = False
        Me.txtVPUFR.AffectsFormMode = True
        Me.txtVPUFR.BackColor = -1
        Me.txtVPUFR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVPUFR.DataSourceTableName = Nothing
        Me.txtVPUFR.DataSourceUID = Nothing
        Me.txtVPUFR.Description = ""
        Me.txtVPUFR.DisplayDesc = False
        Me.txtVPUFR.FontSize = -1
        Me.txtVPUFR.FromPane = 0
        Me.txtVPUFR.LenDataSource = 53
        Me.txtVPUFR.LinkTo = "lblVPUFR"
        Me.txtVPUFR.Location = New System.Drawing.Point(797, 275)
        Me.txtVPUFR.Multiline = True
        Me.txtVPUFR.Name = "txtVPUFR"
        Me.txtVPUFR.QuebraAutomaticaLinha = False
        Me.txtVPUFR.RightJustified = False
        Me.txtVPUFR.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtVPUFR.ShowSearchIconOnGotFocus = False
        Me.txtVPUFR.Size = New System.Drawing.Size(121, 14)
        Me.txtVPUFR.String = ""
        Me.txtVPUFR.SuppressZeros = False
        Me.txtVPUFR.TabIndex = 65
        Me.txtVPUFR.TabOrder = 14
        Me.txtVPUFR.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtVPUFR.ToPane = 1
        Me.txtVPUFR.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txtVPUFR.Value = ""
        Me.txtVPUFR.WithEvents = False
        '
        'lblPpUFD
        '
        Me.lblPpUFD.AffectsFormMode = True
        Me.lblPpUFD.Caption = "% de partilha para a UF de destino"
        Me.lblPpUFD.Description = ""
        Me.lblPpUFD.DisplayDesc = False
        Me.lblPpUFD.FontSize = -1
        Me.lblPpUFD.FromPane = 0
        Me.lblPpUFD.Image = Nothing
        Me.lblPpUFD.LinkTo = "ddlPpUFD"
        Me.lblPpUFD.Location = New System.Drawing.Point(432, 257)
        Me.lblPpUFD.Name = "lblPpUFD"
        Me.lblPpUFD.RightJustified = False
        Me.lblPpUFD.Size = New System.Drawing.Size(261, 14)
        Me.lblPpUFD.TabIndex = 63
        Me.lblPpUFD.Text = "% de partilha para a UF de destino"
        Me.lblPpUFD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblPpUFD.ToPane = 0
        Me.lblPpUFD.WithEvents = False
        '
        'lblAliqInt
        '
        Me.lblAliqInt.AffectsFormMode = True
        Me.lblAliqInt.Caption = "Alíquota Interestadual"
        Me.lblAliqInt.Description = ""
        Me.lblAliqInt.DisplayDesc = False
        Me.lblAliqInt.FontSize = -1
        Me.lblAliqInt.FromPane = 0
        Me.lblAliqInt.Image = Nothing
        Me.lblAliqInt.LinkTo = "txtAliqInt"
        Me.lblAliqInt.Location = New System.Drawing.Point(432, 237)
        Me.lblAliqInt.Name = "lblAliqInt"
        Me.lblAliqInt.RightJustified = False
        Me.lblAliqInt.Size = New System.Drawing.Size(261, 14)
        Me.lblAliqInt.TabIndex = 61
        Me.lblAliqInt.Text = "Alíquota Interestadual"
        Me.lblAliqInt.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblAliqInt.ToPane = 0
        Me.lblAliqInt.WithEvents = False
        '
        'txtAliqInt
        '
        Me.txtAliqInt.Active = False
        Me.txtAliqInt.AffectsFormMode = True
        Me.txtAliqInt.BackColor = -1
        Me.txtAliqInt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAliqInt.DataSourceTableName = Nothing
        Me.txtAliqInt.DataSourceUID = Nothing
        Me.txtAliqInt.Description = ""
        Me.txtAliqInt.DisplayDesc = False
        Me.txtAliqInt.FontSize = -1
        Me.txtAliqInt.FromPane = 0
        Me.txtAliqInt.LenDataSource = 53
        Me.txtAliqInt.LinkTo = "lblAliqInt"
        Me.txtAliqInt.Location = New System.Drawing.Point(797, 235)
        Me.txtAliqInt.Multiline = True
        Me.txtAliqInt.Name = "txtAliqInt"
        Me.txtAliqInt.QuebraAutomaticaLinha = False
        Me.txtAliqInt.RightJustified = False
        Me.txtAliqInt.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtAliqInt.ShowSearchIconOnGotFocus = False
    End Sub

End Class
End Namespace
