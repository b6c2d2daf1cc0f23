Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LORLEZARestXML
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnRest = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblDe = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtDe = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblDir = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtAte = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblAte = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtDir = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDir = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblTipos = New B1.Forms.Adapters.StaticTextAdapter()
        Me.ckEnt = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckDev = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckNFS = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckDevNFS = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckDevNFE = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckNFE = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckDevMerc = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckRecMerc = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckAll = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.lblIniOpe = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblRes = New B1.Forms.Adapters.StaticTextAdapter()
        Me.ckAllDiv = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckAno = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckMes = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckDia = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ckSob = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.ddlFil = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblFil = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblPar = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPar = New B1.Forms.Adapters.EditTextAdapter()
        Me.ckJuntaXml = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.SuspendLayout()
        '
        'btnRest
        '
        Me.btnRest.AffectsFormMode = True
        Me.btnRest.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnRest.Caption = "Restaurar"
        Me.btnRest.ChooseFromListUID = ""
        Me.btnRest.Description = ""
        Me.btnRest.DisplayDesc = False
        Me.btnRest.FontSize = -1
        Me.btnRest.FromPane = 0
        Me.btnRest.Image = ""
        Me.btnRest.LinkTo = ""
        Me.btnRest.Location = New System.Drawing.Point(16, 200)
        Me.btnRest.Name = "btnRest"
        Me.btnRest.RightJustified = False
        Me.btnRest.Size = New System.Drawing.Size(76, 20)
        Me.btnRest.TabIndex = 25
        Me.btnRest.Text = "Restaurar"
        Me.btnRest.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnRest.ToPane = 0
        Me.btnRest.UseVisualStyleBackColor = True
        Me.btnRest.[WithEvents] = True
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
        Me.btnCancel.Location = New System.Drawing.Point(98, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.[WithEvents] = True
        '
        'lblDe
        '
        Me.lblDe.AffectsFormMode = True
        Me.lblDe.Caption = "Lançandos-de"
        Me.lblDe.Description = ""
        Me.lblDe.DisplayDesc = False
        Me.lblDe.FontSize = -1
        Me.lblDe.FromPane = 0
        Me.lblDe.Image = Nothing
        Me.lblDe.LinkTo = "txtDe"
        Me.lblDe.Location = New System.Drawing.Point(13, 45)
        Me.lblDe.Name = "lblDe"
        Me.lblDe.RightJustified = False
        Me.lblDe.Size = New System.Drawing.Size(75, 14)
        Me.lblDe.TabIndex = 31
        Me.lblDe.Text = "Lançandos-de"
        Me.lblDe.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblDe.ToPane = 0
        Me.lblDe.[WithEvents] = False
        '
        'txtDe
        '
        Me.txtDe.Active = False
        Me.txtDe.AffectsFormMode = True
        Me.txtDe.BackColor = -1
        Me.txtDe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDe.DataSourceTableName = ""
        Me.txtDe.DataSourceUID = Nothing
        Me.txtDe.Description = ""
        Me.txtDe.DisplayDesc = False
        Me.txtDe.FontSize = -1
        Me.txtDe.FromPane = 0
        Me.txtDe.LenDataSource = 0
        Me.txtDe.LinkTo = "lblDe"
        Me.txtDe.Location = New System.Drawing.Point(98, 45)
        Me.txtDe.Multiline = True
        Me.txtDe.Name = "txtDe"
        Me.txtDe.QuebraAutomaticaLinha = False
        Me.txtDe.RightJustified = False
        Me.txtDe.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtDe.ShowSearchIconOnGotFocus = False
        Me.txtDe.Size = New System.Drawing.Size(100, 14)
        Me.txtDe.[String] = ""
        Me.txtDe.SuppressZeros = False
        Me.txtDe.TabIndex = 32
        Me.txtDe.TabOrder = 2
        Me.txtDe.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txtDe.ToPane = 0
        Me.txtDe.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtDe.Value = ""
        Me.txtDe.[WithEvents] = False
        '
        'lblDir
        '
        Me.lblDir.AffectsFormMode = True
        Me.lblDir.Caption = "Local"
        Me.lblDir.Description = ""
        Me.lblDir.DisplayDesc = False
        Me.lblDir.FontSize = -1
        Me.lblDir.FromPane = 0
        Me.lblDir.Image = Nothing
        Me.lblDir.LinkTo = "txtDir"
        Me.lblDir.Location = New System.Drawing.Point(13, 85)
        Me.lblDir.Name = "lblDir"
        Me.lblDir.RightJustified = False
        Me.lblDir.Size = New System.Drawing.Size(33, 14)
        Me.lblDir.TabIndex = 49
        Me.lblDir.Text = "Local"
        Me.lblDir.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblDir.ToPane = 0
        Me.lblDir.[WithEvents] = False
        '
        'txtAte
        '
        Me.txtAte.Active = False
        Me.txtAte.AffectsFormMode = True
        Me.txtAte.BackColor = -1
        Me.txtAte.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAte.DataSourceTableName = ""
        Me.txtAte.DataSourceUID = Nothing
        Me.txtAte.Description = ""
        Me.txtAte.DisplayDesc = False
        Me.txtAte.FontSize = -1
        Me.txtAte.FromPane = 0
        Me.txtAte.LenDataSource = 0
        Me.txtAte.LinkTo = "lblAte"
        Me.txtAte.Location = New System.Drawing.Point(98, 65)
        Me.txtAte.Multiline = True
        Me.txtAte.Name = "txtAte"
        Me.txtAte.QuebraAutomaticaLinha = False
        Me.txtAte.RightJustified = False
        Me.txtAte.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtAte.ShowSearchIconOnGotFocus = False
        Me.txtAte.Size = New System.Drawing.Size(100, 14)
        Me.txtAte.[String] = ""
        Me.txtAte.SuppressZeros = False
        Me.txtAte.TabIndex = 52
        Me.txtAte.TabOrder = 3
        Me.txtAte.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txtAte.ToPane = 0
        Me.txtAte.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtAte.Value = ""
        Me.txtAte.[WithEvents] = False
        '
        'lblAte
        '
        Me.lblAte.AffectsFormMode = True
        Me.lblAte.Caption = "Lançandos-até"
        Me.lblAte.Description = ""
        Me.lblAte.DisplayDesc = False
        Me.lblAte.FontSize = -1
        Me.lblAte.FromPane = 0
        Me.lblAte.Image = Nothing
        Me.lblAte.LinkTo = "txtAte"
        Me.lblAte.Location = New System.Drawing.Point(13, 65)
        Me.lblAte.Name = "lblAte"
        Me.lblAte.RightJustified = False
        Me.lblAte.Size = New System.Drawing.Size(78, 14)
        Me.lblAte.TabIndex = 51
        Me.lblAte.Text = "Lançandos-até"
        Me.lblAte.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblAte.ToPane = 0
        Me.lblAte.[WithEvents] = False
        '
        'txtDir
        '
        Me.txtDir.Active = False
        Me.txtDir.AffectsFormMode = True
        Me.txtDir.BackColor = -1
        Me.txtDir.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDir.DataSourceTableName = ""
        Me.txtDir.DataSourceUID = Nothing
        Me.txtDir.Description = ""
        Me.txtDir.DisplayDesc = False
        Me.txtDir.FontSize = -1
        Me.txtDir.FromPane = 0
        Me.txtDir.LenDataSource = 0
        Me.txtDir.LinkTo = "lblDir"
        Me.txtDir.Location = New System.Drawing.Point(98, 85)
        Me.txtDir.Multiline = True
        Me.txtDir.Name = "txtDir"
        Me.txtDir.QuebraAutomaticaLinha = False
        Me.txtDir.RightJustified = False
        Me.txtDir.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtDir.ShowSearchIconOnGotFocus = False
        Me.txtDir.Size = New System.Drawing.Size(598, 14)
        Me.txtDir.[String] = ""
        Me.txtDir.SuppressZeros = False
        Me.txtDir.TabIndex = 53
        Me.txtDir.TabOrder = 4
        Me.txtDir.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txtDir.ToPane = 0
        Me.txtDir.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txtDir.Value = ""
        Me.txtDir.[WithEvents] = False
        '
        'btnDir
        '
        Me.btnDir.AffectsFormMode = True
        Me.btnDir.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnDir.Caption = "Procurar"
        Me.btnDir.ChooseFromListUID = ""
        Me.btnDir.Description = ""
        Me.btnDir.DisplayDesc = False
        Me.btnDir.FontSize = -1
        Me.btnDir.FromPane = 0
        Me.btnDir.Image = ""
        Me.btnDir.LinkTo = ""
        Me.btnDir.Location = New System.Drawing.Point(699, 82)
        Me.btnDir.Name = "btnDir"
        Me.btnDir.RightJustified = False
        Me.btnDir.Size = New System.Drawing.Size(76, 20)
        Me.btnDir.TabIndex = 54
        Me.btnDir.Text = "Procurar"
        Me.btnDir.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnDir.ToPane = 0
        Me.btnDir.UseVisualStyleBackColor = True
        Me.btnDir.[WithEvents] = True
        '
        'lblTipos
        '
        Me.lblTipos.AffectsFormMode = True
        Me.lblTipos.Caption = "Tipos"
        Me.lblTipos.Description = ""
        Me.lblTipos.DisplayDesc = False
        Me.lblTipos.FontSize = -1
        Me.lblTipos.FromPane = 0
        Me.lblTipos.Image = Nothing
        Me.lblTipos.LinkTo = "txtDir"
        Me.lblTipos.Location = New System.Drawing.Point(13, 107)
        Me.lblTipos.Name = "lblTipos"
        Me.lblTipos.RightJustified = False
        Me.lblTipos.Size = New System.Drawing.Size(33, 14)
        Me.lblTipos.TabIndex = 55
        Me.lblTipos.Text = "Tipos"
        Me.lblTipos.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblTipos.ToPane = 0
        Me.lblTipos.[WithEvents] = False
        '
        'ckEnt
        '
        Me.ckEnt.AffectsFormMode = True
        Me.ckEnt.Caption = "Entregas"
        Me.ckEnt.DataSourceTableName = ""
        Me.ckEnt.DataSourceUID = Nothing
        Me.ckEnt.Description = ""
        Me.ckEnt.DisplayDesc = False
        Me.ckEnt.FontSize = -1
        Me.ckEnt.FromPane = 0
        Me.ckEnt.Image = Nothing
        Me.ckEnt.LinkTo = ""
        Me.ckEnt.Location = New System.Drawing.Point(98, 107)
        Me.ckEnt.Name = "ckEnt"
        Me.ckEnt.RightJustified = False
        Me.ckEnt.Size = New System.Drawing.Size(68, 14)
        Me.ckEnt.TabIndex = 56
        Me.ckEnt.Text = "Entregas"
        Me.ckEnt.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckEnt.ToPane = 0
        Me.ckEnt.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckEnt, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckEnt.ValOff = Nothing
        Me.ckEnt.ValOn = ""
        Me.ckEnt.[WithEvents] = False
        '
        'ckDev
        '
        Me.ckDev.AffectsFormMode = True
        Me.ckDev.Caption = "Devoluções"
        Me.ckDev.DataSourceTableName = ""
        Me.ckDev.DataSourceUID = Nothing
        Me.ckDev.Description = ""
        Me.ckDev.DisplayDesc = False
        Me.ckDev.FontSize = -1
        Me.ckDev.FromPane = 0
        Me.ckDev.Image = Nothing
        Me.ckDev.LinkTo = ""
        Me.ckDev.Location = New System.Drawing.Point(273, 107)
        Me.ckDev.Name = "ckDev"
        Me.ckDev.RightJustified = False
        Me.ckDev.Size = New System.Drawing.Size(83, 14)
        Me.ckDev.TabIndex = 57
        Me.ckDev.Text = "Devoluções"
        Me.ckDev.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckDev.ToPane = 0
        Me.ckDev.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckDev, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckDev.ValOff = Nothing
        Me.ckDev.ValOn = ""
        Me.ckDev.[WithEvents] = False
        '
        'ckNFS
        '
        Me.ckNFS.AffectsFormMode = True
        Me.ckNFS.Caption = "NFs de saída"
        Me.ckNFS.DataSourceTableName = ""
        Me.ckNFS.DataSourceUID = Nothing
        Me.ckNFS.Description = ""
        Me.ckNFS.DisplayDesc = False
        Me.ckNFS.FontSize = -1
        Me.ckNFS.FromPane = 0
        Me.ckNFS.Image = Nothing
        Me.ckNFS.LinkTo = ""
        Me.ckNFS.Location = New System.Drawing.Point(437, 106)
        Me.ckNFS.Name = "ckNFS"
        Me.ckNFS.RightJustified = False
        Me.ckNFS.Size = New System.Drawing.Size(90, 14)
        Me.ckNFS.TabIndex = 58
        Me.ckNFS.Text = "NFs de saída"
        Me.ckNFS.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckNFS.ToPane = 0
        Me.ckNFS.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckNFS, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckNFS.ValOff = Nothing
        Me.ckNFS.ValOn = ""
        Me.ckNFS.[WithEvents] = False
        '
        'ckDevNFS
        '
        Me.ckDevNFS.AffectsFormMode = True
        Me.ckDevNFS.Caption = "Devoluções de NFs de saída"
        Me.ckDevNFS.DataSourceTableName = ""
        Me.ckDevNFS.DataSourceUID = Nothing
        Me.ckDevNFS.Description = ""
        Me.ckDevNFS.DisplayDesc = False
        Me.ckDevNFS.FontSize = -1
        Me.ckDevNFS.FromPane = 0
        Me.ckDevNFS.Image = Nothing
        Me.ckDevNFS.LinkTo = ""
        Me.ckDevNFS.Location = New System.Drawing.Point(542, 106)
        Me.ckDevNFS.Name = "ckDevNFS"
        Me.ckDevNFS.RightJustified = False
        Me.ckDevNFS.Size = New System.Drawing.Size(165, 14)
        Me.ckDevNFS.TabIndex = 62
        Me.ckDevNFS.Text = "Devoluções de NFs de saída"
        Me.ckDevNFS.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckDevNFS.ToPane = 0
        Me.ckDevNFS.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckDevNFS, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckDevNFS.ValOff = Nothing
        Me.ckDevNFS.ValOn = ""
        Me.ckDevNFS.[WithEvents] = False
        '
        'ckDevNFE
        '
        Me.ckDevNFE.AffectsFormMode = True
        Me.ckDevNFE.Caption = "Devoluções de NFs de entrada"
        Me.ckDevNFE.DataSourceTableName = ""
        Me.ckDevNFE.DataSourceUID = Nothing
        Me.ckDevNFE.Description = ""
        Me.ckDevNFE.DisplayDesc = False
        Me.ckDevNFE.FontSize = -1
        Me.ckDevNFE.FromPane = 0
        Me.ckDevNFE.Image = Nothing
        Me.ckDevNFE.LinkTo = ""
        Me.ckDevNFE.Location = New System.Drawing.Point(542, 129)
        Me.ckDevNFE.Name = "ckDevNFE"
        Me.ckDevNFE.RightJustified = False
        Me.ckDevNFE.Size = New System.Drawing.Size(174, 14)
        Me.ckDevNFE.TabIndex = 66
        Me.ckDevNFE.Text = "Devoluções de NFs de entrada"
        Me.ckDevNFE.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckDevNFE.ToPane = 0
        Me.ckDevNFE.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckDevNFE, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckDevNFE.ValOff = Nothing
        Me.ckDevNFE.ValOn = ""
        Me.ckDevNFE.[WithEvents] = False
        '
        'ckNFE
        '
        Me.ckNFE.AffectsFormMode = True
        Me.ckNFE.Caption = "NFs de entrada"
        Me.ckNFE.DataSourceTableName = ""
        Me.ckNFE.DataSourceUID = Nothing
        Me.ckNFE.Description = ""
        Me.ckNFE.DisplayDesc = False
        Me.ckNFE.FontSize = -1
        Me.ckNFE.FromPane = 0
        Me.ckNFE.Image = Nothing
        Me.ckNFE.LinkTo = ""
        Me.ckNFE.Location = New System.Drawing.Point(437, 129)
        Me.ckNFE.Name = "ckNFE"
        Me.ckNFE.RightJustified = False
        Me.ckNFE.Size = New System.Drawing.Size(99, 14)
        Me.ckNFE.TabIndex = 65
        Me.ckNFE.Text = "NFs de entrada"
        Me.ckNFE.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckNFE.ToPane = 0
        Me.ckNFE.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckNFE, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckNFE.ValOff = Nothing
        Me.ckNFE.ValOn = ""
        Me.ckNFE.[WithEvents] = False
        '
        'ckDevMerc
        '
        Me.ckDevMerc.AffectsFormMode = True
        Me.ckDevMerc.Caption = "Devoluções de mercadorias"
        Me.ckDevMerc.DataSourceTableName = ""
        Me.ckDevMerc.DataSourceUID = Nothing
        Me.ckDevMerc.Description = ""
        Me.ckDevMerc.DisplayDesc = False
        Me.ckDevMerc.FontSize = -1
        Me.ckDevMerc.FromPane = 0
        Me.ckDevMerc.Image = Nothing
        Me.ckDevMerc.LinkTo = ""
        Me.ckDevMerc.Location = New System.Drawing.Point(273, 130)
        Me.ckDevMerc.Name = "ckDevMerc"
        Me.ckDevMerc.RightJustified = False
        Me.ckDevMerc.Size = New System.Drawing.Size(158, 14)
        Me.ckDevMerc.TabIndex = 64
        Me.ckDevMerc.Text = "Devoluções de mercadorias"
        Me.ckDevMerc.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckDevMerc.ToPane = 0
        Me.ckDevMerc.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckDevMerc, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckDevMerc.ValOff = Nothing
        Me.ckDevMerc.ValOn = ""
        Me.ckDevMerc.[WithEvents] = False
        '
        'ckRecMerc
        '
        Me.ckRecMerc.AffectsFormMode = True
        Me.ckRecMerc.Caption = "Recebimentos de mercadorias"
        Me.ckRecMerc.DataSourceTableName = ""
        Me.ckRecMerc.DataSourceUID = Nothing
        Me.ckRecMerc.Description = ""
        Me.ckRecMerc.DisplayDesc = False
        Me.ckRecMerc.FontSize = -1
        Me.ckRecMerc.FromPane = 0
        Me.ckRecMerc.Image = Nothing
        Me.ckRecMerc.LinkTo = ""
        Me.ckRecMerc.Location = New System.Drawing.Point(98, 130)
        Me.ckRecMerc.Name = "ckRecMerc"
        Me.ckRecMerc.RightJustified = False
        Me.ckRecMerc.Size = New System.Drawing.Size(169, 14)
        Me.ckRecMerc.TabIndex = 63
        Me.ckRecMerc.Text = "Recebimentos de mercadorias"
        Me.ckRecMerc.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckRecMerc.ToPane = 0
        Me.ckRecMerc.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckRecMerc, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckRecMerc.ValOff = Nothing
        Me.ckRecMerc.ValOn = ""
        Me.ckRecMerc.[WithEvents] = False
        '
        'ckAll
        '
        Me.ckAll.AffectsFormMode = True
        Me.ckAll.Caption = "Todos"
        Me.ckAll.DataSourceTableName = ""
        Me.ckAll.DataSourceUID = Nothing
        Me.ckAll.Description = ""
        Me.ckAll.DisplayDesc = False
        Me.ckAll.FontSize = -1
        Me.ckAll.FromPane = 0
        Me.ckAll.Image = Nothing
        Me.ckAll.LinkTo = ""
        Me.ckAll.Location = New System.Drawing.Point(16, 123)
        Me.ckAll.Name = "ckAll"
        Me.ckAll.RightJustified = False
        Me.ckAll.Size = New System.Drawing.Size(56, 14)
        Me.ckAll.TabIndex = 67
        Me.ckAll.Text = "Todos"
        Me.ckAll.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckAll.ToPane = 0
        Me.ckAll.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckAll, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckAll.ValOff = Nothing
        Me.ckAll.ValOn = ""
        Me.ckAll.[WithEvents] = True
        '
        'lblIniOpe
        '
        Me.lblIniOpe.AffectsFormMode = True
        Me.lblIniOpe.Caption = ""
        Me.lblIniOpe.Description = ""
        Me.lblIniOpe.DisplayDesc = False
        Me.lblIniOpe.FontSize = -1
        Me.lblIniOpe.FromPane = 0
        Me.lblIniOpe.Image = Nothing
        Me.lblIniOpe.LinkTo = "txtDoc"
        Me.lblIniOpe.Location = New System.Drawing.Point(209, 45)
        Me.lblIniOpe.Name = "lblIniOpe"
        Me.lblIniOpe.RightJustified = False
        Me.lblIniOpe.Size = New System.Drawing.Size(492, 14)
        Me.lblIniOpe.TabIndex = 68
        Me.lblIniOpe.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblIniOpe.ToPane = 0
        Me.lblIniOpe.[WithEvents] = False
        '
        'lblRes
        '
        Me.lblRes.AffectsFormMode = True
        Me.lblRes.Caption = "Organizar resultados por"
        Me.lblRes.Description = ""
        Me.lblRes.DisplayDesc = False
        Me.lblRes.FontSize = -1
        Me.lblRes.FromPane = 0
        Me.lblRes.Image = Nothing
        Me.lblRes.LinkTo = "txtDir"
        Me.lblRes.Location = New System.Drawing.Point(13, 155)
        Me.lblRes.Name = "lblRes"
        Me.lblRes.RightJustified = False
        Me.lblRes.Size = New System.Drawing.Size(121, 14)
        Me.lblRes.TabIndex = 69
        Me.lblRes.Text = "Organizar resultados por"
        Me.lblRes.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblRes.ToPane = 0
        Me.lblRes.[WithEvents] = False
        '
        'ckAllDiv
        '
        Me.ckAllDiv.AffectsFormMode = True
        Me.ckAllDiv.Caption = "Todos"
        Me.ckAllDiv.DataSourceTableName = ""
        Me.ckAllDiv.DataSourceUID = Nothing
        Me.ckAllDiv.Description = ""
        Me.ckAllDiv.DisplayDesc = False
        Me.ckAllDiv.FontSize = -1
        Me.ckAllDiv.FromPane = 0
        Me.ckAllDiv.Image = Nothing
        Me.ckAllDiv.LinkTo = ""
        Me.ckAllDiv.Location = New System.Drawing.Point(16, 171)
        Me.ckAllDiv.Name = "ckAllDiv"
        Me.ckAllDiv.RightJustified = False
        Me.ckAllDiv.Size = New System.Drawing.Size(56, 14)
        Me.ckAllDiv.TabIndex = 70
        Me.ckAllDiv.Text = "Todos"
        Me.ckAllDiv.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckAllDiv.ToPane = 0
        Me.ckAllDiv.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckAllDiv, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckAllDiv.ValOff = Nothing
        Me.ckAllDiv.ValOn = ""
        Me.ckAllDiv.[WithEvents] = True
        '
        'ckAno
        '
        Me.ckAno.AffectsFormMode = True
        Me.ckAno.Caption = "Ano"
        Me.ckAno.DataSourceTableName = ""
        Me.ckAno.DataSourceUID = Nothing
        Me.ckAno.Description = ""
        Me.ckAno.DisplayDesc = False
        Me.ckAno.FontSize = -1
        Me.ckAno.FromPane = 0
        Me.ckAno.Image = Nothing
        Me.ckAno.LinkTo = ""
        Me.ckAno.Location = New System.Drawing.Point(98, 171)
        Me.ckAno.Name = "ckAno"
        Me.ckAno.RightJustified = False
        Me.ckAno.Size = New System.Drawing.Size(45, 14)
        Me.ckAno.TabIndex = 71
        Me.ckAno.Text = "Ano"
        Me.ckAno.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckAno.ToPane = 0
        Me.ckAno.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckAno, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckAno.ValOff = Nothing
        Me.ckAno.ValOn = ""
        Me.ckAno.[WithEvents] = False
        '
        'ckMes
        '
        Me.ckMes.AffectsFormMode = True
        Me.ckMes.Caption = "Mês"
        Me.ckMes.DataSourceTableName = ""
        Me.ckMes.DataSourceUID = Nothing
        Me.ckMes.Description = ""
        Me.ckMes.DisplayDesc = False
        Me.ckMes.FontSize = -1
        Me.ckMes.FromPane = 0
        Me.ckMes.Image = Nothing
        Me.ckMes.LinkTo = ""
        Me.ckMes.Location = New System.Drawing.Point(273, 171)
        Me.ckMes.Name = "ckMes"
        Me.ckMes.RightJustified = False
        Me.ckMes.Size = New System.Drawing.Size(46, 14)
        Me.ckMes.TabIndex = 72
        Me.ckMes.Text = "Mês"
        Me.ckMes.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckMes.ToPane = 0
        Me.ckMes.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckMes, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckMes.ValOff = Nothing
        Me.ckMes.ValOn = ""
        Me.ckMes.[WithEvents] = False
        '
        'ckDia
        '
        Me.ckDia.AffectsFormMode = True
        Me.ckDia.Caption = "Dia"
        Me.ckDia.DataSourceTableName = ""
        Me.ckDia.DataSourceUID = Nothing
        Me.ckDia.Description = ""
        Me.ckDia.DisplayDesc = False
        Me.ckDia.FontSize = -1
        Me.ckDia.FromPane = 0
        Me.ckDia.Image = Nothing
        Me.ckDia.LinkTo = ""
        Me.ckDia.Location = New System.Drawing.Point(437, 171)
        Me.ckDia.Name = "ckDia"
        Me.ckDia.RightJustified = False
        Me.ckDia.Size = New System.Drawing.Size(42, 14)
        Me.ckDia.TabIndex = 73
        Me.ckDia.Text = "Dia"
        Me.ckDia.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckDia.ToPane = 0
        Me.ckDia.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckDia, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckDia.ValOff = Nothing
        Me.ckDia.ValOn = ""
        Me.ckDia.[WithEvents] = False
        '
        'ckSob
        '
        Me.ckSob.AffectsFormMode = True
        Me.ckSob.Caption = "Sobrepor arquivos gerados?"
        Me.ckSob.DataSourceTableName = ""
        Me.ckSob.DataSourceUID = Nothing
        Me.ckSob.Description = ""
        Me.ckSob.DisplayDesc = False
        Me.ckSob.FontSize = -1
        Me.ckSob.FromPane = 0
        Me.ckSob.Image = Nothing
        Me.ckSob.LinkTo = ""
        Me.ckSob.Location = New System.Drawing.Point(542, 171)
        Me.ckSob.Name = "ckSob"
        Me.ckSob.RightJustified = False
        Me.ckSob.Size = New System.Drawing.Size(159, 14)
        Me.ckSob.TabIndex = 74
        Me.ckSob.Text = "Sobrepor arquivos gerados?"
        Me.ckSob.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckSob.ToPane = 0
        Me.ckSob.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckSob, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckSob.ValOff = Nothing
        Me.ckSob.ValOn = ""
        Me.ckSob.[WithEvents] = True
        '
        'ddlFil
        '
        Me.ddlFil.Active = False
        Me.ddlFil.AffectsFormMode = True
        Me.ddlFil.BackColor = -1
        DirectCast(Me.ddlFil, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ddlFil.DataSourceTableName = Nothing
        Me.ddlFil.DataSourceUID = Nothing
        Me.ddlFil.Description = ""
        Me.ddlFil.DisplayDesc = True
        Me.ddlFil.FontSize = -1
        Me.ddlFil.FromPane = 0
        Me.ddlFil.LenDataSource = 0
        Me.ddlFil.LinkTo = "txtFil"
        Me.ddlFil.Location = New System.Drawing.Point(98, 15)
        DirectCast(Me.ddlFil, System.Windows.Forms.TextBox).Multiline = True
        Me.ddlFil.Name = "ddlFil"
        Me.ddlFil.RightJustified = False
        Me.ddlFil.ShowSearchIconOnGotFocus = False
        Me.ddlFil.Size = New System.Drawing.Size(282, 14)
        Me.ddlFil.TabIndex = 76
        Me.ddlFil.TabOrder = 0
        Me.ddlFil.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ddlFil.ToPane = 0
        Me.ddlFil.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_NUMBER
        Me.ddlFil.[WithEvents] = True
        '
        'lblFil
        '
        Me.lblFil.AffectsFormMode = True
        Me.lblFil.Caption = "Filial"
        Me.lblFil.Description = ""
        Me.lblFil.DisplayDesc = False
        Me.lblFil.FontSize = -1
        Me.lblFil.FromPane = 0
        Me.lblFil.Image = Nothing
        Me.lblFil.LinkTo = "ddlFil"
        Me.lblFil.Location = New System.Drawing.Point(12, 15)
        Me.lblFil.Name = "lblFil"
        Me.lblFil.RightJustified = False
        Me.lblFil.Size = New System.Drawing.Size(27, 14)
        Me.lblFil.TabIndex = 75
        Me.lblFil.Text = "Filial"
        Me.lblFil.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblFil.ToPane = 0
        Me.lblFil.[WithEvents] = False
        '
        'lblPar
        '
        Me.lblPar.AffectsFormMode = True
        Me.lblPar.Caption = "Parceiro de negócio"
        Me.lblPar.Description = ""
        Me.lblPar.DisplayDesc = False
        Me.lblPar.FontSize = -1
        Me.lblPar.FromPane = 0
        Me.lblPar.Image = Nothing
        Me.lblPar.LinkTo = "txtPar"
        Me.lblPar.Location = New System.Drawing.Point(465, 15)
        Me.lblPar.Name = "lblPar"
        Me.lblPar.RightJustified = False
        Me.lblPar.Size = New System.Drawing.Size(104, 17)
        Me.lblPar.TabIndex = 77
        Me.lblPar.Text = "Parceiro de negócio"
        Me.lblPar.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lblPar.ToPane = 0
        Me.lblPar.[WithEvents] = False
        '
        'txtPar
        '
        Me.txtPar.Active = False
        Me.txtPar.AffectsFormMode = True
        Me.txtPar.BackColor = -1
        Me.txtPar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPar.DataSourceTableName = ""
        Me.txtPar.DataSourceUID = Nothing
        Me.txtPar.Description = ""
        Me.txtPar.DisplayDesc = False
        Me.txtPar.FontSize = -1
        Me.txtPar.FromPane = 0
        Me.txtPar.LenDataSource = 60
        Me.txtPar.LinkTo = "lblPar"
        Me.txtPar.Location = New System.Drawing.Point(575, 15)
        Me.txtPar.Multiline = True
        Me.txtPar.Name = "txtPar"
        Me.txtPar.QuebraAutomaticaLinha = False
        Me.txtPar.RightJustified = False
        Me.txtPar.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPar.ShowSearchIconOnGotFocus = False
        Me.txtPar.Size = New System.Drawing.Size(200, 14)
        Me.txtPar.[String] = ""
        Me.txtPar.SuppressZeros = False
        Me.txtPar.TabIndex = 78
        Me.txtPar.TabOrder = 1
        Me.txtPar.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txtPar.ToPane = 0
        Me.txtPar.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtPar.Value = ""
        Me.txtPar.[WithEvents] = False
        '
        'ckJuntaXml
        '
        Me.ckJuntaXml.AffectsFormMode = True
        Me.ckJuntaXml.Caption = "Junção XML envio e retorno"
        Me.ckJuntaXml.DataSourceTableName = ""
        Me.ckJuntaXml.DataSourceUID = Nothing
        Me.ckJuntaXml.Description = ""
        Me.ckJuntaXml.DisplayDesc = False
        Me.ckJuntaXml.FontSize = -1
        Me.ckJuntaXml.FromPane = 0
        Me.ckJuntaXml.Image = Nothing
        Me.ckJuntaXml.LinkTo = ""
        Me.ckJuntaXml.Location = New System.Drawing.Point(542, 204)
        Me.ckJuntaXml.Name = "ckJuntaXml"
        Me.ckJuntaXml.RightJustified = False
        Me.ckJuntaXml.Size = New System.Drawing.Size(161, 14)
        Me.ckJuntaXml.TabIndex = 79
        Me.ckJuntaXml.Text = "Junção XML envio e retorno"
        Me.ckJuntaXml.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.ckJuntaXml.ToPane = 0
        Me.ckJuntaXml.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        DirectCast(Me.ckJuntaXml, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        Me.ckJuntaXml.ValOff = Nothing
        Me.ckJuntaXml.ValOn = ""
        Me.ckJuntaXml.[WithEvents] = True
        '
        'LORLEZARestXML
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.ckJuntaXml)
        Me.Controls.Add(Me.txtPar)
        Me.Controls.Add(Me.lblPar)
        Me.Controls.Add(Me.ddlFil)
        Me.Controls.Add(Me.lblFil)
        Me.Controls.Add(Me.ckSob)
        Me.Controls.Add(Me.ckDia)
        Me.Controls.Add(Me.ckMes)
        Me.Controls.Add(Me.ckAno)
        Me.Controls.Add(Me.ckAllDiv)
        Me.Controls.Add(Me.lblRes)
        Me.Controls.Add(Me.lblIniOpe)
        Me.Controls.Add(Me.ckAll)
        Me.Controls.Add(Me.ckDevNFE)
        Me.Controls.Add(Me.ckNFE)
        Me.Controls.Add(Me.ckDevMerc)
        Me.Controls.Add(Me.ckRecMerc)
        Me.Controls.Add(Me.ckDevNFS)
        Me.Controls.Add(Me.ckNFS)
        Me.Controls.Add(Me.ckDev)
        Me.Controls.Add(Me.ckEnt)
        Me.Controls.Add(Me.lblTipos)
        Me.Controls.Add(Me.btnDir)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.txtAte)
        Me.Controls.Add(Me.lblAte)
        Me.Controls.Add(Me.lblDir)
        Me.Controls.Add(Me.txtDe)
        Me.Controls.Add(Me.lblDe)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRest)
        Me.LocationCenter = True
        Me.Name = "LORLEZARestXML"
        Me.Size = New System.Drawing.Size(792, 244)
        Me.Title = "Restaurador de arquivos XML autorizados pela SEFAZ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnRest As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblDe As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDe As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtAte As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblAte As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDir As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnDir As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblTipos As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ckEnt As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckDev As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckNFS As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckDevNFS As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckDevNFE As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckNFE As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckDevMerc As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckRecMerc As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckAll As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents lblIniOpe As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblRes As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ckAllDiv As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckAno As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckMes As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckDia As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckSob As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ddlFil As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblFil As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblPar As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPar As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents ckJuntaXml As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents lblDir As B1.Forms.Adapters.StaticTextAdapter
End Class
End Namespace
