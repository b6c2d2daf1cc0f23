Namespace Forms
Partial Class AGLCTeNFes
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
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
        Me.btnUP.Location = New System.Drawing.Point(13, 56)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
        '
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "Chave"
        Me.lbl1.Description = ""
        Me.lbl1.DisplayDesc = False
        Me.lbl1.FontSize = -1
        Me.lbl1.FromPane = 0
        Me.lbl1.Image = Nothing
        Me.lbl1.LinkTo = "txt1"
        Me.lbl1.Location = New System.Drawing.Point(10, 10)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightJustified = False
        Me.lbl1.Size = New System.Drawing.Size(103, 14)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Chave"
        Me.lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl1.ToPane = 0
        Me.lbl1.WithEvents = False
        '
        'btnDel
        '
        Me.btnDel.AffectsFormMode = True
        Me.btnDel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnDel.Caption = "Remover"
        Me.btnDel.ChooseFromListUID = ""
        Me.btnDel.Description = ""
        Me.btnDel.DisplayDesc = False
        Me.btnDel.FontSize = -1
        Me.btnDel.FromPane = 0
        Me.btnDel.Image = ""
        Me.btnDel.LinkTo = ""
        Me.btnDel.Location = New System.Drawing.Point(468, 56)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 39
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Unidade de medida rateada (Peso,Volume)"
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(10, 30)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(222, 14)
        Me.lbl2.TabIndex = 42
        Me.lbl2.Text = "Unidade de medida rateada (Peso,Volume)"
        Me.lbl2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl2.ToPane = 0
        Me.lbl2.WithEvents = False
        '
        'txt2
        '
        Me.txt2.Active = False
        Me.txt2.AffectsFormMode = True
        Me.txt2.BackColor = -1
        Me.txt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt2.DataSourceTableName = Nothing
        Me.txt2.DataSourceUID = Nothing
        Me.txt2.Description = ""
        Me.txt2.DisplayDesc = False
        Me.txt2.FontSize = -1
        Me.txt2.FromPane = 0
        Me.txt2.LenDataSource = 53
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(238, 30)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.Size = New System.Drawing.Size(114, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 43
        Me.txt2.TabOrder = 2
        Me.txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_PRICE
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'txt1
        '
        Me.txt1.Active = False
        Me.txt1.AffectsFormMode = True
        Me.txt1.BackColor = -1
        Me.txt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt1.DataSourceTableName = Nothing
        Me.txt1.DataSourceUID = Nothing
        Me.txt1.Description = ""
        Me.txt1.DisplayDesc = False
        Me.txt1.FontSize = -1
        Me.txt1.FromPane = 0
        Me.txt1.LenDataSource = 44
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(238, 10)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.QuebraAutomaticaLinha = False
        Me.txt1.RightJustified = False
        Me.txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt1.Size = New System.Drawing.Size(300, 14)
        Me.txt1.String = ""
        Me.txt1.SuppressZeros = False
        Me.txt1.TabIndex = 44
        Me.txt1.TabOrder = 0
        Me.txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt1.Value = ""
        Me.txt1.WithEvents = False
        '
        'AGLCTeNFes
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl1)
        Me.LocationCenter = True
        Me.Name = "AGLCTeNFes"
        Me.Size = New System.Drawing.Size(559, 104)
        Me.Title = "NF-e's Contêineres"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents txt1 As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
