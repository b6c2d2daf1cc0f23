Namespace MyForms
Partial Class LORLEZACdDet
    Inherits B1.Forms.Adapters.FormAdapter

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()

        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter
        Me.btnCHelp = New B1.Forms.Adapters.ButtonAdapter
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt3 = New B1.Forms.Adapters.EditTextAdapter
        Me.lbl4 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt4 = New B1.Forms.Adapters.EditTextAdapter
        Me.btnCD = New B1.Forms.Adapters.ButtonAdapter
        Me.lbl5 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt5 = New B1.Forms.Adapters.EditTextAdapter
        Me.lblObs = New B1.Forms.Adapters.StaticTextAdapter
        Me.lbl6 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt6 = New B1.Forms.Adapters.EditTextAdapter
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.AffectsFormMode = True
        Me.btnCancel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCancel.Caption = "Cancelar"
        Me.btnCancel.ChooseFromListUID = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnCancel.De" &
    "scription = "
        Me.btnCancel.Description = ""
        Me.btnCancel.DisplayDesc = False
        Me.btnCancel.FontSize = -1
        Me.btnCancel.FromPane = 0
        Me.btnCancel.Image = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnCancel.LinkT" &
    "o = "
        Me.btnCancel.LinkTo = ""
        Me.btnCancel.Location = New System.Drawing.Point(91, 443)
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
        Me.btnUP.ChooseFromListUID = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnUP.Descript" &
    "ion = "
        Me.btnUP.Description = ""
        Me.btnUP.DisplayDesc = False
        Me.btnUP.FontSize = -1
        Me.btnUP.FromPane = 0
        Me.btnUP.Image = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnUP.LinkTo = "
        Me.btnUP.LinkTo = ""
        Me.btnUP.Location = New System.Drawing.Point(13, 443)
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
        'btnDel
        '
        Me.btnDel.AffectsFormMode = True
        Me.btnDel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnDel.Caption = "Remover"
        Me.btnDel.ChooseFromListUID = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnDel.Descripti" &
    "on = "
        Me.btnDel.Description = ""
        Me.btnDel.DisplayDesc = False
        Me.btnDel.FontSize = -1
        Me.btnDel.FromPane = 0
        Me.btnDel.Image = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnDel.LinkTo = "
        Me.btnDel.LinkTo = ""
        Me.btnDel.Location = New System.Drawing.Point(172, 443)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 37
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'btnCHelp
        '
        Me.btnCHelp.AffectsFormMode = True
        Me.btnCHelp.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCHelp.Caption = "Ajuda"
        Me.btnCHelp.ChooseFromListUID = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnCHelp.Descr" &
    "iption = "
        Me.btnCHelp.Description = ""
        Me.btnCHelp.DisplayDesc = False
        Me.btnCHelp.FontSize = -1
        Me.btnCHelp.FromPane = 0
        Me.btnCHelp.Image = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnCHelp.LinkTo" &
    " = "
        Me.btnCHelp.LinkTo = ""
        Me.btnCHelp.Location = New System.Drawing.Point(818, 443)
        Me.btnCHelp.Name = "btnCHelp"
        Me.btnCHelp.RightJustified = False
        Me.btnCHelp.Size = New System.Drawing.Size(70, 20)
        Me.btnCHelp.TabIndex = 38
        Me.btnCHelp.Text = "Ajuda"
        Me.btnCHelp.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnCHelp.ToPane = 0
        Me.btnCHelp.UseVisualStyleBackColor = True
        Me.btnCHelp.WithEvents = True
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Nº Série CD"
        Me.lbl2.Description = ""
        Me.lbl2.DisplayDesc = False
        Me.lbl2.FontSize = -1
        Me.lbl2.FromPane = 0
        Me.lbl2.Image = Nothing
        Me.lbl2.LinkTo = "txt2"
        Me.lbl2.Location = New System.Drawing.Point(10, 10)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.RightJustified = False
        Me.lbl2.Size = New System.Drawing.Size(160, 14)
        Me.lbl2.TabIndex = 0
        Me.lbl2.Text = "Nº Série CD"
        Me.lbl2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt2.Enabled = False
        Me.txt2.FontSize = -1
        Me.txt2.FromPane = 0
        Me.txt2.LenDataSource = 254
        Me.txt2.LinkTo = "lbl2"
        Me.txt2.Location = New System.Drawing.Point(185, 10)
        Me.txt2.Multiline = True
        Me.txt2.Name = "txt2"
        Me.txt2.QuebraAutomaticaLinha = False
        Me.txt2.RightJustified = False
        Me.txt2.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt2.Size = New System.Drawing.Size(300, 14)
        Me.txt2.String = ""
        Me.txt2.SuppressZeros = False
        Me.txt2.TabIndex = 0
        Me.txt2.TabOrder = 0
        Me.txt2.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Apelido"
        Me.lbl3.Description = ""
        Me.lbl3.DisplayDesc = False
        Me.lbl3.FontSize = -1
        Me.lbl3.FromPane = 0
        Me.lbl3.Image = Nothing
        Me.lbl3.LinkTo = "txt3"
        Me.lbl3.Location = New System.Drawing.Point(10, 30)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.RightJustified = False
        Me.lbl3.Size = New System.Drawing.Size(160, 14)
        Me.lbl3.TabIndex = 1
        Me.lbl3.Text = "Apelido"
        Me.lbl3.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt3.LenDataSource = 254
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(185, 30)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.Size = New System.Drawing.Size(300, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 1
        Me.txt3.TabOrder = 1
        Me.txt3.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt3.Value = ""
        Me.txt3.WithEvents = False
        '
        'lbl4
        '
        Me.lbl4.AffectsFormMode = True
        Me.lbl4.Caption = "Senha"
        Me.lbl4.Description = ""
        Me.lbl4.DisplayDesc = False
        Me.lbl4.FontSize = -1
        Me.lbl4.FromPane = 0
        Me.lbl4.Image = Nothing
        Me.lbl4.LinkTo = "txt4"
        Me.lbl4.Location = New System.Drawing.Point(10, 50)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.RightJustified = False
        Me.lbl4.Size = New System.Drawing.Size(160, 14)
        Me.lbl4.TabIndex = 2
        Me.lbl4.Text = "Senha"
        Me.lbl4.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt4.LenDataSource = 254
        Me.txt4.LinkTo = "lbl4"
        Me.txt4.Location = New System.Drawing.Point(185, 50)
        Me.txt4.Multiline = True
        Me.txt4.Name = "txt4"
        Me.txt4.QuebraAutomaticaLinha = False
        Me.txt4.RightJustified = False
        Me.txt4.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt4.Size = New System.Drawing.Size(300, 14)
        Me.txt4.String = ""
        Me.txt4.SuppressZeros = False
        Me.txt4.TabIndex = 2
        Me.txt4.TabOrder = 2
        Me.txt4.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt4.ToPane = 1
        Me.txt4.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt4.Value = ""
        Me.txt4.WithEvents = False
        '
        'btnCD
        '
        Me.btnCD.AffectsFormMode = True
        Me.btnCD.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCD.Caption = "Procurar"
        Me.btnCD.ChooseFromListUID = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnCHelp.Descr" &
    "iption = "
        Me.btnCD.Description = ""
        Me.btnCD.DisplayDesc = False
        Me.btnCD.FontSize = -1
        Me.btnCD.FromPane = 0
        Me.btnCD.Image = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Me.btnCHelp.LinkTo" &
    " = "
        Me.btnCD.LinkTo = ""
        Me.btnCD.Location = New System.Drawing.Point(517, 6)
        Me.btnCD.Name = "btnCD"
        Me.btnCD.RightJustified = False
        Me.btnCD.Size = New System.Drawing.Size(70, 20)
        Me.btnCD.TabIndex = 39
        Me.btnCD.Text = "Procurar"
        Me.btnCD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnCD.ToPane = 0
        Me.btnCD.UseVisualStyleBackColor = True
        Me.btnCD.WithEvents = True
        '
        'lbl5
        '
        Me.lbl5.AffectsFormMode = True
        Me.lbl5.Caption = "Nº da instalação SAP"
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
        Me.lbl5.TabIndex = 40
        Me.lbl5.Text = "Nº da instalação SAP"
        Me.lbl5.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt5.Enabled = False
        Me.txt5.FontSize = -1
        Me.txt5.FromPane = 0
        Me.txt5.LenDataSource = 254
        Me.txt5.LinkTo = "lbl5"
        Me.txt5.Location = New System.Drawing.Point(185, 90)
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.QuebraAutomaticaLinha = False
        Me.txt5.RightJustified = False
        Me.txt5.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt5.Size = New System.Drawing.Size(300, 14)
        Me.txt5.String = ""
        Me.txt5.SuppressZeros = False
        Me.txt5.TabIndex = 41
        Me.txt5.TabOrder = 4
        Me.txt5.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt5.ToPane = 1
        Me.txt5.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt5.Value = ""
        Me.txt5.WithEvents = False
        '
        'lblObs
        '
        Me.lblObs.AffectsFormMode = True
        Me.lblObs.Caption = "Usuários autorizados"
        Me.lblObs.Description = ""
        Me.lblObs.DisplayDesc = False
        Me.lblObs.FontSize = -1
        Me.lblObs.FromPane = 0
        Me.lblObs.Image = Nothing
        Me.lblObs.LinkTo = ""
        Me.lblObs.Location = New System.Drawing.Point(10, 118)
        Me.lblObs.Name = "lblObs"
        Me.lblObs.RightJustified = False
        Me.lblObs.Size = New System.Drawing.Size(878, 14)
        Me.lblObs.TabIndex = 42
        Me.lblObs.Text = "Usuários autorizados"
        Me.lblObs.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblObs.ToPane = 0
        Me.lblObs.WithEvents = False
        '
        'lbl6
        '
        Me.lbl6.AffectsFormMode = True
        Me.lbl6.Caption = "Data de expiração"
        Me.lbl6.Description = ""
        Me.lbl6.DisplayDesc = False
        Me.lbl6.FontSize = -1
        Me.lbl6.FromPane = 0
        Me.lbl6.Image = Nothing
        Me.lbl6.LinkTo = "txt6"
        Me.lbl6.Location = New System.Drawing.Point(10, 70)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.RightJustified = False
        Me.lbl6.Size = New System.Drawing.Size(160, 14)
        Me.lbl6.TabIndex = 43
        Me.lbl6.Text = "Data de expiração"
        Me.lbl6.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        Me.txt6.Enabled = False
        Me.txt6.FontSize = -1
        Me.txt6.FromPane = 0
        Me.txt6.LenDataSource = 254
        Me.txt6.LinkTo = "lbl6"
        Me.txt6.Location = New System.Drawing.Point(185, 70)
        Me.txt6.Multiline = True
        Me.txt6.Name = "txt6"
        Me.txt6.QuebraAutomaticaLinha = False
        Me.txt6.RightJustified = False
        Me.txt6.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt6.Size = New System.Drawing.Size(300, 14)
        Me.txt6.String = ""
        Me.txt6.SuppressZeros = False
        Me.txt6.TabIndex = 44
        Me.txt6.TabOrder = 3
        Me.txt6.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt6.ToPane = 1
        Me.txt6.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt6.Value = ""
        Me.txt6.WithEvents = False
        '
        'LORLEZACdDet
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.lblObs)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.btnCD)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnCHelp)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt4)
        Me.LocationCenter = True
        Me.Name = "LORLEZACdDet"
        Me.Size = New System.Drawing.Size(934, 493)
        Me.Title = "Cadastro de Certificado Digital"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCHelp As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt3 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl4 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt4 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl5 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt5 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblObs As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl6 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt6 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnCD As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
