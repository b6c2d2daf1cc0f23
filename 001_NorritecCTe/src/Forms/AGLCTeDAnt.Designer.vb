Namespace Forms
Partial Class AGLCTeDAnt
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt1 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt3 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl4 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt4 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl5 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblPN As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPN As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnMUF As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblNFes As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblNF As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt5 As B1.Forms.Adapters.EditTextAdapter

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt3 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl4 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt4 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl5 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt5 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblPN = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPN = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnMUF = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblNFes = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblNF = New B1.Forms.Adapters.StaticTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(89, 460)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.[WithEvents] = True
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
        Me.btnUP.Location = New System.Drawing.Point(11, 460)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.[WithEvents] = True
        '
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "CNPJ"
        Me.lbl1.Description = ""
        Me.lbl1.DisplayDesc = False
        Me.lbl1.FontSize = -1
        Me.lbl1.FromPane = 0
        Me.lbl1.Image = Nothing
        Me.lbl1.LinkTo = "txt1"
        Me.lbl1.Location = New System.Drawing.Point(8, 33)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightJustified = False
        Me.lbl1.Size = New System.Drawing.Size(160, 14)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "CNPJ"
        Me.lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl1.ToPane = 0
        Me.lbl1.[WithEvents] = False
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
        Me.txt1.LenDataSource = 14
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(183, 33)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.QuebraAutomaticaLinha = False
        Me.txt1.RightJustified = False
        Me.txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt1.ShowSearchIconOnGotFocus = False
        Me.txt1.Size = New System.Drawing.Size(131, 14)
        Me.txt1.String = ""
        Me.txt1.SuppressZeros = False
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 1
        Me.txt1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt1.Value = ""
        Me.txt1.[WithEvents] = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "CPF"
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(8, 53)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(160, 14)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "CPF"
        Me.lbl2.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl2.ToPane = 0
        Me.lbl2.[WithEvents] = False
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
        Me.txt2.LenDataSource = 11
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(183, 53)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.ShowSearchIconOnGotFocus = False
        Me.txt2.Size = New System.Drawing.Size(131, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 1
        Me.txt2.TabOrder = 2
        Me.txt2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt2.Value = ""
        Me.txt2.[WithEvents] = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Inscrição Estadual"
        Me.lbl3.Description = ""
        Me.lbl3.DisplayDesc = False
        Me.lbl3.FontSize = -1
        Me.lbl3.FromPane = 0
        Me.lbl3.Image = Nothing
        Me.lbl3.LinkTo = "txt3"
        Me.lbl3.Location = New System.Drawing.Point(8, 73)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.RightJustified = False
        Me.lbl3.Size = New System.Drawing.Size(160, 14)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "Inscrição Estadual"
        Me.lbl3.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl3.ToPane = 0
        Me.lbl3.[WithEvents] = False
        '
        'txt3
        '
        Me.txt3.Active = False
        Me.txt3.AffectsFormMode = True
        Me.txt3.BackColor = -1
        Me.txt3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt3.DataSourceTableName = Nothing
        Me.txt3.DataSourceUID = Nothing
        Me.txt3.Description = ""
        Me.txt3.DisplayDesc = False
        Me.txt3.FontSize = -1
        Me.txt3.FromPane = 0
        Me.txt3.LenDataSource = 14
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(183, 73)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.ShowSearchIconOnGotFocus = False
        Me.txt3.Size = New System.Drawing.Size(131, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 3
        Me.txt3.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt3.Value = ""
        Me.txt3.[WithEvents] = False
        '
        'lbl4
        '
        Me.lbl4.AffectsFormMode = True
        Me.lbl4.Caption = "Sigla da UF"
        Me.lbl4.Description = ""
        Me.lbl4.DisplayDesc = False
        Me.lbl4.FontSize = -1
        Me.lbl4.FromPane = 0
        Me.lbl4.Image = Nothing
        Me.lbl4.LinkTo = "txt4"
        Me.lbl4.Location = New System.Drawing.Point(8, 93)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.RightJustified = False
        Me.lbl4.Size = New System.Drawing.Size(160, 14)
        Me.lbl4.TabIndex = 3
        Me.lbl4.Text = "Sigla da UF"
        Me.lbl4.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl4.ToPane = 0
        Me.lbl4.[WithEvents] = False
        '
        'txt4
        '
        Me.txt4.Active = False
        Me.txt4.AffectsFormMode = True
        Me.txt4.BackColor = -1
        Me.txt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt4.DataSourceTableName = Nothing
        Me.txt4.DataSourceUID = Nothing
        Me.txt4.Description = ""
        Me.txt4.DisplayDesc = False
        Me.txt4.FontSize = -1
        Me.txt4.FromPane = 0
        Me.txt4.LenDataSource = 2
        Me.txt4.LinkTo = "lbl4"
        Me.txt4.Location = New System.Drawing.Point(183, 93)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.QuebraAutomaticaLinha = False
        Me.txt4.RightJustified = False
        Me.txt4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt4.ShowSearchIconOnGotFocus = False
        Me.txt4.Size = New System.Drawing.Size(99, 14)
        Me.txt4.String = ""
        Me.txt4.SuppressZeros = False
        Me.txt4.TabIndex = 3
        Me.txt4.TabOrder = 4
        Me.txt4.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt4.ToPane = 1
        Me.txt4.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt4.Value = ""
        Me.txt4.[WithEvents] = False
        '
        'lbl5
        '
        Me.lbl5.AffectsFormMode = True
        Me.lbl5.Caption = "Razão Social ou Nome"
        Me.lbl5.Description = ""
        Me.lbl5.DisplayDesc = False
        Me.lbl5.FontSize = -1
        Me.lbl5.FromPane = 0
        Me.lbl5.Image = Nothing
        Me.lbl5.LinkTo = "txt5"
        Me.lbl5.Location = New System.Drawing.Point(8, 113)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.RightJustified = False
        Me.lbl5.Size = New System.Drawing.Size(160, 14)
        Me.lbl5.TabIndex = 4
        Me.lbl5.Text = "Razão Social ou Nome"
        Me.lbl5.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl5.ToPane = 0
        Me.lbl5.[WithEvents] = False
        '
        'txt5
        '
        Me.txt5.Active = False
        Me.txt5.AffectsFormMode = True
        Me.txt5.BackColor = -1
        Me.txt5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt5.DataSourceTableName = Nothing
        Me.txt5.DataSourceUID = Nothing
        Me.txt5.Description = ""
        Me.txt5.DisplayDesc = False
        Me.txt5.FontSize = -1
        Me.txt5.FromPane = 0
        Me.txt5.LenDataSource = 60
        Me.txt5.LinkTo = "lbl5"
        Me.txt5.Location = New System.Drawing.Point(183, 113)
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.QuebraAutomaticaLinha = False
        Me.txt5.RightJustified = False
        Me.txt5.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt5.ShowSearchIconOnGotFocus = False
        Me.txt5.Size = New System.Drawing.Size(519, 14)
        Me.txt5.String = ""
        Me.txt5.SuppressZeros = False
        Me.txt5.TabIndex = 4
        Me.txt5.TabOrder = 5
        Me.txt5.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt5.ToPane = 1
        Me.txt5.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt5.Value = ""
        Me.txt5.[WithEvents] = False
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
        Me.btnDel.Location = New System.Drawing.Point(627, 460)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(75, 20)
        Me.btnDel.TabIndex = 43
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.[WithEvents] = True
        '
        'lblPN
        '
        Me.lblPN.AffectsFormMode = True
        Me.lblPN.Caption = "Parceiro de negócio"
        Me.lblPN.Description = ""
        Me.lblPN.DisplayDesc = False
        Me.lblPN.FontSize = -1
        Me.lblPN.FromPane = 0
        Me.lblPN.Image = Nothing
        Me.lblPN.LinkTo = "txtPN"
        Me.lblPN.Location = New System.Drawing.Point(8, 13)
        Me.lblPN.Name = "lblPN"
        Me.lblPN.RightJustified = False
        Me.lblPN.Size = New System.Drawing.Size(160, 14)
        Me.lblPN.TabIndex = 152
        Me.lblPN.Text = "Parceiro de negócio"
        Me.lblPN.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblPN.ToPane = 0
        Me.lblPN.[WithEvents] = False
        '
        'txtPN
        '
        Me.txtPN.Active = False
        Me.txtPN.AffectsFormMode = True
        Me.txtPN.BackColor = -1
        Me.txtPN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPN.DataSourceTableName = Nothing
        Me.txtPN.DataSourceUID = Nothing
        Me.txtPN.Description = ""
        Me.txtPN.DisplayDesc = False
        Me.txtPN.FontSize = -1
        Me.txtPN.FromPane = 0
        Me.txtPN.LenDataSource = 30
        Me.txtPN.LinkTo = "lblPN"
        Me.txtPN.Location = New System.Drawing.Point(183, 13)
        Me.txtPN.Multiline = True
        Me.txtPN.Name = "txtPN"
        Me.txtPN.QuebraAutomaticaLinha = False
        Me.txtPN.RightJustified = False
        Me.txtPN.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPN.ShowSearchIconOnGotFocus = False
        Me.txtPN.Size = New System.Drawing.Size(131, 14)
        Me.txtPN.String = ""
        Me.txtPN.SuppressZeros = False
        Me.txtPN.TabIndex = 151
        Me.txtPN.TabOrder = 0
        Me.txtPN.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtPN.ToPane = 1
        Me.txtPN.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtPN.Value = ""
        Me.txtPN.[WithEvents] = False
        '
        'btnMUF
        '
        Me.btnMUF.AffectsFormMode = True
        Me.btnMUF.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMUF.Caption = "?"
        Me.btnMUF.ChooseFromListUID = ""
        Me.btnMUF.Description = ""
        Me.btnMUF.DisplayDesc = False
        Me.btnMUF.FontSize = -1
        Me.btnMUF.FromPane = 0
        Me.btnMUF.Image = ""
        Me.btnMUF.LinkTo = ""
        Me.btnMUF.Location = New System.Drawing.Point(288, 91)
        Me.btnMUF.Name = "btnMUF"
        Me.btnMUF.RightJustified = False
        Me.btnMUF.Size = New System.Drawing.Size(26, 16)
        Me.btnMUF.TabIndex = 153
        Me.btnMUF.Text = "?"
        Me.btnMUF.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnMUF.ToPane = 0
        Me.btnMUF.UseVisualStyleBackColor = True
        Me.btnMUF.[WithEvents] = True
        '
        'lblNFes
        '
        Me.lblNFes.AffectsFormMode = True
        Me.lblNFes.Caption = "Documentos de Transporte Anterior Eletrônicos"
        Me.lblNFes.Description = ""
        Me.lblNFes.DisplayDesc = False
        Me.lblNFes.FontSize = -1
        Me.lblNFes.FromPane = 0
        Me.lblNFes.Image = Nothing
        Me.lblNFes.LinkTo = ""
        Me.lblNFes.Location = New System.Drawing.Point(8, 140)
        Me.lblNFes.Name = "lblNFes"
        Me.lblNFes.RightJustified = False
        Me.lblNFes.Size = New System.Drawing.Size(562, 14)
        Me.lblNFes.TabIndex = 154
        Me.lblNFes.Text = "Documentos de Transporte Anterior Eletrônicos"
        Me.lblNFes.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblNFes.ToPane = 0
        Me.lblNFes.[WithEvents] = False
        '
        'lblNF
        '
        Me.lblNF.AffectsFormMode = True
        Me.lblNF.Caption = "Documentos de Transporte Anterior em Papel"
        Me.lblNF.Description = ""
        Me.lblNF.DisplayDesc = False
        Me.lblNF.FontSize = -1
        Me.lblNF.FromPane = 0
        Me.lblNF.Image = Nothing
        Me.lblNF.LinkTo = ""
        Me.lblNF.Location = New System.Drawing.Point(8, 299)
        Me.lblNF.Name = "lblNF"
        Me.lblNF.RightJustified = False
        Me.lblNF.Size = New System.Drawing.Size(562, 14)
        Me.lblNF.TabIndex = 155
        Me.lblNF.Text = "Documentos de Transporte Anterior em Papel"
        Me.lblNF.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblNF.ToPane = 0
        Me.lblNF.[WithEvents] = False
        '
        'AGLCTeDAnt
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblNF)
        Me.Controls.Add(Me.lblNFes)
        Me.Controls.Add(Me.btnMUF)
        Me.Controls.Add(Me.lblPN)
        Me.Controls.Add(Me.txtPN)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.txt5)
        Me.LocationCenter = True
        Me.Name = "AGLCTeDAnt"
        Me.Size = New System.Drawing.Size(732, 495)
        Me.Title = "Emissor dos documentos anteriores"
        Me.[WithEvents] = True
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
