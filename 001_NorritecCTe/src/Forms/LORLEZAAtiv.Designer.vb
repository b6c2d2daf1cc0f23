Namespace Forms
Partial Class LORLEZAAtiv
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.lblSv = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtSv = New B1.Forms.Adapters.EditTextAdapter()
        Me.txtBD = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblBD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtUsr = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblUsr = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnSave = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.txtAmb = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblAmb = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtAddon = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblAddon = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtC1 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblC1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtC2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblC2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCA = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblCA = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnCA = New B1.Forms.Adapters.ButtonAdapter()
        Me.txtSvAtiv = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblSvAtiv = New B1.Forms.Adapters.StaticTextAdapter()
        Me.SuspendLayout()
        '
        'lblSv
        '
        Me.lblSv.AffectsFormMode = True
        Me.lblSv.Caption = "Servidor"
        Me.lblSv.Description = ""
        Me.lblSv.DisplayDesc = False
        Me.lblSv.FontSize = -1
        Me.lblSv.FromPane = 0
        Me.lblSv.Image = Nothing
        Me.lblSv.LinkTo = "txtSv"
        Me.lblSv.Location = New System.Drawing.Point(13, 12)
        Me.lblSv.Name = "lblSv"
        Me.lblSv.RightJustified = False
        Me.lblSv.Size = New System.Drawing.Size(85, 14)
        Me.lblSv.TabIndex = 0
        Me.lblSv.Text = "Servidor"
        Me.lblSv.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblSv.ToPane = 0
        Me.lblSv.WithEvents = False
        '
        'txtSv
        '
        Me.txtSv.Active = False
        Me.txtSv.AffectsFormMode = True
        Me.txtSv.BackColor = -1
        Me.txtSv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSv.DataSourceTableName = ""
        Me.txtSv.DataSourceUID = Nothing
        Me.txtSv.Description = ""
        Me.txtSv.DisplayDesc = False
        Me.txtSv.Enabled = False
        Me.txtSv.FontSize = -1
        Me.txtSv.FromPane = 0
        Me.txtSv.LenDataSource = 0
        Me.txtSv.LinkTo = "lblSv"
        Me.txtSv.Location = New System.Drawing.Point(136, 12)
        Me.txtSv.Multiline = True
        Me.txtSv.Name = "txtSv"
        Me.txtSv.QuebraAutomaticaLinha = False
        Me.txtSv.RightJustified = False
        Me.txtSv.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtSv.Size = New System.Drawing.Size(306, 14)
        Me.txtSv.String = ""
        Me.txtSv.SuppressZeros = False
        Me.txtSv.TabIndex = 1
        Me.txtSv.TabOrder = 0
        Me.txtSv.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtSv.ToPane = 0
        Me.txtSv.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtSv.Value = ""
        Me.txtSv.WithEvents = False
        '
        'txtBD
        '
        Me.txtBD.Active = False
        Me.txtBD.AffectsFormMode = True
        Me.txtBD.BackColor = -1
        Me.txtBD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBD.DataSourceTableName = ""
        Me.txtBD.DataSourceUID = Nothing
        Me.txtBD.Description = ""
        Me.txtBD.DisplayDesc = False
        Me.txtBD.Enabled = False
        Me.txtBD.FontSize = -1
        Me.txtBD.FromPane = 0
        Me.txtBD.LenDataSource = 0
        Me.txtBD.LinkTo = "lblBD"
        Me.txtBD.Location = New System.Drawing.Point(136, 32)
        Me.txtBD.Multiline = True
        Me.txtBD.Name = "txtBD"
        Me.txtBD.QuebraAutomaticaLinha = False
        Me.txtBD.RightJustified = False
        Me.txtBD.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtBD.Size = New System.Drawing.Size(306, 14)
        Me.txtBD.String = ""
        Me.txtBD.SuppressZeros = False
        Me.txtBD.TabIndex = 3
        Me.txtBD.TabOrder = 1
        Me.txtBD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtBD.ToPane = 0
        Me.txtBD.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtBD.Value = ""
        Me.txtBD.WithEvents = False
        '
        'lblBD
        '
        Me.lblBD.AffectsFormMode = True
        Me.lblBD.Caption = "Banco de dados"
        Me.lblBD.Description = ""
        Me.lblBD.DisplayDesc = False
        Me.lblBD.FontSize = -1
        Me.lblBD.FromPane = 0
        Me.lblBD.Image = Nothing
        Me.lblBD.LinkTo = "txtBD"
        Me.lblBD.Location = New System.Drawing.Point(13, 32)
        Me.lblBD.Name = "lblBD"
        Me.lblBD.RightJustified = False
        Me.lblBD.Size = New System.Drawing.Size(85, 14)
        Me.lblBD.TabIndex = 2
        Me.lblBD.Text = "Banco de dados"
        Me.lblBD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblBD.ToPane = 0
        Me.lblBD.WithEvents = False
        '
        'txtUsr
        '
        Me.txtUsr.Active = False
        Me.txtUsr.AffectsFormMode = True
        Me.txtUsr.BackColor = -1
        Me.txtUsr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUsr.DataSourceTableName = ""
        Me.txtUsr.DataSourceUID = Nothing
        Me.txtUsr.Description = ""
        Me.txtUsr.DisplayDesc = False
        Me.txtUsr.Enabled = False
        Me.txtUsr.FontSize = -1
        Me.txtUsr.FromPane = 0
        Me.txtUsr.LenDataSource = 0
        Me.txtUsr.LinkTo = "lblUsr"
        Me.txtUsr.Location = New System.Drawing.Point(136, 52)
        Me.txtUsr.Multiline = True
        Me.txtUsr.Name = "txtUsr"
        Me.txtUsr.QuebraAutomaticaLinha = False
        Me.txtUsr.RightJustified = False
        Me.txtUsr.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtUsr.Size = New System.Drawing.Size(306, 14)
        Me.txtUsr.String = ""
        Me.txtUsr.SuppressZeros = False
        Me.txtUsr.TabIndex = 5
        Me.txtUsr.TabOrder = 2
        Me.txtUsr.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtUsr.ToPane = 0
        Me.txtUsr.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtUsr.Value = ""
        Me.txtUsr.WithEvents = False
        '
        'lblUsr
        '
        Me.lblUsr.AffectsFormMode = True
        Me.lblUsr.Caption = "Usuário"
        Me.lblUsr.Description = ""
        Me.lblUsr.DisplayDesc = False
        Me.lblUsr.FontSize = -1
        Me.lblUsr.FromPane = 0
        Me.lblUsr.Image = Nothing
        Me.lblUsr.LinkTo = "txtUsr"
        Me.lblUsr.Location = New System.Drawing.Point(13, 52)
        Me.lblUsr.Name = "lblUsr"
        Me.lblUsr.RightJustified = False
        Me.lblUsr.Size = New System.Drawing.Size(85, 14)
        Me.lblUsr.TabIndex = 4
        Me.lblUsr.Text = "Usuário"
        Me.lblUsr.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblUsr.ToPane = 0
        Me.lblUsr.WithEvents = False
        '
        'btnSave
        '
        Me.btnSave.AffectsFormMode = True
        Me.btnSave.ButtonType = CType(0, SAPbouiCOM.BoButtonTypes)
        Me.btnSave.Caption = "Ativar"
        Me.btnSave.ChooseFromListUID = ""
        Me.btnSave.Description = ""
        Me.btnSave.DisplayDesc = False
        Me.btnSave.FontSize = -1
        Me.btnSave.FromPane = 0
        Me.btnSave.Image = ""
        Me.btnSave.LinkTo = ""
        Me.btnSave.Location = New System.Drawing.Point(136, 488)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightJustified = False
        Me.btnSave.Size = New System.Drawing.Size(75, 20)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Ativar"
        Me.btnSave.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnSave.ToPane = 0
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.WithEvents = True
        '
        'btnCancel
        '
        Me.btnCancel.AffectsFormMode = True
        Me.btnCancel.ButtonType = CType(0, SAPbouiCOM.BoButtonTypes)
        Me.btnCancel.Caption = "Cancelar"
        Me.btnCancel.ChooseFromListUID = ""
        Me.btnCancel.Description = ""
        Me.btnCancel.DisplayDesc = False
        Me.btnCancel.FontSize = -1
        Me.btnCancel.FromPane = 0
        Me.btnCancel.Image = ""
        Me.btnCancel.LinkTo = ""
        Me.btnCancel.Location = New System.Drawing.Point(217, 488)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.WithEvents = True
        '
        'txtAmb
        '
        Me.txtAmb.Active = False
        Me.txtAmb.AffectsFormMode = True
        Me.txtAmb.BackColor = -1
        Me.txtAmb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAmb.DataSourceTableName = ""
        Me.txtAmb.DataSourceUID = Nothing
        Me.txtAmb.Description = ""
        Me.txtAmb.DisplayDesc = False
        Me.txtAmb.Enabled = False
        Me.txtAmb.FontSize = -1
        Me.txtAmb.FromPane = 0
        Me.txtAmb.LenDataSource = 0
        Me.txtAmb.LinkTo = "lblAmb"
        Me.txtAmb.Location = New System.Drawing.Point(136, 72)
        Me.txtAmb.Multiline = True
        Me.txtAmb.Name = "txtAmb"
        Me.txtAmb.QuebraAutomaticaLinha = False
        Me.txtAmb.RightJustified = False
        Me.txtAmb.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtAmb.Size = New System.Drawing.Size(306, 14)
        Me.txtAmb.String = ""
        Me.txtAmb.SuppressZeros = False
        Me.txtAmb.TabIndex = 12
        Me.txtAmb.TabOrder = 3
        Me.txtAmb.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtAmb.ToPane = 0
        Me.txtAmb.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtAmb.Value = ""
        Me.txtAmb.WithEvents = False
        '
        'lblAmb
        '
        Me.lblAmb.AffectsFormMode = True
        Me.lblAmb.Caption = "Ambiente"
        Me.lblAmb.Description = ""
        Me.lblAmb.DisplayDesc = False
        Me.lblAmb.FontSize = -1
        Me.lblAmb.FromPane = 0
        Me.lblAmb.Image = Nothing
        Me.lblAmb.LinkTo = "txtAmb"
        Me.lblAmb.Location = New System.Drawing.Point(13, 72)
        Me.lblAmb.Name = "lblAmb"
        Me.lblAmb.RightJustified = False
        Me.lblAmb.Size = New System.Drawing.Size(85, 14)
        Me.lblAmb.TabIndex = 11
        Me.lblAmb.Text = "Ambiente"
        Me.lblAmb.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblAmb.ToPane = 0
        Me.lblAmb.WithEvents = False
        '
        'txtAddon
        '
        Me.txtAddon.Active = False
        Me.txtAddon.AffectsFormMode = True
        Me.txtAddon.BackColor = -1
        Me.txtAddon.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAddon.DataSourceTableName = ""
        Me.txtAddon.DataSourceUID = Nothing
        Me.txtAddon.Description = ""
        Me.txtAddon.DisplayDesc = False
        Me.txtAddon.Enabled = False
        Me.txtAddon.FontSize = -1
        Me.txtAddon.FromPane = 0
        Me.txtAddon.LenDataSource = 0
        Me.txtAddon.LinkTo = "lblAddon"
        Me.txtAddon.Location = New System.Drawing.Point(136, 92)
        Me.txtAddon.Multiline = True
        Me.txtAddon.Name = "txtAddon"
        Me.txtAddon.QuebraAutomaticaLinha = False
        Me.txtAddon.RightJustified = False
        Me.txtAddon.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtAddon.Size = New System.Drawing.Size(306, 14)
        Me.txtAddon.String = ""
        Me.txtAddon.SuppressZeros = False
        Me.txtAddon.TabIndex = 14
        Me.txtAddon.TabOrder = 4
        Me.txtAddon.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtAddon.ToPane = 0
        Me.txtAddon.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtAddon.Value = ""
        Me.txtAddon.WithEvents = False
        '
        'lblAddon
        '
        Me.lblAddon.AffectsFormMode = True
        Me.lblAddon.Caption = "AddOn"
        Me.lblAddon.Description = ""
        Me.lblAddon.DisplayDesc = False
        Me.lblAddon.FontSize = -1
        Me.lblAddon.FromPane = 0
        Me.lblAddon.Image = Nothing
        Me.lblAddon.LinkTo = "txtAddon"
        Me.lblAddon.Location = New System.Drawing.Point(13, 92)
        Me.lblAddon.Name = "lblAddon"
        Me.lblAddon.RightJustified = False
        Me.lblAddon.Size = New System.Drawing.Size(85, 14)
        Me.lblAddon.TabIndex = 13
        Me.lblAddon.Text = "AddOn"
        Me.lblAddon.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblAddon.ToPane = 0
        Me.lblAddon.WithEvents = False
        '
        'txtC1
        '
        Me.txtC1.Active = False
        Me.txtC1.AffectsFormMode = True
        Me.txtC1.BackColor = -1
        Me.txtC1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC1.DataSourceTableName = ""
        Me.txtC1.DataSourceUID = Nothing
        Me.txtC1.Description = ""
        Me.txtC1.DisplayDesc = False
        Me.txtC1.Enabled = False
        Me.txtC1.FontSize = -1
        Me.txtC1.FromPane = 0
        Me.txtC1.LenDataSource = 0
        Me.txtC1.LinkTo = "lblC1"
        Me.txtC1.Location = New System.Drawing.Point(136, 112)
        Me.txtC1.Multiline = True
        Me.txtC1.Name = "txtC1"
        Me.txtC1.QuebraAutomaticaLinha = True
        Me.txtC1.RightJustified = False
        Me.txtC1.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtC1.Size = New System.Drawing.Size(306, 64)
        Me.txtC1.String = ""
        Me.txtC1.SuppressZeros = False
        Me.txtC1.TabIndex = 16
        Me.txtC1.TabOrder = 5
        Me.txtC1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtC1.ToPane = 0
        Me.txtC1.TypeDataSource = CType(8, SAPbouiCOM.BoDataType)
        Me.txtC1.Value = ""
        Me.txtC1.WithEvents = False
        '
        'lblC1
        '
        Me.lblC1.AffectsFormMode = True
        Me.lblC1.Caption = "Chave 1"
        Me.lblC1.Description = ""
        Me.lblC1.DisplayDesc = False
        Me.lblC1.FontSize = -1
        Me.lblC1.FromPane = 0
        Me.lblC1.Image = Nothing
        Me.lblC1.LinkTo = "txtC1"
        Me.lblC1.Location = New System.Drawing.Point(13, 112)
        Me.lblC1.Name = "lblC1"
        Me.lblC1.RightJustified = False
        Me.lblC1.Size = New System.Drawing.Size(85, 14)
        Me.lblC1.TabIndex = 15
        Me.lblC1.Text = "Chave 1"
        Me.lblC1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblC1.ToPane = 0
        Me.lblC1.WithEvents = False
        '
        'txtC2
        '
        Me.txtC2.Active = False
        Me.txtC2.AffectsFormMode = True
        Me.txtC2.BackColor = -1
        Me.txtC2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtC2.DataSourceTableName = ""
        Me.txtC2.DataSourceUID = Nothing
        Me.txtC2.Description = ""
        Me.txtC2.DisplayDesc = False
        Me.txtC2.Enabled = False
        Me.txtC2.FontSize = -1
        Me.txtC2.FromPane = 0
        Me.txtC2.LenDataSource = 0
        Me.txtC2.LinkTo = "lblC2"
        Me.txtC2.Location = New System.Drawing.Point(136, 182)
        Me.txtC2.Multiline = True
        Me.txtC2.Name = "txtC2"
        Me.txtC2.QuebraAutomaticaLinha = True
        Me.txtC2.RightJustified = False
        Me.txtC2.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtC2.Size = New System.Drawing.Size(306, 117)
        Me.txtC2.String = ""
        Me.txtC2.SuppressZeros = False
        Me.txtC2.TabIndex = 18
        Me.txtC2.TabOrder = 6
        Me.txtC2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtC2.ToPane = 0
        Me.txtC2.TypeDataSource = CType(8, SAPbouiCOM.BoDataType)
        Me.txtC2.Value = ""
        Me.txtC2.WithEvents = False
        '
        'lblC2
        '
        Me.lblC2.AffectsFormMode = True
        Me.lblC2.Caption = "Chave 2"
        Me.lblC2.Description = ""
        Me.lblC2.DisplayDesc = False
        Me.lblC2.FontSize = -1
        Me.lblC2.FromPane = 0
        Me.lblC2.Image = Nothing
        Me.lblC2.LinkTo = "txtC2"
        Me.lblC2.Location = New System.Drawing.Point(13, 182)
        Me.lblC2.Name = "lblC2"
        Me.lblC2.RightJustified = False
        Me.lblC2.Size = New System.Drawing.Size(85, 14)
        Me.lblC2.TabIndex = 17
        Me.lblC2.Text = "Chave 2"
        Me.lblC2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblC2.ToPane = 0
        Me.lblC2.WithEvents = False
        '
        'txtCA
        '
        Me.txtCA.Active = False
        Me.txtCA.AffectsFormMode = True
        Me.txtCA.BackColor = -1
        Me.txtCA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCA.DataSourceTableName = ""
        Me.txtCA.DataSourceUID = Nothing
        Me.txtCA.Description = ""
        Me.txtCA.DisplayDesc = False
        Me.txtCA.FontSize = -1
        Me.txtCA.FromPane = 0
        Me.txtCA.LenDataSource = 0
        Me.txtCA.LinkTo = "lblCA"
        Me.txtCA.Location = New System.Drawing.Point(136, 305)
        Me.txtCA.Multiline = True
        Me.txtCA.Name = "txtCA"
        Me.txtCA.QuebraAutomaticaLinha = True
        Me.txtCA.RightJustified = False
        Me.txtCA.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtCA.Size = New System.Drawing.Size(306, 117)
        Me.txtCA.String = ""
        Me.txtCA.SuppressZeros = False
        Me.txtCA.TabIndex = 20
        Me.txtCA.TabOrder = 7
        Me.txtCA.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtCA.ToPane = 0
        Me.txtCA.TypeDataSource = CType(8, SAPbouiCOM.BoDataType)
        Me.txtCA.Value = ""
        Me.txtCA.WithEvents = False
        '
        'lblCA
        '
        Me.lblCA.AffectsFormMode = True
        Me.lblCA.Caption = "Código ativador"
        Me.lblCA.Description = ""
        Me.lblCA.DisplayDesc = False
        Me.lblCA.FontSize = -1
        Me.lblCA.FromPane = 0
        Me.lblCA.Image = Nothing
        Me.lblCA.LinkTo = "txtCA"
        Me.lblCA.Location = New System.Drawing.Point(13, 305)
        Me.lblCA.Name = "lblCA"
        Me.lblCA.RightJustified = False
        Me.lblCA.Size = New System.Drawing.Size(85, 14)
        Me.lblCA.TabIndex = 19
        Me.lblCA.Text = "Código ativador"
        Me.lblCA.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblCA.ToPane = 0
        Me.lblCA.WithEvents = False
        '
        'btnCA
        '
        Me.btnCA.AffectsFormMode = True
        Me.btnCA.ButtonType = CType(0, SAPbouiCOM.BoButtonTypes)
        Me.btnCA.Caption = "OBTER ON-LINE"
        Me.btnCA.ChooseFromListUID = ""
        Me.btnCA.Description = ""
        Me.btnCA.DisplayDesc = False
        Me.btnCA.FontSize = -1
        Me.btnCA.FromPane = 0
        Me.btnCA.Image = ""
        Me.btnCA.LinkTo = ""
        Me.btnCA.Location = New System.Drawing.Point(448, 360)
        Me.btnCA.Name = "btnCA"
        Me.btnCA.RightJustified = False
        Me.btnCA.Size = New System.Drawing.Size(108, 20)
        Me.btnCA.TabIndex = 21
        Me.btnCA.Text = "OBTER ON-LINE"
        Me.btnCA.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnCA.ToPane = 0
        Me.btnCA.UseVisualStyleBackColor = True
        Me.btnCA.WithEvents = True
        '
        'txtSvAtiv
        '
        Me.txtSvAtiv.Active = False
        Me.txtSvAtiv.AffectsFormMode = True
        Me.txtSvAtiv.BackColor = -1
        Me.txtSvAtiv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSvAtiv.DataSourceTableName = ""
        Me.txtSvAtiv.DataSourceUID = Nothing
        Me.txtSvAtiv.Description = ""
        Me.txtSvAtiv.DisplayDesc = False
        Me.txtSvAtiv.Enabled = False
        Me.txtSvAtiv.FontSize = -1
        Me.txtSvAtiv.FromPane = 0
        Me.txtSvAtiv.LenDataSource = 0
        Me.txtSvAtiv.LinkTo = "lblSvAtiv"
        Me.txtSvAtiv.Location = New System.Drawing.Point(136, 428)
        Me.txtSvAtiv.Multiline = True
        Me.txtSvAtiv.Name = "txtSvAtiv"
        Me.txtSvAtiv.QuebraAutomaticaLinha = True
        Me.txtSvAtiv.RightJustified = False
        Me.txtSvAtiv.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtSvAtiv.Size = New System.Drawing.Size(306, 54)
        Me.txtSvAtiv.String = ""
        Me.txtSvAtiv.SuppressZeros = False
        Me.txtSvAtiv.TabIndex = 23
        Me.txtSvAtiv.TabOrder = 8
        Me.txtSvAtiv.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtSvAtiv.ToPane = 0
        Me.txtSvAtiv.TypeDataSource = CType(8, SAPbouiCOM.BoDataType)
        Me.txtSvAtiv.Value = ""
        Me.txtSvAtiv.WithEvents = False
        '
        'lblSvAtiv
        '
        Me.lblSvAtiv.AffectsFormMode = True
        Me.lblSvAtiv.Caption = "Servidor de ativação"
        Me.lblSvAtiv.Description = ""
        Me.lblSvAtiv.DisplayDesc = False
        Me.lblSvAtiv.FontSize = -1
        Me.lblSvAtiv.FromPane = 0
        Me.lblSvAtiv.Image = Nothing
        Me.lblSvAtiv.LinkTo = "txtSvAtiv"
        Me.lblSvAtiv.Location = New System.Drawing.Point(13, 428)
        Me.lblSvAtiv.Name = "lblSvAtiv"
        Me.lblSvAtiv.RightJustified = False
        Me.lblSvAtiv.Size = New System.Drawing.Size(117, 14)
        Me.lblSvAtiv.TabIndex = 22
        Me.lblSvAtiv.Text = "Servidor de ativação"
        Me.lblSvAtiv.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblSvAtiv.ToPane = 0
        Me.lblSvAtiv.WithEvents = False
        '
        'LORLEZAAtiv
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.txtSvAtiv)
        Me.Controls.Add(Me.lblSvAtiv)
        Me.Controls.Add(Me.btnCA)
        Me.Controls.Add(Me.txtCA)
        Me.Controls.Add(Me.lblCA)
        Me.Controls.Add(Me.txtC2)
        Me.Controls.Add(Me.lblC2)
        Me.Controls.Add(Me.txtC1)
        Me.Controls.Add(Me.lblC1)
        Me.Controls.Add(Me.txtAddon)
        Me.Controls.Add(Me.lblAddon)
        Me.Controls.Add(Me.txtAmb)
        Me.Controls.Add(Me.lblAmb)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtUsr)
        Me.Controls.Add(Me.lblUsr)
        Me.Controls.Add(Me.txtBD)
        Me.Controls.Add(Me.lblBD)
        Me.Controls.Add(Me.txtSv)
        Me.Controls.Add(Me.lblSv)
        Me.LocationCenter = True
        Me.Name = "LORLEZAAtiv"
        Me.Size = New System.Drawing.Size(575, 523)
        Me.Title = "Ativação de AddOns"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSave As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblUsr As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtUsr As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblBD As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtBD As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtSv As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtAmb As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblAmb As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtAddon As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblAddon As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtC1 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblC1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtC2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblC2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtCA As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblCA As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnCA As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txtSvAtiv As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblSvAtiv As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblSv As B1.Forms.Adapters.StaticTextAdapter
End Class
End Namespace
