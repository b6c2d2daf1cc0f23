Namespace Forms
Partial Class AGLCTeNFe
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl300 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt300 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl301 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt301 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl302 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt302 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnXml = New B1.Forms.Adapters.ButtonAdapter()
        Me.txtXml = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnVXml = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnRXML = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblUT = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblUC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtTUNT = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblTUNT = New B1.Forms.Adapters.StaticTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 390)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 390)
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
        'lbl300
        '
        Me.lbl300.AffectsFormMode = True
        Me.lbl300.Caption = "Chave de acesso da NF-e"
        Me.lbl300.Description = ""
        Me.lbl300.DisplayDesc = False
        Me.lbl300.FontSize = -1
        Me.lbl300.FromPane = 0
        Me.lbl300.Image = Nothing
        Me.lbl300.LinkTo = "txt300"
        Me.lbl300.Location = New System.Drawing.Point(10, 10)
        Me.lbl300.Name = "lbl300"
        Me.lbl300.RightJustified = False
        Me.lbl300.Size = New System.Drawing.Size(160, 14)
        Me.lbl300.TabIndex = 0
        Me.lbl300.Text = "Chave de acesso da NF-e"
        Me.lbl300.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl300.ToPane = 0
        Me.lbl300.WithEvents = False
        '
        'txt300
        '
        Me.txt300.Active = False
        Me.txt300.AffectsFormMode = True
        Me.txt300.BackColor = -1
        Me.txt300.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt300.DataSourceTableName = Nothing
        Me.txt300.DataSourceUID = Nothing
        Me.txt300.Description = ""
        Me.txt300.DisplayDesc = False
        Me.txt300.FontSize = -1
        Me.txt300.FromPane = 0
        Me.txt300.LenDataSource = 44
        Me.txt300.LinkTo = "lbl300"
        Me.txt300.Location = New System.Drawing.Point(185, 10)
        Me.txt300.Multiline = True
        Me.txt300.Name = "txt300"
        Me.txt300.QuebraAutomaticaLinha = False
        Me.txt300.RightJustified = False
        Me.txt300.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt300.Size = New System.Drawing.Size(300, 14)
        Me.txt300.String = ""
        Me.txt300.SuppressZeros = False
        Me.txt300.TabIndex = 0
        Me.txt300.TabOrder = 0
        Me.txt300.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt300.ToPane = 1
        Me.txt300.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt300.Value = ""
        Me.txt300.WithEvents = False
        '
        'lbl301
        '
        Me.lbl301.AffectsFormMode = True
        Me.lbl301.Caption = "PIN SUFRAMA"
        Me.lbl301.Description = ""
        Me.lbl301.DisplayDesc = False
        Me.lbl301.FontSize = -1
        Me.lbl301.FromPane = 0
        Me.lbl301.Image = Nothing
        Me.lbl301.LinkTo = "txt301"
        Me.lbl301.Location = New System.Drawing.Point(10, 30)
        Me.lbl301.Name = "lbl301"
        Me.lbl301.RightJustified = False
        Me.lbl301.Size = New System.Drawing.Size(160, 14)
        Me.lbl301.TabIndex = 1
        Me.lbl301.Text = "PIN SUFRAMA"
        Me.lbl301.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl301.ToPane = 0
        Me.lbl301.WithEvents = False
        '
        'txt301
        '
        Me.txt301.Active = False
        Me.txt301.AffectsFormMode = True
        Me.txt301.BackColor = -1
        Me.txt301.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt301.DataSourceTableName = Nothing
        Me.txt301.DataSourceUID = Nothing
        Me.txt301.Description = ""
        Me.txt301.DisplayDesc = False
        Me.txt301.FontSize = -1
        Me.txt301.FromPane = 0
        Me.txt301.LenDataSource = 9
        Me.txt301.LinkTo = "lbl301"
        Me.txt301.Location = New System.Drawing.Point(185, 30)
        Me.txt301.Multiline = True
        Me.txt301.Name = "txt301"
        Me.txt301.QuebraAutomaticaLinha = False
        Me.txt301.RightJustified = False
        Me.txt301.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt301.Size = New System.Drawing.Size(108, 14)
        Me.txt301.String = ""
        Me.txt301.SuppressZeros = False
        Me.txt301.TabIndex = 1
        Me.txt301.TabOrder = 1
        Me.txt301.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt301.ToPane = 1
        Me.txt301.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt301.Value = ""
        Me.txt301.WithEvents = False
        '
        'lbl302
        '
        Me.lbl302.AffectsFormMode = True
        Me.lbl302.Caption = "Data prevista de entrega"
        Me.lbl302.Description = ""
        Me.lbl302.DisplayDesc = False
        Me.lbl302.FontSize = -1
        Me.lbl302.FromPane = 0
        Me.lbl302.Image = Nothing
        Me.lbl302.LinkTo = "txt302"
        Me.lbl302.Location = New System.Drawing.Point(10, 50)
        Me.lbl302.Name = "lbl302"
        Me.lbl302.RightJustified = False
        Me.lbl302.Size = New System.Drawing.Size(160, 14)
        Me.lbl302.TabIndex = 2
        Me.lbl302.Text = "Data prevista de entrega"
        Me.lbl302.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lbl302.ToPane = 0
        Me.lbl302.WithEvents = False
        '
        'txt302
        '
        Me.txt302.Active = False
        Me.txt302.AffectsFormMode = True
        Me.txt302.BackColor = -1
        Me.txt302.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt302.DataSourceTableName = Nothing
        Me.txt302.DataSourceUID = Nothing
        Me.txt302.Description = ""
        Me.txt302.DisplayDesc = False
        Me.txt302.FontSize = -1
        Me.txt302.FromPane = 0
        Me.txt302.LenDataSource = 10
        Me.txt302.LinkTo = "lbl302"
        Me.txt302.Location = New System.Drawing.Point(185, 50)
        Me.txt302.Multiline = True
        Me.txt302.Name = "txt302"
        Me.txt302.QuebraAutomaticaLinha = False
        Me.txt302.RightJustified = False
        Me.txt302.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt302.Size = New System.Drawing.Size(108, 14)
        Me.txt302.String = ""
        Me.txt302.SuppressZeros = False
        Me.txt302.TabIndex = 2
        Me.txt302.TabOrder = 2
        Me.txt302.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt302.ToPane = 1
        Me.txt302.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txt302.Value = ""
        Me.txt302.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(497, 390)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(75, 20)
        Me.btnDel.TabIndex = 41
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'btnXml
        '
        Me.btnXml.AffectsFormMode = True
        Me.btnXml.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnXml.Caption = "Importar XML"
        Me.btnXml.ChooseFromListUID = ""
        Me.btnXml.Description = ""
        Me.btnXml.DisplayDesc = False
        Me.btnXml.FontSize = -1
        Me.btnXml.FromPane = 0
        Me.btnXml.Image = ""
        Me.btnXml.LinkTo = ""
        Me.btnXml.Location = New System.Drawing.Point(491, 6)
        Me.btnXml.Name = "btnXml"
        Me.btnXml.RightJustified = False
        Me.btnXml.Size = New System.Drawing.Size(81, 20)
        Me.btnXml.TabIndex = 42
        Me.btnXml.Text = "Importar XML"
        Me.btnXml.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnXml.ToPane = 0
        Me.btnXml.UseVisualStyleBackColor = True
        Me.btnXml.WithEvents = True
        '
        'txtXml
        '
        Me.txtXml.Active = False
        Me.txtXml.AffectsFormMode = True
        Me.txtXml.BackColor = -1
        Me.txtXml.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtXml.DataSourceTableName = Nothing
        Me.txtXml.DataSourceUID = Nothing
        Me.txtXml.Description = ""
        Me.txtXml.DisplayDesc = False
        Me.txtXml.FontSize = -1
        Me.txtXml.FromPane = 0
        Me.txtXml.LenDataSource = 0
        Me.txtXml.LinkTo = ""
        Me.txtXml.Location = New System.Drawing.Point(299, 50)
        Me.txtXml.Multiline = True
        Me.txtXml.Name = "txtXml"
        Me.txtXml.QuebraAutomaticaLinha = False
        Me.txtXml.RightJustified = False
        Me.txtXml.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtXml.Size = New System.Drawing.Size(108, 14)
        Me.txtXml.String = ""
        Me.txtXml.SuppressZeros = False
        Me.txtXml.TabIndex = 43
        Me.txtXml.TabOrder = 3
        Me.txtXml.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtXml.ToPane = 1
        Me.txtXml.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txtXml.Value = ""
        Me.txtXml.Visible = False
        Me.txtXml.WithEvents = False
        '
        'btnVXml
        '
        Me.btnVXml.AffectsFormMode = True
        Me.btnVXml.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnVXml.Caption = "Visualizar XML"
        Me.btnVXml.ChooseFromListUID = ""
        Me.btnVXml.Description = ""
        Me.btnVXml.DisplayDesc = False
        Me.btnVXml.FontSize = -1
        Me.btnVXml.FromPane = 0
        Me.btnVXml.Image = ""
        Me.btnVXml.LinkTo = ""
        Me.btnVXml.Location = New System.Drawing.Point(491, 30)
        Me.btnVXml.Name = "btnVXml"
        Me.btnVXml.RightJustified = False
        Me.btnVXml.Size = New System.Drawing.Size(81, 20)
        Me.btnVXml.TabIndex = 44
        Me.btnVXml.Text = "Visualizar XML"
        Me.btnVXml.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnVXml.ToPane = 0
        Me.btnVXml.UseVisualStyleBackColor = True
        Me.btnVXml.WithEvents = True
        '
        'btnRXML
        '
        Me.btnRXML.AffectsFormMode = True
        Me.btnRXML.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnRXML.Caption = "Remover XML"
        Me.btnRXML.ChooseFromListUID = ""
        Me.btnRXML.Description = ""
        Me.btnRXML.DisplayDesc = False
        Me.btnRXML.FontSize = -1
        Me.btnRXML.FromPane = 0
        Me.btnRXML.Image = ""
        Me.btnRXML.LinkTo = ""
        Me.btnRXML.Location = New System.Drawing.Point(491, 56)
        Me.btnRXML.Name = "btnRXML"
        Me.btnRXML.RightJustified = False
        Me.btnRXML.Size = New System.Drawing.Size(81, 20)
        Me.btnRXML.TabIndex = 45
        Me.btnRXML.Text = "Remover XML"
        Me.btnRXML.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnRXML.ToPane = 0
        Me.btnRXML.UseVisualStyleBackColor = True
        Me.btnRXML.WithEvents = True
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
        Me.lblUT.Location = New System.Drawing.Point(10, 93)
        Me.lblUT.Name = "lblUT"
        Me.lblUT.RightJustified = False
        Me.lblUT.Size = New System.Drawing.Size(562, 14)
        Me.lblUT.TabIndex = 149
        Me.lblUT.Text = "Unidades de Transporte"
        Me.lblUT.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblUT.ToPane = 0
        Me.lblUT.WithEvents = False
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
        Me.lblUC.Location = New System.Drawing.Point(10, 251)
        Me.lblUC.Name = "lblUC"
        Me.lblUC.RightJustified = False
        Me.lblUC.Size = New System.Drawing.Size(562, 14)
        Me.lblUC.TabIndex = 150
        Me.lblUC.Text = "Unidades de Carga"
        Me.lblUC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblUC.ToPane = 0
        Me.lblUC.WithEvents = False
        '
        'txtTUNT
        '
        Me.txtTUNT.Active = False
        Me.txtTUNT.AffectsFormMode = True
        Me.txtTUNT.BackColor = -1
        DirectCast(Me.txtTUNT, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTUNT.DataSourceTableName = Nothing
        Me.txtTUNT.DataSourceUID = Nothing
        Me.txtTUNT.Description = ""
        Me.txtTUNT.DisplayDesc = True
        Me.txtTUNT.FontSize = -1
        Me.txtTUNT.FromPane = 0
        Me.txtTUNT.LenDataSource = 1
        Me.txtTUNT.LinkTo = "lblTUNT"
        Me.txtTUNT.Location = New System.Drawing.Point(185, 70)
        DirectCast(Me.txtTUNT, System.Windows.Forms.TextBox).Multiline = True
        Me.txtTUNT.Name = "txtTUNT"
        Me.txtTUNT.RightJustified = False
        Me.txtTUNT.Size = New System.Drawing.Size(154, 14)
        Me.txtTUNT.TabIndex = 151
        Me.txtTUNT.TabOrder = 4
        Me.txtTUNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtTUNT.ToPane = 1
        Me.txtTUNT.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtTUNT.WithEvents = True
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
        Me.lblTUNT.Location = New System.Drawing.Point(10, 70)
        Me.lblTUNT.Name = "lblTUNT"
        Me.lblTUNT.RightJustified = False
        Me.lblTUNT.Size = New System.Drawing.Size(160, 14)
        Me.lblTUNT.TabIndex = 152
        Me.lblTUNT.Text = "Tipo Unidade Transporte"
        Me.lblTUNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblTUNT.ToPane = 0
        Me.lblTUNT.WithEvents = False
        '
        'AGLCTeNFe
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblTUNT)
        Me.Controls.Add(Me.txtTUNT)
        Me.Controls.Add(Me.lblUC)
        Me.Controls.Add(Me.lblUT)
        Me.Controls.Add(Me.btnRXML)
        Me.Controls.Add(Me.btnVXml)
        Me.Controls.Add(Me.txtXml)
        Me.Controls.Add(Me.btnXml)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl300)
        Me.Controls.Add(Me.txt300)
        Me.Controls.Add(Me.lbl301)
        Me.Controls.Add(Me.txt301)
        Me.Controls.Add(Me.lbl302)
        Me.Controls.Add(Me.txt302)
        Me.LocationCenter = True
        Me.Name = "AGLCTeNFe"
        Me.Size = New System.Drawing.Size(594, 432)
        Me.Title = "Informações de NF-e's"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl300 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt300 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl301 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt301 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl302 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnXml As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txtXml As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnVXml As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnRXML As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblUT As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblUC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtTUNT As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblTUNT As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt302 As B1.Forms.Adapters.EditTextAdapter
End Class
End Namespace
