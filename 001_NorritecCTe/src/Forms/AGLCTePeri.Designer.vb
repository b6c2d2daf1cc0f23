Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AGLCTePeri
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AGLCTePeri))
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
        Me.lbl6 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt6 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl7 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt7 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 159)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 159)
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
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "Número ONU/UN"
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
        Me.lbl1.Text = "Número ONU/UN"
        Me.lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl1.ToPane = 0
        Me.lbl1.WithEvents = False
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
        Me.txt1.LenDataSource = 4
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(251, 10)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.QuebraAutomaticaLinha = False
        Me.txt1.RightJustified = False
        Me.txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt1.Size = New System.Drawing.Size(58, 14)
        Me.txt1.String = ""
        Me.txt1.SuppressZeros = False
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 0
        Me.txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt1.Value = ""
        Me.txt1.WithEvents = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Nome apropriado para embarque do produto"
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(10, 30)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(226, 14)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Nome apropriado para embarque do produto"
        Me.lbl2.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt2.Description = "Ver a legislação de transporte de produtos perigosos aplicadas ao modal."
        Me.txt2.DisplayDesc = True
        Me.txt2.FontSize = -1
        Me.txt2.FromPane = 0
        Me.txt2.LenDataSource = 150
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(251, 30)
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
        Me.txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Classe ou subclasse do Risco"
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
        Me.lbl3.Text = "Classe ou subclasse do Risco"
        Me.lbl3.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt3.LenDataSource = 40
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(251, 50)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.Size = New System.Drawing.Size(300, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 2
        Me.txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt3.Value = ""
        Me.txt3.WithEvents = False
        '
        'lbl4
        '
        Me.lbl4.AffectsFormMode = True
        Me.lbl4.Caption = "Grupo de Embalagem"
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
        Me.lbl4.Text = "Grupo de Embalagem"
        Me.lbl4.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt4.Description = resources.GetString("txt4.Description")
        Me.txt4.DisplayDesc = True
        Me.txt4.FontSize = -1
        Me.txt4.FromPane = 0
        Me.txt4.LenDataSource = 6
        Me.txt4.LinkTo = "lbl4"
        Me.txt4.Location = New System.Drawing.Point(251, 70)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.QuebraAutomaticaLinha = False
        Me.txt4.RightJustified = False
        Me.txt4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt4.Size = New System.Drawing.Size(58, 14)
        Me.txt4.String = ""
        Me.txt4.SuppressZeros = False
        Me.txt4.TabIndex = 3
        Me.txt4.TabOrder = 3
        Me.txt4.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt4.ToPane = 1
        Me.txt4.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt4.Value = ""
        Me.txt4.WithEvents = False
        '
        'lbl5
        '
        Me.lbl5.AffectsFormMode = True
        Me.lbl5.Caption = "Quantidade total por produto"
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
        Me.lbl5.Text = "Quantidade total por produto"
        Me.lbl5.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
        Me.txt5.Description = "Preencher conforme a legislação de transporte de produtos perigosos aplicada ao modal"
        Me.txt5.DisplayDesc = True
        Me.txt5.FontSize = -1
        Me.txt5.FromPane = 0
        Me.txt5.LenDataSource = 20
        Me.txt5.LinkTo = "lbl5"
        Me.txt5.Location = New System.Drawing.Point(251, 90)
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.QuebraAutomaticaLinha = False
        Me.txt5.RightJustified = False
        Me.txt5.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt5.Size = New System.Drawing.Size(300, 14)
        Me.txt5.String = ""
        Me.txt5.SuppressZeros = False
        Me.txt5.TabIndex = 4
        Me.txt5.TabOrder = 4
        Me.txt5.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt5.ToPane = 1
        Me.txt5.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt5.Value = ""
        Me.txt5.WithEvents = False
        '
        'lbl6
        '
        Me.lbl6.AffectsFormMode = True
        Me.lbl6.Caption = "Quantidade e Tipo de volumes"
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
        Me.lbl6.Text = "Quantidade e Tipo de volumes"
        Me.lbl6.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt6.Description = "Preencher conforme a legislação de transporte de produtos perigosos aplicada ao " &
    "modal"
        Me.txt6.DisplayDesc = True
        Me.txt6.FontSize = -1
        Me.txt6.FromPane = 0
        Me.txt6.LenDataSource = 60
        Me.txt6.LinkTo = "lbl6"
        Me.txt6.Location = New System.Drawing.Point(251, 110)
        Me.txt6.Multiline = True
        Me.txt6.Name = "txt6"
        Me.txt6.QuebraAutomaticaLinha = False
        Me.txt6.RightJustified = False
        Me.txt6.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt6.Size = New System.Drawing.Size(300, 14)
        Me.txt6.String = ""
        Me.txt6.SuppressZeros = False
        Me.txt6.TabIndex = 5
        Me.txt6.TabOrder = 5
        Me.txt6.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt6.ToPane = 1
        Me.txt6.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt6.Value = ""
        Me.txt6.WithEvents = False
        '
        'lbl7
        '
        Me.lbl7.AffectsFormMode = True
        Me.lbl7.Caption = "Ponto de Fulgor"
        Me.lbl7.Description = ""
        Me.lbl7.DisplayDesc = False
        Me.lbl7.FontSize = -1
        Me.lbl7.FromPane = 0
        Me.lbl7.Image = Nothing
        Me.lbl7.LinkTo = "txt7"
        Me.lbl7.Location = New System.Drawing.Point(10, 130)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.RightJustified = False
        Me.lbl7.Size = New System.Drawing.Size(160, 14)
        Me.lbl7.TabIndex = 6
        Me.lbl7.Text = "Ponto de Fulgor"
        Me.lbl7.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl7.ToPane = 0
        Me.lbl7.WithEvents = False
        '
        'txt7
        '
        Me.txt7.Active = False
        Me.txt7.AffectsFormMode = True
        Me.txt7.BackColor = -1
        Me.txt7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt7.DataSourceTableName = Nothing
        Me.txt7.DataSourceUID = Nothing
        Me.txt7.Description = "Preencher conforme a legislação de transporte de produtos perigosos aplicada ao " &
    "modal. No caso de transporte rodoviário e ferroviário, este campo não é exigido" &
    "."
        Me.txt7.DisplayDesc = True
        Me.txt7.FontSize = -1
        Me.txt7.FromPane = 0
        Me.txt7.LenDataSource = 6
        Me.txt7.LinkTo = "lbl7"
        Me.txt7.Location = New System.Drawing.Point(251, 130)
        Me.txt7.Multiline = True
        Me.txt7.Name = "txt7"
        Me.txt7.QuebraAutomaticaLinha = False
        Me.txt7.RightJustified = False
        Me.txt7.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt7.Size = New System.Drawing.Size(58, 14)
        Me.txt7.String = ""
        Me.txt7.SuppressZeros = False
        Me.txt7.TabIndex = 6
        Me.txt7.TabOrder = 6
        Me.txt7.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt7.ToPane = 1
        Me.txt7.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt7.Value = ""
        Me.txt7.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(481, 159)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 40
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'AGLCTePeri
        '
        Me.BorderType = B1.Forms.Adapters.FormAdapter.Border.DialogBox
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
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.txt7)
        Me.LocationCenter = True
        Me.Name = "AGLCTePeri"
        Me.Size = New System.Drawing.Size(569, 194)
        Me.Title = "Produtos perigos (ONU)"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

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
    Friend WithEvents txt5 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl6 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt6 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl7 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txt7 As B1.Forms.Adapters.EditTextAdapter
End Class
End Namespace
