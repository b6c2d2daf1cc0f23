Namespace Forms
Partial Class AGLCRVChooser
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnSave As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblDescr1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ddlV As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblDescr2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblDescr3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblV As B1.Forms.Adapters.StaticTextAdapter

    Private Sub InitializeComponent()
        Me.lblV = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnSave = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblDescr1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.ddlV = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblDescr2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblDescr3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.SuspendLayout()
        '
        'lblV
        '
        Me.lblV.AffectsFormMode = True
        Me.lblV.Caption = "Versão escolhida"
        Me.lblV.Description = ""
        Me.lblV.DisplayDesc = False
        Me.lblV.FontSize = -1
        Me.lblV.FromPane = 0
        Me.lblV.Image = Nothing
        Me.lblV.LinkTo = "ddlV"
        Me.lblV.Location = New System.Drawing.Point(13, 82)
        Me.lblV.Name = "lblV"
        Me.lblV.RightJustified = False
        Me.lblV.Size = New System.Drawing.Size(91, 14)
        Me.lblV.TabIndex = 0
        Me.lblV.Text = "Versão escolhida"
        Me.lblV.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.lblV.ToPane = 0
        Me.lblV.WithEvents = False
        '
        'btnSave
        '
        Me.btnSave.AffectsFormMode = True
        Me.btnSave.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnSave.Caption = "Salvar"
        Me.btnSave.ChooseFromListUID = ""
        Me.btnSave.Description = ""
        Me.btnSave.DisplayDesc = False
        Me.btnSave.FontSize = -1
        Me.btnSave.FromPane = 0
        Me.btnSave.Image = ""
        Me.btnSave.LinkTo = ""
        Me.btnSave.Location = New System.Drawing.Point(16, 114)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightJustified = False
        Me.btnSave.Size = New System.Drawing.Size(75, 20)
        Me.btnSave.TabIndex = 9
        Me.btnSave.Text = "Salvar"
        Me.btnSave.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.btnSave.ToPane = 0
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.WithEvents = True
        '
        'lblDescr1
        '
        Me.lblDescr1.AffectsFormMode = True
        Me.lblDescr1.Caption = "Será necessário configurar a versão correta do Crystal Reports utilizado para ab" &
    "rir/salvar o DACT-e."
        Me.lblDescr1.Description = ""
        Me.lblDescr1.DisplayDesc = False
        Me.lblDescr1.FontSize = -1
        Me.lblDescr1.FromPane = 0
        Me.lblDescr1.Image = Nothing
        Me.lblDescr1.LinkTo = "txtSv"
        Me.lblDescr1.Location = New System.Drawing.Point(13, 14)
        Me.lblDescr1.Name = "lblDescr1"
        Me.lblDescr1.RightJustified = False
        Me.lblDescr1.Size = New System.Drawing.Size(540, 16)
        Me.lblDescr1.TabIndex = 11
        Me.lblDescr1.Text = "Será necessário configurar a versão correta do Crystal Reports utilizado para ab" &
    "rir/salvar o DACT-e."
        Me.lblDescr1.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.lblDescr1.ToPane = 0
        Me.lblDescr1.WithEvents = False
        '
        'ddlV
        '
        Me.ddlV.Active = False
        Me.ddlV.AffectsFormMode = True
        Me.ddlV.BackColor = -1
        Me.ddlV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ddlV.DataSourceTableName = ""
        Me.ddlV.DataSourceUID = CType(Nothing, String)
        Me.ddlV.Description = ""
        Me.ddlV.DisplayDesc = True
        Me.ddlV.FontSize = -1
        Me.ddlV.FromPane = 0
        Me.ddlV.LenDataSource = 10
        Me.ddlV.LinkTo = "lblV"
        Me.ddlV.Location = New System.Drawing.Point(110, 82)
        Me.ddlV.Multiline = True
        Me.ddlV.Name = "ddlV"
        Me.ddlV.RightJustified = False
        Me.ddlV.Size = New System.Drawing.Size(131, 14)
        Me.ddlV.TabIndex = 116
        Me.ddlV.TabOrder = 3
        Me.ddlV.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.ddlV.ToPane = 0
        Me.ddlV.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.ddlV.WithEvents = False
        '
        'lblDescr2
        '
        Me.lblDescr2.AffectsFormMode = True
        Me.lblDescr2.Caption = "O add-on já tentará escolher uma opção que atenda ao add-on. "
        Me.lblDescr2.Description = ""
        Me.lblDescr2.DisplayDesc = False
        Me.lblDescr2.FontSize = -1
        Me.lblDescr2.FromPane = 0
        Me.lblDescr2.Image = Nothing
        Me.lblDescr2.LinkTo = "txtSv"
        Me.lblDescr2.Location = New System.Drawing.Point(13, 34)
        Me.lblDescr2.Name = "lblDescr2"
        Me.lblDescr2.RightJustified = False
        Me.lblDescr2.Size = New System.Drawing.Size(540, 16)
        Me.lblDescr2.TabIndex = 117
        Me.lblDescr2.Text = "O add-on já tentará escolher uma opção que atenda ao add-on. "
        Me.lblDescr2.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.lblDescr2.ToPane = 0
        Me.lblDescr2.WithEvents = False
        '
        'lblDescr3
        '
        Me.lblDescr3.AffectsFormMode = True
        Me.lblDescr3.Caption = "Atenção: Após a configuração o add-on será reiniciado."
        Me.lblDescr3.Description = ""
        Me.lblDescr3.DisplayDesc = False
        Me.lblDescr3.FontSize = -1
        Me.lblDescr3.FromPane = 0
        Me.lblDescr3.Image = Nothing
        Me.lblDescr3.LinkTo = "txtSv"
        Me.lblDescr3.Location = New System.Drawing.Point(13, 54)
        Me.lblDescr3.Name = "lblDescr3"
        Me.lblDescr3.RightJustified = False
        Me.lblDescr3.Size = New System.Drawing.Size(540, 16)
        Me.lblDescr3.TabIndex = 118
        Me.lblDescr3.Text = "Atenção: Após a configuração o add-on será reiniciado."
        Me.lblDescr3.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.lblDescr3.ToPane = 0
        Me.lblDescr3.WithEvents = False
        '
        'AGLCRVChooser
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblDescr3)
        Me.Controls.Add(Me.lblDescr2)
        Me.Controls.Add(Me.ddlV)
        Me.Controls.Add(Me.lblDescr1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblV)
        Me.LocationCenter = True
        Me.Name = "AGLCRVChooser"
        Me.Size = New System.Drawing.Size(562, 158)
        Me.Title = "Configuração do Crystal Reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
