Imports B1.Forms
Namespace Forms
Partial Class AGLCTeFrMMul
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblSegMM As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblNumAv As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtNumAv As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblNumAp As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtNumAp As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblCNPJSeg As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtCNPJSeg As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblNmSeg As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtNmSeg As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl610 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt610 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl611 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt611 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblSegMM = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblNumAv = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtNumAv = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblNumAp = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtNumAp = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblCNPJSeg = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCNPJSeg = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblNmSeg = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtNmSeg = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl610 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt610 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl611 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt611 = New B1.Forms.Adapters.ComboBoxAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 167)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.btnUP.Location = New System.Drawing.Point(12, 167)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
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
        Me.lblSegMM.Location = New System.Drawing.Point(10, 57)
        Me.lblSegMM.Name = "lblSegMM"
        Me.lblSegMM.RightJustified = False
        Me.lblSegMM.Size = New System.Drawing.Size(160, 14)
        Me.lblSegMM.TabIndex = 50
        Me.lblSegMM.Text = "Informações de Seguro"
        Me.lblSegMM.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblSegMM.ToPane = 0
        Me.lblSegMM.WithEvents = False
        '
        'lblNumAv
        '
        Me.lblNumAv.AffectsFormMode = True
        Me.lblNumAv.Caption = "Número da averbação"
        Me.lblNumAv.Description = ""
        Me.lblNumAv.DisplayDesc = False
        Me.lblNumAv.FontSize = -1
        Me.lblNumAv.FromPane = 0
        Me.lblNumAv.Image = Nothing
        Me.lblNumAv.LinkTo = "txtNumAv"
        Me.lblNumAv.Location = New System.Drawing.Point(10, 137)
        Me.lblNumAv.Name = "lblNumAv"
        Me.lblNumAv.RightJustified = False
        Me.lblNumAv.Size = New System.Drawing.Size(296, 14)
        Me.lblNumAv.TabIndex = 48
        Me.lblNumAv.Text = "Número da averbação"
        Me.lblNumAv.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.txtNumAv.Location = New System.Drawing.Point(312, 137)
        Me.txtNumAv.Multiline = True
        Me.txtNumAv.Name = "txtNumAv"
        Me.txtNumAv.QuebraAutomaticaLinha = False
        Me.txtNumAv.RightJustified = False
        Me.txtNumAv.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtNumAv.ShowSearchIconOnGotFocus = False
        Me.txtNumAv.Size = New System.Drawing.Size(136, 14)
        Me.txtNumAv.String = ""
        Me.txtNumAv.SuppressZeros = False
        Me.txtNumAv.TabIndex = 49
        Me.txtNumAv.TabOrder = 5
        Me.txtNumAv.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txtNumAv.ToPane = 1
        Me.txtNumAv.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtNumAv.Value = ""
        Me.txtNumAv.WithEvents = False
        '
        'lblNumAp
        '
        Me.lblNumAp.AffectsFormMode = True
        Me.lblNumAp.Caption = "Número da apólice"
        Me.lblNumAp.Description = ""
        Me.lblNumAp.DisplayDesc = False
        Me.lblNumAp.FontSize = -1
        Me.lblNumAp.FromPane = 0
        Me.lblNumAp.Image = Nothing
        Me.lblNumAp.LinkTo = "txtNumAp"
        Me.lblNumAp.Location = New System.Drawing.Point(10, 117)
        Me.lblNumAp.Name = "lblNumAp"
        Me.lblNumAp.RightJustified = False
        Me.lblNumAp.Size = New System.Drawing.Size(296, 14)
        Me.lblNumAp.TabIndex = 46
        Me.lblNumAp.Text = "Número da apólice"
        Me.lblNumAp.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.txtNumAp.Location = New System.Drawing.Point(312, 117)
        Me.txtNumAp.Multiline = True
        Me.txtNumAp.Name = "txtNumAp"
        Me.txtNumAp.QuebraAutomaticaLinha = False
        Me.txtNumAp.RightJustified = False
        Me.txtNumAp.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtNumAp.ShowSearchIconOnGotFocus = False
        Me.txtNumAp.Size = New System.Drawing.Size(136, 14)
        Me.txtNumAp.String = ""
        Me.txtNumAp.SuppressZeros = False
        Me.txtNumAp.TabIndex = 47
        Me.txtNumAp.TabOrder = 4
        Me.txtNumAp.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.lblCNPJSeg.Location = New System.Drawing.Point(10, 97)
        Me.lblCNPJSeg.Name = "lblCNPJSeg"
        Me.lblCNPJSeg.RightJustified = False
        Me.lblCNPJSeg.Size = New System.Drawing.Size(296, 14)
        Me.lblCNPJSeg.TabIndex = 44
        Me.lblCNPJSeg.Text = "CNPJ da seguradora"
        Me.lblCNPJSeg.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.txtCNPJSeg.Location = New System.Drawing.Point(312, 97)
        Me.txtCNPJSeg.Multiline = True
        Me.txtCNPJSeg.Name = "txtCNPJSeg"
        Me.txtCNPJSeg.QuebraAutomaticaLinha = False
        Me.txtCNPJSeg.RightJustified = False
        Me.txtCNPJSeg.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtCNPJSeg.ShowSearchIconOnGotFocus = False
        Me.txtCNPJSeg.Size = New System.Drawing.Size(136, 14)
        Me.txtCNPJSeg.String = ""
        Me.txtCNPJSeg.SuppressZeros = False
        Me.txtCNPJSeg.TabIndex = 45
        Me.txtCNPJSeg.TabOrder = 3
        Me.txtCNPJSeg.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txtCNPJSeg.ToPane = 1
        Me.txtCNPJSeg.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtCNPJSeg.Value = ""
        Me.txtCNPJSeg.WithEvents = False
        '
        'lblNmSeg
        '
        Me.lblNmSeg.AffectsFormMode = True
        Me.lblNmSeg.Caption = "Nome da seguradora"
        Me.lblNmSeg.Description = ""
        Me.lblNmSeg.DisplayDesc = False
        Me.lblNmSeg.FontSize = -1
        Me.lblNmSeg.FromPane = 0
        Me.lblNmSeg.Image = Nothing
        Me.lblNmSeg.LinkTo = "txtNmSeg"
        Me.lblNmSeg.Location = New System.Drawing.Point(10, 77)
        Me.lblNmSeg.Name = "lblNmSeg"
        Me.lblNmSeg.RightJustified = False
        Me.lblNmSeg.Size = New System.Drawing.Size(296, 14)
        Me.lblNmSeg.TabIndex = 42
        Me.lblNmSeg.Text = "Nome da seguradora"
        Me.lblNmSeg.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.txtNmSeg.Location = New System.Drawing.Point(312, 77)
        Me.txtNmSeg.Multiline = True
        Me.txtNmSeg.Name = "txtNmSeg"
        Me.txtNmSeg.QuebraAutomaticaLinha = False
        Me.txtNmSeg.RightJustified = False
        Me.txtNmSeg.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtNmSeg.ShowSearchIconOnGotFocus = False
        Me.txtNmSeg.Size = New System.Drawing.Size(300, 14)
        Me.txtNmSeg.String = ""
        Me.txtNmSeg.SuppressZeros = False
        Me.txtNmSeg.TabIndex = 43
        Me.txtNmSeg.TabOrder = 2
        Me.txtNmSeg.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.lbl610.Location = New System.Drawing.Point(10, 15)
        Me.lbl610.Name = "lbl610"
        Me.lbl610.RightJustified = False
        Me.lbl610.Size = New System.Drawing.Size(296, 14)
        Me.lbl610.TabIndex = 38
        Me.lbl610.Text = "Número do Certificado do Operador de Transporte Multimodal"
        Me.lbl610.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.txt610.Location = New System.Drawing.Point(312, 15)
        Me.txt610.Multiline = True
        Me.txt610.Name = "txt610"
        Me.txt610.QuebraAutomaticaLinha = False
        Me.txt610.RightJustified = False
        Me.txt610.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt610.ShowSearchIconOnGotFocus = False
        Me.txt610.Size = New System.Drawing.Size(300, 14)
        Me.txt610.String = ""
        Me.txt610.SuppressZeros = False
        Me.txt610.TabIndex = 39
        Me.txt610.TabOrder = 0
        Me.txt610.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.lbl611.Location = New System.Drawing.Point(10, 35)
        Me.lbl611.Name = "lbl611"
        Me.lbl611.RightJustified = False
        Me.lbl611.Size = New System.Drawing.Size(160, 14)
        Me.lbl611.TabIndex = 40
        Me.lbl611.Text = "Indicador Negociável"
        Me.lbl611.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl611.ToPane = 0
        Me.lbl611.WithEvents = False
        '
        'txt611
        '
        Me.txt611.Active = False
        Me.txt611.AffectsFormMode = True
        Me.txt611.BackColor = -1
        CType(Me.txt611, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt611.DataSourceTableName = Nothing
        Me.txt611.DataSourceUID = Nothing
        Me.txt611.Description = ""
        Me.txt611.DisplayDesc = True
        Me.txt611.FontSize = -1
        Me.txt611.FromPane = 0
        Me.txt611.LenDataSource = 1
        Me.txt611.LinkTo = "lbl611"
        Me.txt611.Location = New System.Drawing.Point(312, 35)
        CType(Me.txt611, System.Windows.Forms.TextBox).Multiline = True
        Me.txt611.Name = "txt611"
        Me.txt611.RightJustified = False
        Me.txt611.ShowSearchIconOnGotFocus = False
        Me.txt611.Size = New System.Drawing.Size(136, 14)
        Me.txt611.TabIndex = 41
        Me.txt611.TabOrder = 1
        Me.txt611.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt611.ToPane = 1
        Me.txt611.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt611.WithEvents = False
        '
        'AGLCTeFrMMul
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblSegMM)
        Me.Controls.Add(Me.lblNumAv)
        Me.Controls.Add(Me.txtNumAv)
        Me.Controls.Add(Me.lblNumAp)
        Me.Controls.Add(Me.txtNumAp)
        Me.Controls.Add(Me.lblCNPJSeg)
        Me.Controls.Add(Me.txtCNPJSeg)
        Me.Controls.Add(Me.lblNmSeg)
        Me.Controls.Add(Me.txtNmSeg)
        Me.Controls.Add(Me.lbl610)
        Me.Controls.Add(Me.txt610)
        Me.Controls.Add(Me.lbl611)
        Me.Controls.Add(Me.txt611)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrMMul"
        Me.Size = New System.Drawing.Size(636, 201)
        Me.Title = "Modal Multimodal"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
