Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AGLCTeInfq
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt1 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txt3 As B1.Forms.Adapters.EditTextAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt3 = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 78)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 78)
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
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "Código da Unidade de Medida "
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
        Me.lbl1.Text = "Código da Unidade de Medida "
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
        Me.txt1.LenDataSource = 2
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(185, 10)
        CType(Me.txt1, System.Windows.Forms.TextBox).Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.RightJustified = False
        Me.txt1.ShowSearchIconOnGotFocus = False
        Me.txt1.Size = New System.Drawing.Size(125, 14)
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 0
        Me.txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt1.WithEvents = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Tipo da Medida"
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
        Me.lbl2.Text = "Tipo da Medida"
        Me.lbl2.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
        Me.txt2.Description = "PESO BRUTO, PESO DECLARADO, PESO CUBADO, PESO AFORADO, PESO AFERIDO, PESO BASE D" &
    "E CÁLCULO, LITRAGEM, CAIXAS e etc."
        Me.txt2.DisplayDesc = True
        Me.txt2.FontSize = -1
        Me.txt2.FromPane = 0
        Me.txt2.LenDataSource = 20
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(185, 30)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.ShowSearchIconOnGotFocus = False
        Me.txt2.Size = New System.Drawing.Size(300, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 1
        Me.txt2.TabOrder = 1
        Me.txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Quantidade"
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
        Me.lbl3.Text = "Quantidade"
        Me.lbl3.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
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
        Me.txt3.LenDataSource = 53
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(185, 50)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.ShowSearchIconOnGotFocus = False
        Me.txt3.Size = New System.Drawing.Size(125, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 2
        Me.txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_QUANTITY
        Me.txt3.Value = ""
        Me.txt3.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(415, 78)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 43
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'AGLCTeInfq
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt3)
        Me.LocationCenter = True
        Me.Name = "AGLCTeInfq"
        Me.Size = New System.Drawing.Size(509, 113)
        Me.Title = "Informações de quantidades da Carga"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
