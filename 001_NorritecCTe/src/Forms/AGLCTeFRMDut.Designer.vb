Namespace Forms
Partial Class AGLCTeFrMDut
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl600 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt600 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl601 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt601 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl602 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt602 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl600 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt600 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl601 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt601 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl602 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt602 = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 86)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.btnUP.Location = New System.Drawing.Point(12, 86)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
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
        Me.lbl600.Location = New System.Drawing.Point(10, 15)
        Me.lbl600.Name = "lbl600"
        Me.lbl600.RightJustified = False
        Me.lbl600.Size = New System.Drawing.Size(147, 14)
        Me.lbl600.TabIndex = 38
        Me.lbl600.Text = "Valor da tarifa"
        Me.lbl600.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt600.Location = New System.Drawing.Point(163, 15)
        Me.txt600.Multiline = True
        Me.txt600.Name = "txt600"
        Me.txt600.QuebraAutomaticaLinha = False
        Me.txt600.RightJustified = False
        Me.txt600.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt600.ShowSearchIconOnGotFocus = False
        Me.txt600.Size = New System.Drawing.Size(107, 14)
        Me.txt600.String = ""
        Me.txt600.SuppressZeros = False
        Me.txt600.TabIndex = 39
        Me.txt600.TabOrder = 0
        Me.txt600.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt600.ToPane = 1
        Me.txt600.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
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
        Me.lbl601.Location = New System.Drawing.Point(10, 35)
        Me.lbl601.Name = "lbl601"
        Me.lbl601.RightJustified = False
        Me.lbl601.Size = New System.Drawing.Size(147, 14)
        Me.lbl601.TabIndex = 40
        Me.lbl601.Text = "Data Início prestação serviço"
        Me.lbl601.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
        Me.txt601.Location = New System.Drawing.Point(163, 35)
        Me.txt601.Multiline = True
        Me.txt601.Name = "txt601"
        Me.txt601.QuebraAutomaticaLinha = False
        Me.txt601.RightJustified = False
        Me.txt601.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt601.ShowSearchIconOnGotFocus = False
        Me.txt601.Size = New System.Drawing.Size(107, 14)
        Me.txt601.String = ""
        Me.txt601.SuppressZeros = False
        Me.txt601.TabIndex = 41
        Me.txt601.TabOrder = 1
        Me.txt601.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.lbl602.Location = New System.Drawing.Point(10, 55)
        Me.lbl602.Name = "lbl602"
        Me.lbl602.RightJustified = False
        Me.lbl602.Size = New System.Drawing.Size(147, 14)
        Me.lbl602.TabIndex = 42
        Me.lbl602.Text = "Data Fim prestação serviço"
        Me.lbl602.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
        Me.txt602.Location = New System.Drawing.Point(163, 55)
        Me.txt602.Multiline = True
        Me.txt602.Name = "txt602"
        Me.txt602.QuebraAutomaticaLinha = False
        Me.txt602.RightJustified = False
        Me.txt602.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt602.ShowSearchIconOnGotFocus = False
        Me.txt602.Size = New System.Drawing.Size(107, 14)
        Me.txt602.String = ""
        Me.txt602.SuppressZeros = False
        Me.txt602.TabIndex = 43
        Me.txt602.TabOrder = 2
        Me.txt602.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt602.ToPane = 1
        Me.txt602.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt602.Value = ""
        Me.txt602.WithEvents = False
        '
        'AGLCTeFrMDut
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lbl600)
        Me.Controls.Add(Me.txt600)
        Me.Controls.Add(Me.lbl601)
        Me.Controls.Add(Me.txt601)
        Me.Controls.Add(Me.lbl602)
        Me.Controls.Add(Me.txt602)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrMDut"
        Me.Size = New System.Drawing.Size(294, 121)
        Me.Title = "Modal Dutoviário"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
