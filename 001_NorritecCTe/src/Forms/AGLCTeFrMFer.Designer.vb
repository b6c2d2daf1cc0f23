Namespace Forms
Partial Class AGLCTeFrMFer
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblODV As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOFE As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl550 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt550 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl551 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt551 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl553 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt553 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl554 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt554 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl555 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt555 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    'NOTE: The following procedure is required by the B1 Windows Forms Designer
    'It can be modified using the B1 Windows Forms Designer. 
    'Do not modify using the code editor.
    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblODV = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOFE = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl550 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt550 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl551 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt551 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl553 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt553 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl554 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt554 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl555 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt555 = New B1.Forms.Adapters.ComboBoxAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 239)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 239)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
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
        Me.lblODV.Location = New System.Drawing.Point(10, 222)
        Me.lblODV.Name = "lblODV"
        Me.lblODV.RightJustified = False
        Me.lblODV.Size = New System.Drawing.Size(755, 14)
        Me.lblODV.TabIndex = 165
        Me.lblODV.Text = "Detalhes dos Vagões"
        Me.lblODV.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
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
        Me.lblOFE.Location = New System.Drawing.Point(10, 81)
        Me.lblOFE.Name = "lblOFE"
        Me.lblOFE.RightJustified = False
        Me.lblOFE.Size = New System.Drawing.Size(755, 14)
        Me.lblOFE.TabIndex = 164
        Me.lblOFE.Text = "Ferrovias Envolvidas"
        Me.lblOFE.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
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
        Me.lbl550.Location = New System.Drawing.Point(10, 15)
        Me.lbl550.Name = "lbl550"
        Me.lbl550.RightJustified = False
        Me.lbl550.Size = New System.Drawing.Size(84, 14)
        Me.lbl550.TabIndex = 154
        Me.lbl550.Text = "Tipo de Tráfego"
        Me.lbl550.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl550.ToPane = 0
        Me.lbl550.WithEvents = False
        '
        'txt550
        '
        Me.txt550.Active = False
        Me.txt550.AffectsFormMode = True
        Me.txt550.BackColor = -1
        CType(Me.txt550, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt550.DataSourceTableName = Nothing
        Me.txt550.DataSourceUID = Nothing
        Me.txt550.Description = ""
        Me.txt550.DisplayDesc = True
        Me.txt550.FontSize = -1
        Me.txt550.FromPane = 0
        Me.txt550.LenDataSource = 1
        Me.txt550.LinkTo = "lbl550"
        Me.txt550.Location = New System.Drawing.Point(105, 15)
        CType(Me.txt550, System.Windows.Forms.TextBox).Multiline = True
        Me.txt550.Name = "txt550"
        Me.txt550.RightJustified = False
        Me.txt550.ShowSearchIconOnGotFocus = False
        Me.txt550.Size = New System.Drawing.Size(143, 14)
        Me.txt550.TabIndex = 155
        Me.txt550.TabOrder = 0
        Me.txt550.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.lbl551.Location = New System.Drawing.Point(10, 35)
        Me.lbl551.Name = "lbl551"
        Me.lbl551.RightJustified = False
        Me.lbl551.Size = New System.Drawing.Size(89, 14)
        Me.lbl551.TabIndex = 156
        Me.lbl551.Text = "Fluxo Ferroviário"
        Me.lbl551.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
        Me.txt551.Location = New System.Drawing.Point(105, 35)
        Me.txt551.Multiline = True
        Me.txt551.Name = "txt551"
        Me.txt551.QuebraAutomaticaLinha = False
        Me.txt551.RightJustified = False
        Me.txt551.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt551.ShowSearchIconOnGotFocus = False
        Me.txt551.Size = New System.Drawing.Size(295, 14)
        Me.txt551.String = ""
        Me.txt551.SuppressZeros = False
        Me.txt551.TabIndex = 157
        Me.txt551.TabOrder = 1
        Me.txt551.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.lbl553.Location = New System.Drawing.Point(428, 15)
        Me.lbl553.Name = "lbl553"
        Me.lbl553.RightJustified = False
        Me.lbl553.Size = New System.Drawing.Size(156, 14)
        Me.lbl553.TabIndex = 158
        Me.lbl553.Text = "Valor do Frete"
        Me.lbl553.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
        Me.txt553.Location = New System.Drawing.Point(590, 15)
        Me.txt553.Multiline = True
        Me.txt553.Name = "txt553"
        Me.txt553.QuebraAutomaticaLinha = False
        Me.txt553.RightJustified = False
        Me.txt553.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt553.ShowSearchIconOnGotFocus = False
        Me.txt553.Size = New System.Drawing.Size(141, 14)
        Me.txt553.String = ""
        Me.txt553.SuppressZeros = False
        Me.txt553.TabIndex = 159
        Me.txt553.TabOrder = 4
        Me.txt553.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt553.ToPane = 1
        Me.txt553.TypeDataSource = SAPbouiCOM.BoDataType.dt_SUM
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
        Me.lbl554.Location = New System.Drawing.Point(428, 35)
        Me.lbl554.Name = "lbl554"
        Me.lbl554.RightJustified = False
        Me.lbl554.Size = New System.Drawing.Size(156, 14)
        Me.lbl554.TabIndex = 160
        Me.lbl554.Text = "Responsável pelo Faturamento"
        Me.lbl554.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl554.ToPane = 0
        Me.lbl554.WithEvents = False
        '
        'txt554
        '
        Me.txt554.Active = False
        Me.txt554.AffectsFormMode = True
        Me.txt554.BackColor = -1
        CType(Me.txt554, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt554.DataSourceTableName = Nothing
        Me.txt554.DataSourceUID = Nothing
        Me.txt554.Description = ""
        Me.txt554.DisplayDesc = True
        Me.txt554.FontSize = -1
        Me.txt554.FromPane = 0
        Me.txt554.LenDataSource = 1
        Me.txt554.LinkTo = "lbl554"
        Me.txt554.Location = New System.Drawing.Point(590, 35)
        CType(Me.txt554, System.Windows.Forms.TextBox).Multiline = True
        Me.txt554.Name = "txt554"
        Me.txt554.RightJustified = False
        Me.txt554.ShowSearchIconOnGotFocus = False
        Me.txt554.Size = New System.Drawing.Size(141, 14)
        Me.txt554.TabIndex = 161
        Me.txt554.TabOrder = 5
        Me.txt554.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.lbl555.Location = New System.Drawing.Point(428, 55)
        Me.lbl555.Name = "lbl555"
        Me.lbl555.RightJustified = False
        Me.lbl555.Size = New System.Drawing.Size(156, 14)
        Me.lbl555.TabIndex = 162
        Me.lbl555.Text = "Ferrovia Emitente do CTe"
        Me.lbl555.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl555.ToPane = 0
        Me.lbl555.WithEvents = False
        '
        'txt555
        '
        Me.txt555.Active = False
        Me.txt555.AffectsFormMode = True
        Me.txt555.BackColor = -1
        CType(Me.txt555, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt555.DataSourceTableName = Nothing
        Me.txt555.DataSourceUID = Nothing
        Me.txt555.Description = ""
        Me.txt555.DisplayDesc = True
        Me.txt555.FontSize = -1
        Me.txt555.FromPane = 0
        Me.txt555.LenDataSource = 1
        Me.txt555.LinkTo = "lbl555"
        Me.txt555.Location = New System.Drawing.Point(590, 55)
        CType(Me.txt555, System.Windows.Forms.TextBox).Multiline = True
        Me.txt555.Name = "txt555"
        Me.txt555.RightJustified = False
        Me.txt555.ShowSearchIconOnGotFocus = False
        Me.txt555.Size = New System.Drawing.Size(141, 14)
        Me.txt555.TabIndex = 163
        Me.txt555.TabOrder = 6
        Me.txt555.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt555.ToPane = 1
        Me.txt555.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt555.WithEvents = False
        '
        'AGLCTeFrMFer
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblODV)
        Me.Controls.Add(Me.lblOFE)
        Me.Controls.Add(Me.lbl550)
        Me.Controls.Add(Me.txt550)
        Me.Controls.Add(Me.lbl551)
        Me.Controls.Add(Me.txt551)
        Me.Controls.Add(Me.lbl553)
        Me.Controls.Add(Me.txt553)
        Me.Controls.Add(Me.lbl554)
        Me.Controls.Add(Me.txt554)
        Me.Controls.Add(Me.lbl555)
        Me.Controls.Add(Me.txt555)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrMFer"
        Me.Size = New System.Drawing.Size(780, 274)
        Me.Title = "Modal Ferroviário"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
