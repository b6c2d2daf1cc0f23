Imports System.Windows.Forms
Imports B1Forms = B1.Forms


Namespace Forms
Partial Class AGLCTeCCeOs
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt1 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblOC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnEvCCe As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblStatus As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtStatus As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtxStu As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnEnvPN As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnImpCCe As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblProtoc As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtProtoc As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txt3 As B1.Forms.Adapters.EditTextAdapter

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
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
        Me.lblOC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnEvCCe = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblStatus = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtStatus = New B1.Forms.Adapters.EditTextAdapter()
        Me.txtxStu = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnEnvPN = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnImpCCe = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblProtoc = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtProtoc = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(415, 302)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(65, 20)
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
        Me.btnUP.Location = New System.Drawing.Point(10, 302)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(65, 20)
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
        Me.lbl1.Caption = "Ambiente"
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
        Me.lbl1.Text = "Ambiente"
        Me.lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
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
        Me.txt1.DisplayDesc = True
        Me.txt1.Enabled = False
        Me.txt1.FontSize = -1
        Me.txt1.FromPane = 0
        Me.txt1.LenDataSource = 1
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(185, 10)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.RightJustified = False
        Me.txt1.ShowSearchIconOnGotFocus = False
        Me.txt1.Size = New System.Drawing.Size(74, 14)
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 0
        Me.txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt1.WithEvents = False
        '
        'lbl2
        '
        Me.lbl2.AffectsFormMode = True
        Me.lbl2.Caption = "Chave Acesso CT-e OS"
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
        Me.lbl2.Text = "Chave Acesso CT-e OS"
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
        Me.txt2.Description = ""
        Me.txt2.DisplayDesc = False
        Me.txt2.Enabled = False
        Me.txt2.FontSize = -1
        Me.txt2.FromPane = 0
        Me.txt2.LenDataSource = 44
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
        Me.txt2.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt2.ToPane = 1
        Me.txt2.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt2.Value = ""
        Me.txt2.WithEvents = False
        '
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Nº sequencial evento"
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
        Me.lbl3.Text = "Nº sequencial evento"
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
        Me.txt3.Enabled = False
        Me.txt3.FontSize = -1
        Me.txt3.FromPane = 0
        Me.txt3.LenDataSource = 10
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(185, 50)
        Me.txt3.Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.QuebraAutomaticaLinha = False
        Me.txt3.RightJustified = False
        Me.txt3.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt3.ShowSearchIconOnGotFocus = False
        Me.txt3.Size = New System.Drawing.Size(74, 14)
        Me.txt3.String = ""
        Me.txt3.SuppressZeros = False
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 2
        Me.txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_NUMBER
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
        Me.btnDel.Location = New System.Drawing.Point(81, 302)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(65, 20)
        Me.btnDel.TabIndex = 44
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'lblOC
        '
        Me.lblOC.AffectsFormMode = True
        Me.lblOC.Caption = "Correções"
        Me.lblOC.Description = ""
        Me.lblOC.DisplayDesc = False
        Me.lblOC.FontSize = -1
        Me.lblOC.FromPane = 0
        Me.lblOC.Image = Nothing
        Me.lblOC.LinkTo = "txt3"
        Me.lblOC.Location = New System.Drawing.Point(10, 112)
        Me.lblOC.Name = "lblOC"
        Me.lblOC.RightJustified = False
        Me.lblOC.Size = New System.Drawing.Size(475, 14)
        Me.lblOC.TabIndex = 45
        Me.lblOC.Text = "Correções"
        Me.lblOC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOC.ToPane = 0
        Me.lblOC.WithEvents = False
        '
        'btnEvCCe
        '
        Me.btnEvCCe.AffectsFormMode = True
        Me.btnEvCCe.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEvCCe.Caption = "Enviar SEFAZ"
        Me.btnEvCCe.ChooseFromListUID = ""
        Me.btnEvCCe.Description = ""
        Me.btnEvCCe.DisplayDesc = False
        Me.btnEvCCe.FontSize = -1
        Me.btnEvCCe.FromPane = 0
        Me.btnEvCCe.Image = ""
        Me.btnEvCCe.LinkTo = ""
        Me.btnEvCCe.Location = New System.Drawing.Point(153, 302)
        Me.btnEvCCe.Name = "btnEvCCe"
        Me.btnEvCCe.RightJustified = False
        Me.btnEvCCe.Size = New System.Drawing.Size(82, 20)
        Me.btnEvCCe.TabIndex = 46
        Me.btnEvCCe.Text = "Enviar SEFAZ"
        Me.btnEvCCe.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnEvCCe.ToPane = 0
        Me.btnEvCCe.UseVisualStyleBackColor = True
        Me.btnEvCCe.WithEvents = True
        '
        'lblStatus
        '
        Me.lblStatus.AffectsFormMode = True
        Me.lblStatus.Caption = "Status"
        Me.lblStatus.Description = ""
        Me.lblStatus.DisplayDesc = False
        Me.lblStatus.FontSize = -1
        Me.lblStatus.FromPane = 0
        Me.lblStatus.Image = Nothing
        Me.lblStatus.LinkTo = "txtStatus"
        Me.lblStatus.Location = New System.Drawing.Point(10, 70)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightJustified = False
        Me.lblStatus.Size = New System.Drawing.Size(160, 14)
        Me.lblStatus.TabIndex = 47
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblStatus.ToPane = 0
        Me.lblStatus.WithEvents = False
        '
        'txtStatus
        '
        Me.txtStatus.Active = False
        Me.txtStatus.AffectsFormMode = True
        Me.txtStatus.BackColor = -1
        Me.txtStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStatus.DataSourceTableName = Nothing
        Me.txtStatus.DataSourceUID = Nothing
        Me.txtStatus.Description = ""
        Me.txtStatus.DisplayDesc = False
        Me.txtStatus.Enabled = False
        Me.txtStatus.FontSize = -1
        Me.txtStatus.FromPane = 0
        Me.txtStatus.LenDataSource = 10
        Me.txtStatus.LinkTo = "lblStatus"
        Me.txtStatus.Location = New System.Drawing.Point(185, 70)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.QuebraAutomaticaLinha = False
        Me.txtStatus.RightJustified = False
        Me.txtStatus.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtStatus.ShowSearchIconOnGotFocus = False
        Me.txtStatus.Size = New System.Drawing.Size(74, 14)
        Me.txtStatus.String = ""
        Me.txtStatus.SuppressZeros = False
        Me.txtStatus.TabIndex = 48
        Me.txtStatus.TabOrder = 2
        Me.txtStatus.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtStatus.ToPane = 1
        Me.txtStatus.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtStatus.Value = ""
        Me.txtStatus.WithEvents = False
        '
        'txtxStu
        '
        Me.txtxStu.Active = False
        Me.txtxStu.AffectsFormMode = True
        Me.txtxStu.BackColor = -1
        Me.txtxStu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtxStu.DataSourceTableName = Nothing
        Me.txtxStu.DataSourceUID = Nothing
        Me.txtxStu.Description = ""
        Me.txtxStu.DisplayDesc = False
        Me.txtxStu.Enabled = False
        Me.txtxStu.FontSize = -1
        Me.txtxStu.FromPane = 0
        Me.txtxStu.LenDataSource = 254
        Me.txtxStu.LinkTo = "lblStatus"
        Me.txtxStu.Location = New System.Drawing.Point(265, 70)
        Me.txtxStu.Multiline = True
        Me.txtxStu.Name = "txtxStu"
        Me.txtxStu.QuebraAutomaticaLinha = False
        Me.txtxStu.RightJustified = False
        Me.txtxStu.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtxStu.ShowSearchIconOnGotFocus = False
        Me.txtxStu.Size = New System.Drawing.Size(220, 14)
        Me.txtxStu.String = ""
        Me.txtxStu.SuppressZeros = False
        Me.txtxStu.TabIndex = 49
        Me.txtxStu.TabOrder = 1
        Me.txtxStu.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtxStu.ToPane = 1
        Me.txtxStu.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtxStu.Value = ""
        Me.txtxStu.WithEvents = False
        '
        'btnEnvPN
        '
        Me.btnEnvPN.AffectsFormMode = True
        Me.btnEnvPN.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEnvPN.Caption = "Enviar PN"
        Me.btnEnvPN.ChooseFromListUID = ""
        Me.btnEnvPN.Description = ""
        Me.btnEnvPN.DisplayDesc = False
        Me.btnEnvPN.FontSize = -1
        Me.btnEnvPN.FromPane = 0
        Me.btnEnvPN.Image = ""
        Me.btnEnvPN.LinkTo = ""
        Me.btnEnvPN.Location = New System.Drawing.Point(239, 302)
        Me.btnEnvPN.Name = "btnEnvPN"
        Me.btnEnvPN.RightJustified = False
        Me.btnEnvPN.Size = New System.Drawing.Size(82, 20)
        Me.btnEnvPN.TabIndex = 153
        Me.btnEnvPN.Text = "Enviar PN"
        Me.btnEnvPN.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnEnvPN.ToPane = 0
        Me.btnEnvPN.UseVisualStyleBackColor = True
        Me.btnEnvPN.WithEvents = True
        '
        'btnImpCCe
        '
        Me.btnImpCCe.AffectsFormMode = True
        Me.btnImpCCe.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnImpCCe.Caption = "Visualizar"
        Me.btnImpCCe.ChooseFromListUID = ""
        Me.btnImpCCe.Description = ""
        Me.btnImpCCe.DisplayDesc = False
        Me.btnImpCCe.FontSize = -1
        Me.btnImpCCe.FromPane = 0
        Me.btnImpCCe.Image = ""
        Me.btnImpCCe.LinkTo = ""
        Me.btnImpCCe.Location = New System.Drawing.Point(327, 302)
        Me.btnImpCCe.Name = "btnImpCCe"
        Me.btnImpCCe.RightJustified = False
        Me.btnImpCCe.Size = New System.Drawing.Size(82, 20)
        Me.btnImpCCe.TabIndex = 155
        Me.btnImpCCe.Text = "Visualizar"
        Me.btnImpCCe.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnImpCCe.ToPane = 0
        Me.btnImpCCe.UseVisualStyleBackColor = True
        Me.btnImpCCe.WithEvents = True
        '
        'lblProtoc
        '
        Me.lblProtoc.AffectsFormMode = True
        Me.lblProtoc.Caption = "Protocolo"
        Me.lblProtoc.Description = ""
        Me.lblProtoc.DisplayDesc = False
        Me.lblProtoc.FontSize = -1
        Me.lblProtoc.FromPane = 0
        Me.lblProtoc.Image = Nothing
        Me.lblProtoc.LinkTo = "txtProtoc"
        Me.lblProtoc.Location = New System.Drawing.Point(10, 90)
        Me.lblProtoc.Name = "lblProtoc"
        Me.lblProtoc.RightJustified = False
        Me.lblProtoc.Size = New System.Drawing.Size(160, 14)
        Me.lblProtoc.TabIndex = 157
        Me.lblProtoc.Text = "Protocolo"
        Me.lblProtoc.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblProtoc.ToPane = 0
        Me.lblProtoc.WithEvents = False
        '
        'txtProtoc
        '
        Me.txtProtoc.Active = False
        Me.txtProtoc.AffectsFormMode = True
        Me.txtProtoc.BackColor = -1
        Me.txtProtoc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProtoc.DataSourceTableName = Nothing
        Me.txtProtoc.DataSourceUID = Nothing
        Me.txtProtoc.Description = ""
        Me.txtProtoc.DisplayDesc = False
        Me.txtProtoc.Enabled = False
        Me.txtProtoc.FontSize = -1
        Me.txtProtoc.FromPane = 0
        Me.txtProtoc.LenDataSource = 20
        Me.txtProtoc.LinkTo = "lblProtoc"
        Me.txtProtoc.Location = New System.Drawing.Point(185, 90)
        Me.txtProtoc.Multiline = True
        Me.txtProtoc.Name = "txtProtoc"
        Me.txtProtoc.QuebraAutomaticaLinha = False
        Me.txtProtoc.RightJustified = False
        Me.txtProtoc.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtProtoc.ShowSearchIconOnGotFocus = False
        Me.txtProtoc.Size = New System.Drawing.Size(90, 14)
        Me.txtProtoc.String = ""
        Me.txtProtoc.SuppressZeros = False
        Me.txtProtoc.TabIndex = 158
        Me.txtProtoc.TabOrder = 2
        Me.txtProtoc.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtProtoc.ToPane = 1
        Me.txtProtoc.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtProtoc.Value = ""
        Me.txtProtoc.WithEvents = False
        '
        'AGLCTeCCeOs
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblProtoc)
        Me.Controls.Add(Me.txtProtoc)
        Me.Controls.Add(Me.btnImpCCe)
        Me.Controls.Add(Me.btnEnvPN)
        Me.Controls.Add(Me.txtxStu)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.btnEvCCe)
        Me.Controls.Add(Me.lblOC)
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
        Me.Name = "AGLCTeCCeOs"
        Me.Size = New System.Drawing.Size(503, 339)
        Me.Title = "CC-e CT-e"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
