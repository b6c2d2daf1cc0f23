Namespace Forms
Partial Class AGLCTeFrMAqu
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblDetCont As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl500 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt500 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl501 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt501 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl504 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt504 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl505 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt505 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl506 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt506 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl511 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt511 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblOAq As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblDetCont = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl500 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt500 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl501 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt501 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl504 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt504 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl505 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt505 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl506 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt506 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl511 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt511 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblOAq = New B1.Forms.Adapters.StaticTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 237)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 237)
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
        'lblDetCont
        '
        Me.lblDetCont.AffectsFormMode = True
        Me.lblDetCont.Caption = "Detalhes dos contêineres"
        Me.lblDetCont.Description = ""
        Me.lblDetCont.DisplayDesc = False
        Me.lblDetCont.FontSize = -1
        Me.lblDetCont.FromPane = 0
        Me.lblDetCont.Image = Nothing
        Me.lblDetCont.LinkTo = ""
        Me.lblDetCont.Location = New System.Drawing.Point(374, 81)
        Me.lblDetCont.Name = "lblDetCont"
        Me.lblDetCont.RightJustified = False
        Me.lblDetCont.Size = New System.Drawing.Size(403, 14)
        Me.lblDetCont.TabIndex = 194
        Me.lblDetCont.Text = "Detalhes dos contêineres"
        Me.lblDetCont.TextStyle = CType(4, SAPbouiCOM.BoTextStyle)
        Me.lblDetCont.ToPane = 0
        Me.lblDetCont.WithEvents = False
        '
        'lbl500
        '
        Me.lbl500.AffectsFormMode = True
        Me.lbl500.Caption = "Valor BC do AFRMM"
        Me.lbl500.Description = ""
        Me.lbl500.DisplayDesc = False
        Me.lbl500.FontSize = -1
        Me.lbl500.FromPane = 0
        Me.lbl500.Image = Nothing
        Me.lbl500.LinkTo = "txt500"
        Me.lbl500.Location = New System.Drawing.Point(10, 15)
        Me.lbl500.Name = "lbl500"
        Me.lbl500.RightJustified = False
        Me.lbl500.Size = New System.Drawing.Size(115, 14)
        Me.lbl500.TabIndex = 182
        Me.lbl500.Text = "Valor BC do AFRMM"
        Me.lbl500.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl500.ToPane = 0
        Me.lbl500.WithEvents = False
        '
        'txt500
        '
        Me.txt500.Active = False
        Me.txt500.AffectsFormMode = True
        Me.txt500.BackColor = -1
        Me.txt500.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt500.DataSourceTableName = Nothing
        Me.txt500.DataSourceUID = Nothing
        Me.txt500.Description = ""
        Me.txt500.DisplayDesc = False
        Me.txt500.FontSize = -1
        Me.txt500.FromPane = 0
        Me.txt500.LenDataSource = 53
        Me.txt500.LinkTo = "lbl500"
        Me.txt500.Location = New System.Drawing.Point(131, 15)
        Me.txt500.Multiline = True
        Me.txt500.Name = "txt500"
        Me.txt500.QuebraAutomaticaLinha = False
        Me.txt500.RightJustified = False
        Me.txt500.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt500.ShowSearchIconOnGotFocus = False
        Me.txt500.Size = New System.Drawing.Size(101, 14)
        Me.txt500.String = ""
        Me.txt500.SuppressZeros = False
        Me.txt500.TabIndex = 183
        Me.txt500.TabOrder = 0
        Me.txt500.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt500.ToPane = 1
        Me.txt500.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt500.Value = ""
        Me.txt500.WithEvents = False
        '
        'lbl501
        '
        Me.lbl501.AffectsFormMode = True
        Me.lbl501.Caption = "Valor do AFRMM"
        Me.lbl501.Description = ""
        Me.lbl501.DisplayDesc = False
        Me.lbl501.FontSize = -1
        Me.lbl501.FromPane = 0
        Me.lbl501.Image = Nothing
        Me.lbl501.LinkTo = "txt501"
        Me.lbl501.Location = New System.Drawing.Point(10, 35)
        Me.lbl501.Name = "lbl501"
        Me.lbl501.RightJustified = False
        Me.lbl501.Size = New System.Drawing.Size(115, 14)
        Me.lbl501.TabIndex = 184
        Me.lbl501.Text = "Valor do AFRMM"
        Me.lbl501.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl501.ToPane = 0
        Me.lbl501.WithEvents = False
        '
        'txt501
        '
        Me.txt501.Active = False
        Me.txt501.AffectsFormMode = True
        Me.txt501.BackColor = -1
        Me.txt501.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt501.DataSourceTableName = Nothing
        Me.txt501.DataSourceUID = Nothing
        Me.txt501.Description = ""
        Me.txt501.DisplayDesc = False
        Me.txt501.FontSize = -1
        Me.txt501.FromPane = 0
        Me.txt501.LenDataSource = 53
        Me.txt501.LinkTo = "lbl501"
        Me.txt501.Location = New System.Drawing.Point(131, 35)
        Me.txt501.Multiline = True
        Me.txt501.Name = "txt501"
        Me.txt501.QuebraAutomaticaLinha = False
        Me.txt501.RightJustified = False
        Me.txt501.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt501.ShowSearchIconOnGotFocus = False
        Me.txt501.Size = New System.Drawing.Size(101, 14)
        Me.txt501.String = ""
        Me.txt501.SuppressZeros = False
        Me.txt501.TabIndex = 185
        Me.txt501.TabOrder = 1
        Me.txt501.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt501.ToPane = 1
        Me.txt501.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt501.Value = ""
        Me.txt501.WithEvents = False
        '
        'lbl504
        '
        Me.lbl504.AffectsFormMode = True
        Me.lbl504.Caption = "Identificação do navio "
        Me.lbl504.Description = ""
        Me.lbl504.DisplayDesc = False
        Me.lbl504.FontSize = -1
        Me.lbl504.FromPane = 0
        Me.lbl504.Image = Nothing
        Me.lbl504.LinkTo = "txt504"
        Me.lbl504.Location = New System.Drawing.Point(10, 55)
        Me.lbl504.Name = "lbl504"
        Me.lbl504.RightJustified = False
        Me.lbl504.Size = New System.Drawing.Size(115, 14)
        Me.lbl504.TabIndex = 186
        Me.lbl504.Text = "Identificação do navio "
        Me.lbl504.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl504.ToPane = 0
        Me.lbl504.WithEvents = False
        '
        'txt504
        '
        Me.txt504.Active = False
        Me.txt504.AffectsFormMode = True
        Me.txt504.BackColor = -1
        Me.txt504.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt504.DataSourceTableName = Nothing
        Me.txt504.DataSourceUID = Nothing
        Me.txt504.Description = ""
        Me.txt504.DisplayDesc = False
        Me.txt504.FontSize = -1
        Me.txt504.FromPane = 0
        Me.txt504.LenDataSource = 60
        Me.txt504.LinkTo = "lbl504"
        Me.txt504.Location = New System.Drawing.Point(131, 55)
        Me.txt504.Multiline = True
        Me.txt504.Name = "txt504"
        Me.txt504.QuebraAutomaticaLinha = False
        Me.txt504.RightJustified = False
        Me.txt504.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt504.ShowSearchIconOnGotFocus = False
        Me.txt504.Size = New System.Drawing.Size(228, 14)
        Me.txt504.String = ""
        Me.txt504.SuppressZeros = False
        Me.txt504.TabIndex = 187
        Me.txt504.TabOrder = 4
        Me.txt504.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt504.ToPane = 1
        Me.txt504.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt504.Value = ""
        Me.txt504.WithEvents = False
        '
        'lbl505
        '
        Me.lbl505.AffectsFormMode = True
        Me.lbl505.Caption = "Número da viagem"
        Me.lbl505.Description = ""
        Me.lbl505.DisplayDesc = False
        Me.lbl505.FontSize = -1
        Me.lbl505.FromPane = 0
        Me.lbl505.Image = Nothing
        Me.lbl505.LinkTo = "txt505"
        Me.lbl505.Location = New System.Drawing.Point(374, 15)
        Me.lbl505.Name = "lbl505"
        Me.lbl505.RightJustified = False
        Me.lbl505.Size = New System.Drawing.Size(97, 14)
        Me.lbl505.TabIndex = 189
        Me.lbl505.Text = "Número da viagem"
        Me.lbl505.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl505.ToPane = 0
        Me.lbl505.WithEvents = False
        '
        'txt505
        '
        Me.txt505.Active = False
        Me.txt505.AffectsFormMode = True
        Me.txt505.BackColor = -1
        Me.txt505.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt505.DataSourceTableName = Nothing
        Me.txt505.DataSourceUID = Nothing
        Me.txt505.Description = ""
        Me.txt505.DisplayDesc = False
        Me.txt505.FontSize = -1
        Me.txt505.FromPane = 0
        Me.txt505.LenDataSource = 10
        Me.txt505.LinkTo = "lbl505"
        Me.txt505.Location = New System.Drawing.Point(477, 15)
        Me.txt505.Multiline = True
        Me.txt505.Name = "txt505"
        Me.txt505.QuebraAutomaticaLinha = False
        Me.txt505.RightJustified = False
        Me.txt505.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt505.ShowSearchIconOnGotFocus = False
        Me.txt505.Size = New System.Drawing.Size(101, 14)
        Me.txt505.String = ""
        Me.txt505.SuppressZeros = False
        Me.txt505.TabIndex = 188
        Me.txt505.TabOrder = 5
        Me.txt505.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt505.ToPane = 1
        Me.txt505.TypeDataSource = CType(0, SAPbouiCOM.BoDataType)
        Me.txt505.Value = ""
        Me.txt505.WithEvents = False
        '
        'lbl506
        '
        Me.lbl506.AffectsFormMode = True
        Me.lbl506.Caption = "Direção"
        Me.lbl506.Description = ""
        Me.lbl506.DisplayDesc = False
        Me.lbl506.FontSize = -1
        Me.lbl506.FromPane = 0
        Me.lbl506.Image = Nothing
        Me.lbl506.LinkTo = "txt506"
        Me.lbl506.Location = New System.Drawing.Point(374, 35)
        Me.lbl506.Name = "lbl506"
        Me.lbl506.RightJustified = False
        Me.lbl506.Size = New System.Drawing.Size(97, 14)
        Me.lbl506.TabIndex = 190
        Me.lbl506.Text = "Direção"
        Me.lbl506.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl506.ToPane = 0
        Me.lbl506.WithEvents = False
        '
        'txt506
        '
        Me.txt506.Active = False
        Me.txt506.AffectsFormMode = True
        Me.txt506.BackColor = -1
        CType(Me.txt506, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt506.DataSourceTableName = Nothing
        Me.txt506.DataSourceUID = Nothing
        Me.txt506.Description = ""
        Me.txt506.DisplayDesc = True
        Me.txt506.FontSize = -1
        Me.txt506.FromPane = 0
        Me.txt506.LenDataSource = 1
        Me.txt506.LinkTo = "lbl506"
        Me.txt506.Location = New System.Drawing.Point(477, 35)
        CType(Me.txt506, System.Windows.Forms.TextBox).Multiline = True
        Me.txt506.Name = "txt506"
        Me.txt506.RightJustified = False
        Me.txt506.ShowSearchIconOnGotFocus = False
        Me.txt506.Size = New System.Drawing.Size(101, 14)
        Me.txt506.TabIndex = 191
        Me.txt506.TabOrder = 6
        Me.txt506.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt506.ToPane = 1
        Me.txt506.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt506.WithEvents = False
        '
        'lbl511
        '
        Me.lbl511.AffectsFormMode = True
        Me.lbl511.Caption = "Irin do navio"
        Me.lbl511.Description = ""
        Me.lbl511.DisplayDesc = False
        Me.lbl511.FontSize = -1
        Me.lbl511.FromPane = 0
        Me.lbl511.Image = Nothing
        Me.lbl511.LinkTo = "txt511"
        Me.lbl511.Location = New System.Drawing.Point(374, 55)
        Me.lbl511.Name = "lbl511"
        Me.lbl511.RightJustified = False
        Me.lbl511.Size = New System.Drawing.Size(97, 14)
        Me.lbl511.TabIndex = 192
        Me.lbl511.Text = "Irin do navio"
        Me.lbl511.TextStyle = CType(1, SAPbouiCOM.BoTextStyle)
        Me.lbl511.ToPane = 0
        Me.lbl511.WithEvents = False
        '
        'txt511
        '
        Me.txt511.Active = False
        Me.txt511.AffectsFormMode = True
        Me.txt511.BackColor = -1
        Me.txt511.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt511.DataSourceTableName = Nothing
        Me.txt511.DataSourceUID = Nothing
        Me.txt511.Description = ""
        Me.txt511.DisplayDesc = False
        Me.txt511.FontSize = -1
        Me.txt511.FromPane = 0
        Me.txt511.LenDataSource = 10
        Me.txt511.LinkTo = "lbl511"
        Me.txt511.Location = New System.Drawing.Point(477, 55)
        Me.txt511.Multiline = True
        Me.txt511.Name = "txt511"
        Me.txt511.QuebraAutomaticaLinha = False
        Me.txt511.RightJustified = False
        Me.txt511.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt511.ShowSearchIconOnGotFocus = False
        Me.txt511.Size = New System.Drawing.Size(119, 14)
        Me.txt511.String = ""
        Me.txt511.SuppressZeros = False
        Me.txt511.TabIndex = 193
        Me.txt511.TabOrder = 11
        Me.txt511.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt511.ToPane = 1
        Me.txt511.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt511.Value = ""
        Me.txt511.WithEvents = False
        '
        'lblOAq
        '
        Me.lblOAq.AffectsFormMode = True
        Me.lblOAq.Caption = "Balsas (no máximo 3)"
        Me.lblOAq.Description = ""
        Me.lblOAq.DisplayDesc = False
        Me.lblOAq.FontSize = -1
        Me.lblOAq.FromPane = 0
        Me.lblOAq.Image = Nothing
        Me.lblOAq.LinkTo = ""
        Me.lblOAq.Location = New System.Drawing.Point(13, 81)
        Me.lblOAq.Name = "lblOAq"
        Me.lblOAq.RightJustified = False
        Me.lblOAq.Size = New System.Drawing.Size(355, 14)
        Me.lblOAq.TabIndex = 181
        Me.lblOAq.Text = "Balsas (no máximo 3)"
        Me.lblOAq.TextStyle = CType(4, SAPbouiCOM.BoTextStyle)
        Me.lblOAq.ToPane = 0
        Me.lblOAq.WithEvents = False
        '
        'AGLCTeFrMAqu
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblDetCont)
        Me.Controls.Add(Me.lbl500)
        Me.Controls.Add(Me.txt500)
        Me.Controls.Add(Me.lbl501)
        Me.Controls.Add(Me.txt501)
        Me.Controls.Add(Me.lbl504)
        Me.Controls.Add(Me.txt504)
        Me.Controls.Add(Me.lbl505)
        Me.Controls.Add(Me.txt505)
        Me.Controls.Add(Me.lbl506)
        Me.Controls.Add(Me.txt506)
        Me.Controls.Add(Me.lbl511)
        Me.Controls.Add(Me.txt511)
        Me.Controls.Add(Me.lblOAq)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrMAqu"
        Me.Size = New System.Drawing.Size(790, 272)
        Me.Title = "Modal Aquaviário"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
