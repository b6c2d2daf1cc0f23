Namespace Forms
Partial Class AGLCTeOut
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt1 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt3 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl4 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt4 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl5 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt5 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl6 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblUC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblUT As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblTUNT As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtTUNT As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents txt6 As B1.Forms.Adapters.EditTextAdapter

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt3 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl4 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt4 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl5 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt5 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl6 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt6 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblUC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblUT = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblTUNT = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtTUNT = New B1.Forms.Adapters.ComboBoxAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 464)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 464)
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
        Me.lbl1.Caption = "Tipo de documento originário"
        Me.lbl1.Description = ""
        Me.lbl1.DisplayDesc = False
        Me.lbl1.FontSize = -1
        Me.lbl1.FromPane = 0
        Me.lbl1.Image = Nothing
        Me.lbl1.LinkTo = "txt1"
        Me.lbl1.Location = New System.Drawing.Point(10, 10)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightJustified = False
        Me.lbl1.Size = New System.Drawing.Size(160, 14)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Tipo de documento originário"
        Me.lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl1.ToPane = 0
        Me.lbl1.WithEvents = False
        '
        'txt1
        '
        Me.txt1.Active = False
        Me.txt1.AffectsFormMode = True
        Me.txt1.BackColor = -1
        CType(Me.txt1, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt1.DataSourceTableName = Nothing
        Me.txt1.DataSourceUID = Nothing
        Me.txt1.Description = ""
        Me.txt1.DisplayDesc = True
        Me.txt1.FontSize = -1
        Me.txt1.FromPane = 0
        Me.txt1.LenDataSource = 254
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(185, 10)
        CType(Me.txt1, System.Windows.Forms.TextBox).Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.RightJustified = False
        Me.txt1.Size = New System.Drawing.Size(121, 14)
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 0
        Me.txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt1.WithEvents = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Descrição quando 99-Outros"
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(10, 30)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(160, 14)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Descrição quando 99-Outros"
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
        Me.txt2.LenDataSource = 100
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(185, 30)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.Size = New System.Drawing.Size(300, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 1
        Me.txt2.TabOrder = 1
        Me.txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Número do documento"
        Me.lbl3.Description = ""
        Me.lbl3.DisplayDesc = False
        Me.lbl3.FontSize = -1
        Me.lbl3.FromPane = 0
        Me.lbl3.Image = Nothing
        Me.lbl3.LinkTo = "txt3"
        Me.lbl3.Location = New System.Drawing.Point(10, 50)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.RightJustified = False
        Me.lbl3.Size = New System.Drawing.Size(160, 14)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "Número do documento"
        Me.lbl3.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl3.ToPane = 0
        Me.lbl3.WithEvents = False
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
        Me.txt3.LenDataSource = 20
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(185, 50)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.Size = New System.Drawing.Size(121, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 2
        Me.txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt3.Value = ""
        Me.txt3.WithEvents = False
        '
        'lbl4
        '
        Me.lbl4.AffectsFormMode = True
        Me.lbl4.Caption = "Data de Emissão"
        Me.lbl4.Description = ""
        Me.lbl4.DisplayDesc = False
        Me.lbl4.FontSize = -1
        Me.lbl4.FromPane = 0
        Me.lbl4.Image = Nothing
        Me.lbl4.LinkTo = "txt4"
        Me.lbl4.Location = New System.Drawing.Point(10, 70)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.RightJustified = False
        Me.lbl4.Size = New System.Drawing.Size(160, 14)
        Me.lbl4.TabIndex = 3
        Me.lbl4.Text = "Data de Emissão"
        Me.lbl4.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl4.ToPane = 0
        Me.lbl4.WithEvents = False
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
        Me.txt4.LenDataSource = 10
        Me.txt4.LinkTo = "lbl4"
        Me.txt4.Location = New System.Drawing.Point(185, 70)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.QuebraAutomaticaLinha = False
        Me.txt4.RightJustified = False
        Me.txt4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt4.Size = New System.Drawing.Size(121, 14)
        Me.txt4.String = ""
        Me.txt4.SuppressZeros = False
        Me.txt4.TabIndex = 3
        Me.txt4.TabOrder = 3
        Me.txt4.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt4.ToPane = 1
        Me.txt4.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt4.Value = ""
        Me.txt4.WithEvents = False
        '
        'lbl5
        '
        Me.lbl5.AffectsFormMode = True
        Me.lbl5.Caption = "Valor do documento"
        Me.lbl5.Description = ""
        Me.lbl5.DisplayDesc = False
        Me.lbl5.FontSize = -1
        Me.lbl5.FromPane = 0
        Me.lbl5.Image = Nothing
        Me.lbl5.LinkTo = "txt5"
        Me.lbl5.Location = New System.Drawing.Point(10, 90)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.RightJustified = False
        Me.lbl5.Size = New System.Drawing.Size(160, 14)
        Me.lbl5.TabIndex = 4
        Me.lbl5.Text = "Valor do documento"
        Me.lbl5.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl5.ToPane = 0
        Me.lbl5.WithEvents = False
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
        Me.txt5.LenDataSource = 53
        Me.txt5.LinkTo = "lbl5"
        Me.txt5.Location = New System.Drawing.Point(185, 90)
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.QuebraAutomaticaLinha = False
        Me.txt5.RightJustified = False
        Me.txt5.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt5.Size = New System.Drawing.Size(121, 14)
        Me.txt5.String = ""
        Me.txt5.SuppressZeros = False
        Me.txt5.TabIndex = 4
        Me.txt5.TabOrder = 4
        Me.txt5.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt5.ToPane = 1
        Me.txt5.TypeDataSource = SAPbouiCOM.BoDataType.dt_SUM
        Me.txt5.Value = ""
        Me.txt5.WithEvents = False
        '
        'lbl6
        '
        Me.lbl6.AffectsFormMode = True
        Me.lbl6.Caption = "Data prevista de entrega"
        Me.lbl6.Description = ""
        Me.lbl6.DisplayDesc = False
        Me.lbl6.FontSize = -1
        Me.lbl6.FromPane = 0
        Me.lbl6.Image = Nothing
        Me.lbl6.LinkTo = "txt6"
        Me.lbl6.Location = New System.Drawing.Point(10, 110)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.RightJustified = False
        Me.lbl6.Size = New System.Drawing.Size(160, 14)
        Me.lbl6.TabIndex = 5
        Me.lbl6.Text = "Data prevista de entrega"
        Me.lbl6.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl6.ToPane = 0
        Me.lbl6.WithEvents = False
        '
        'txt6
        '
        Me.txt6.Active = False
        Me.txt6.AffectsFormMode = True
        Me.txt6.BackColor = -1
        Me.txt6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt6.DataSourceTableName = Nothing
        Me.txt6.DataSourceUID = Nothing
        Me.txt6.Description = ""
        Me.txt6.DisplayDesc = False
        Me.txt6.FontSize = -1
        Me.txt6.FromPane = 0
        Me.txt6.LenDataSource = 10
        Me.txt6.LinkTo = "lbl6"
        Me.txt6.Location = New System.Drawing.Point(185, 110)
        Me.txt6.Multiline = True
        Me.txt6.Name = "txt6"
        Me.txt6.QuebraAutomaticaLinha = False
        Me.txt6.RightJustified = False
        Me.txt6.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt6.Size = New System.Drawing.Size(121, 14)
        Me.txt6.String = ""
        Me.txt6.SuppressZeros = False
        Me.txt6.TabIndex = 5
        Me.txt6.TabOrder = 5
        Me.txt6.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt6.ToPane = 1
        Me.txt6.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt6.Value = ""
        Me.txt6.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(497, 464)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(75, 20)
        Me.btnDel.TabIndex = 43
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'lblUC
        '
        Me.lblUC.AffectsFormMode = True
        Me.lblUC.Caption = "Unidades de Carga"
        Me.lblUC.Description = ""
        Me.lblUC.DisplayDesc = False
        Me.lblUC.FontSize = -1
        Me.lblUC.FromPane = 0
        Me.lblUC.Image = Nothing
        Me.lblUC.LinkTo = ""
        Me.lblUC.Location = New System.Drawing.Point(10, 314)
        Me.lblUC.Name = "lblUC"
        Me.lblUC.RightJustified = False
        Me.lblUC.Size = New System.Drawing.Size(562, 14)
        Me.lblUC.TabIndex = 152
        Me.lblUC.Text = "Unidades de Carga"
        Me.lblUC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblUC.ToPane = 0
        Me.lblUC.WithEvents = False
        '
        'lblUT
        '
        Me.lblUT.AffectsFormMode = True
        Me.lblUT.Caption = "Unidades de Transporte"
        Me.lblUT.Description = ""
        Me.lblUT.DisplayDesc = False
        Me.lblUT.FontSize = -1
        Me.lblUT.FromPane = 0
        Me.lblUT.Image = Nothing
        Me.lblUT.LinkTo = ""
        Me.lblUT.Location = New System.Drawing.Point(10, 156)
        Me.lblUT.Name = "lblUT"
        Me.lblUT.RightJustified = False
        Me.lblUT.Size = New System.Drawing.Size(562, 14)
        Me.lblUT.TabIndex = 151
        Me.lblUT.Text = "Unidades de Transporte"
        Me.lblUT.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblUT.ToPane = 0
        Me.lblUT.WithEvents = False
        '
        'lblTUNT
        '
        Me.lblTUNT.AffectsFormMode = True
        Me.lblTUNT.Caption = "Tipo Unidade Transporte"
        Me.lblTUNT.Description = ""
        Me.lblTUNT.DisplayDesc = False
        Me.lblTUNT.FontSize = -1
        Me.lblTUNT.FromPane = 0
        Me.lblTUNT.Image = Nothing
        Me.lblTUNT.LinkTo = "txtTUNT"
        Me.lblTUNT.Location = New System.Drawing.Point(10, 130)
        Me.lblTUNT.Name = "lblTUNT"
        Me.lblTUNT.RightJustified = False
        Me.lblTUNT.Size = New System.Drawing.Size(160, 14)
        Me.lblTUNT.TabIndex = 154
        Me.lblTUNT.Text = "Tipo Unidade Transporte"
        Me.lblTUNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblTUNT.ToPane = 0
        Me.lblTUNT.WithEvents = False
        '
        'txtTUNT
        '
        Me.txtTUNT.Active = False
        Me.txtTUNT.AffectsFormMode = True
        Me.txtTUNT.BackColor = -1
        CType(Me.txtTUNT, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTUNT.DataSourceTableName = Nothing
        Me.txtTUNT.DataSourceUID = Nothing
        Me.txtTUNT.Description = ""
        Me.txtTUNT.DisplayDesc = True
        Me.txtTUNT.FontSize = -1
        Me.txtTUNT.FromPane = 0
        Me.txtTUNT.LenDataSource = 1
        Me.txtTUNT.LinkTo = "lblTUNT"
        Me.txtTUNT.Location = New System.Drawing.Point(185, 130)
        CType(Me.txtTUNT, System.Windows.Forms.TextBox).Multiline = True
        Me.txtTUNT.Name = "txtTUNT"
        Me.txtTUNT.RightJustified = False
        Me.txtTUNT.Size = New System.Drawing.Size(154, 14)
        Me.txtTUNT.TabIndex = 153
        Me.txtTUNT.TabOrder = 6
        Me.txtTUNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtTUNT.ToPane = 1
        Me.txtTUNT.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txtTUNT.WithEvents = True
        '
        'AGLCTeOut
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblTUNT)
        Me.Controls.Add(Me.txtTUNT)
        Me.Controls.Add(Me.lblUC)
        Me.Controls.Add(Me.lblUT)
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
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.txt6)
        Me.LocationCenter = True
        Me.Name = "AGLCTeOut"
        Me.Size = New System.Drawing.Size(593, 498)
        Me.Title = "Outros documentos"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
