Namespace Forms
Partial Class AGLCTeDetCont
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblLac As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblNFes As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt1 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblNFs As B1.Forms.Adapters.StaticTextAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblNFs = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblLac = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblNFes = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.EditTextAdapter()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.AffectsFormMode = True
        Me.btnCancel.ButtonType = Global.SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCancel.Caption = "Cancelar"
        Me.btnCancel.ChooseFromListUID = ""
        Me.btnCancel.Description = ""
        Me.btnCancel.DisplayDesc = False
        Me.btnCancel.FontSize = CType(-1, Short)
        Me.btnCancel.FromPane = 0
        Me.btnCancel.Image = ""
        Me.btnCancel.LinkTo = ""
        Me.btnCancel.Location = New System.Drawing.Point(91, 477)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = Global.SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.WithEvents = True
        '
        'btnUP
        '
        Me.btnUP.AffectsFormMode = True
        Me.btnUP.ButtonType = Global.SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnUP.Caption = "OK"
        Me.btnUP.ChooseFromListUID = ""
        Me.btnUP.Description = ""
        Me.btnUP.DisplayDesc = False
        Me.btnUP.FontSize = CType(-1, Short)
        Me.btnUP.FromPane = 0
        Me.btnUP.Image = ""
        Me.btnUP.LinkTo = ""
        Me.btnUP.Location = New System.Drawing.Point(13, 477)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = Global.SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
        '
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "Identificação do Contêiner"
        Me.lbl1.Description = ""
        Me.lbl1.DisplayDesc = False
        Me.lbl1.FontSize = CType(-1, Short)
        Me.lbl1.FromPane = 0
        Me.lbl1.Image = Nothing
        Me.lbl1.LinkTo = "txt1"
        Me.lbl1.Location = New System.Drawing.Point(10, 14)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightJustified = False
        Me.lbl1.Size = New System.Drawing.Size(160, 14)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Identificação do Contêiner"
        Me.lbl1.TextStyle = Global.SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl1.ToPane = 0
        Me.lbl1.WithEvents = False
        '
        'btnDel
        '
        Me.btnDel.AffectsFormMode = True
        Me.btnDel.ButtonType = Global.SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnDel.Caption = "Remover"
        Me.btnDel.ChooseFromListUID = ""
        Me.btnDel.Description = ""
        Me.btnDel.DisplayDesc = False
        Me.btnDel.FontSize = CType(-1, Short)
        Me.btnDel.FromPane = 0
        Me.btnDel.Image = ""
        Me.btnDel.LinkTo = ""
        Me.btnDel.Location = New System.Drawing.Point(564, 477)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(75, 20)
        Me.btnDel.TabIndex = 42
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = Global.SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'lblNFs
        '
        Me.lblNFs.AffectsFormMode = True
        Me.lblNFs.Caption = "NF's"
        Me.lblNFs.Description = ""
        Me.lblNFs.DisplayDesc = False
        Me.lblNFs.FontSize = CType(-1, Short)
        Me.lblNFs.FromPane = 0
        Me.lblNFs.Image = Nothing
        Me.lblNFs.LinkTo = ""
        Me.lblNFs.Location = New System.Drawing.Point(10, 183)
        Me.lblNFs.Name = "lblNFs"
        Me.lblNFs.RightJustified = False
        Me.lblNFs.Size = New System.Drawing.Size(562, 14)
        Me.lblNFs.TabIndex = 156
        Me.lblNFs.Text = "NF's"
        Me.lblNFs.TextStyle = Global.SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblNFs.ToPane = 0
        Me.lblNFs.WithEvents = False
        '
        'lblLac
        '
        Me.lblLac.AffectsFormMode = True
        Me.lblLac.Caption = "Lacres (No máximo 03)"
        Me.lblLac.Description = ""
        Me.lblLac.DisplayDesc = False
        Me.lblLac.FontSize = CType(-1, Short)
        Me.lblLac.FromPane = 0
        Me.lblLac.Image = Nothing
        Me.lblLac.LinkTo = ""
        Me.lblLac.Location = New System.Drawing.Point(10, 43)
        Me.lblLac.Name = "lblLac"
        Me.lblLac.RightJustified = False
        Me.lblLac.Size = New System.Drawing.Size(562, 14)
        Me.lblLac.TabIndex = 155
        Me.lblLac.Text = "Lacres (No máximo 03)"
        Me.lblLac.TextStyle = Global.SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblLac.ToPane = 0
        Me.lblLac.WithEvents = False
        '
        'lblNFes
        '
        Me.lblNFes.AffectsFormMode = True
        Me.lblNFes.Caption = "NFe's"
        Me.lblNFes.Description = ""
        Me.lblNFes.DisplayDesc = False
        Me.lblNFes.FontSize = CType(-1, Short)
        Me.lblNFes.FromPane = 0
        Me.lblNFes.Image = Nothing
        Me.lblNFes.LinkTo = ""
        Me.lblNFes.Location = New System.Drawing.Point(10, 328)
        Me.lblNFes.Name = "lblNFes"
        Me.lblNFes.RightJustified = False
        Me.lblNFes.Size = New System.Drawing.Size(562, 14)
        Me.lblNFes.TabIndex = 157
        Me.lblNFes.Text = "NFe's"
        Me.lblNFes.TextStyle = Global.SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblNFes.ToPane = 0
        Me.lblNFes.WithEvents = False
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
        Me.txt1.FontSize = CType(-1, Short)
        Me.txt1.FromPane = 0
        Me.txt1.LenDataSource = 20
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(176, 14)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.QuebraAutomaticaLinha = False
        Me.txt1.RightJustified = False
        Me.txt1.ScrollBars = Global.SAPbouiCOM.BoScrollBars.sb_None
        Me.txt1.ShowSearchIconOnGotFocus = False
        Me.txt1.Size = New System.Drawing.Size(101, 14)
        Me.txt1.String = ""
        Me.txt1.SuppressZeros = False
        Me.txt1.TabIndex = 160
        Me.txt1.TabOrder = 0
        Me.txt1.TextStyle = Global.SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = Global.SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt1.Value = ""
        Me.txt1.WithEvents = False
        '
        'AGLCTeDetCont
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lblNFes)
        Me.Controls.Add(Me.lblNFs)
        Me.Controls.Add(Me.lblLac)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl1)
        Me.LocationCenter = True
        Me.Name = "AGLCTeDetCont"
        Me.Size = New System.Drawing.Size(662, 512)
        Me.Title = "Detalhes dos Contêineres"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
