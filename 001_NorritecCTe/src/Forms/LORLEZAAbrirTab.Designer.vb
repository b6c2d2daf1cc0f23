Namespace Forms
Partial Class LORLEZAAbrirTab
	Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txtNomeTab As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblMsg As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblNomeTab As B1.Forms.Adapters.StaticTextAdapter

    Private Sub InitializeComponent()
        Me.lblNomeTab = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.txtNomeTab = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblMsg = New B1.Forms.Adapters.StaticTextAdapter()
        Me.SuspendLayout()
        '
        'lblNomeTab
        '
        Me.lblNomeTab.AffectsFormMode = True
        Me.lblNomeTab.Caption = "Nome/Descrição da Tabela"
        Me.lblNomeTab.Description = ""
        Me.lblNomeTab.DisplayDesc = False
        Me.lblNomeTab.FontSize = -1
        Me.lblNomeTab.FromPane = 0
        Me.lblNomeTab.Image = Nothing
        Me.lblNomeTab.LinkTo = "txtNomeTab"
        Me.lblNomeTab.Location = New System.Drawing.Point(13, 11)
        Me.lblNomeTab.Name = "lblNomeTab"
        Me.lblNomeTab.RightJustified = False
        Me.lblNomeTab.Size = New System.Drawing.Size(147, 14)
        Me.lblNomeTab.TabIndex = 41
        Me.lblNomeTab.Text = "Nome/Descrição da Tabela"
        Me.lblNomeTab.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.lblNomeTab.ToPane = 0
        Me.lblNomeTab.WithEvents = False
        '
        'btnUP
        '
        Me.btnUP.AffectsFormMode = True
        Me.btnUP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnUP.Caption = "Fechar"
        Me.btnUP.ChooseFromListUID = ""
        Me.btnUP.Description = ""
        Me.btnUP.DisplayDesc = False
        Me.btnUP.FontSize = -1
        Me.btnUP.FromPane = 0
        Me.btnUP.Image = ""
        Me.btnUP.LinkTo = ""
        Me.btnUP.Location = New System.Drawing.Point(13, 311)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 40
        Me.btnUP.Text = "Fechar"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
        '
        'txtNomeTab
        '
        Me.txtNomeTab.Active = False
        Me.txtNomeTab.AffectsFormMode = True
        Me.txtNomeTab.BackColor = -1
        Me.txtNomeTab.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNomeTab.DataSourceTableName = Nothing
        Me.txtNomeTab.DataSourceUID = Nothing
        Me.txtNomeTab.Description = ""
        Me.txtNomeTab.DisplayDesc = False
        Me.txtNomeTab.FontSize = -1
        Me.txtNomeTab.FromPane = 0
        Me.txtNomeTab.LenDataSource = 100
        Me.txtNomeTab.LinkTo = "lblNomeTab"
        Me.txtNomeTab.Location = New System.Drawing.Point(186, 11)
        Me.txtNomeTab.Multiline = True
        Me.txtNomeTab.Name = "txtNomeTab"
        Me.txtNomeTab.QuebraAutomaticaLinha = False
        Me.txtNomeTab.RightJustified = False
        Me.txtNomeTab.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtNomeTab.Size = New System.Drawing.Size(525, 14)
        Me.txtNomeTab.String = ""
        Me.txtNomeTab.SuppressZeros = False
        Me.txtNomeTab.TabIndex = 42
        Me.txtNomeTab.TabOrder = 0
        Me.txtNomeTab.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.txtNomeTab.ToPane = 1
        Me.txtNomeTab.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtNomeTab.Value = ""
        Me.txtNomeTab.WithEvents = True
        '
        'lblMsg
        '
        Me.lblMsg.AffectsFormMode = True
        Me.lblMsg.Caption = "Atenção: Esta função foi criada para fins específicos de suporte. Não indicamos a " &
    "alteração manual das tabelas geradas pelo addon."
        Me.lblMsg.Description = ""
        Me.lblMsg.DisplayDesc = False
        Me.lblMsg.FontSize = -1
        Me.lblMsg.FromPane = 0
        Me.lblMsg.Image = Nothing
        Me.lblMsg.LinkTo = "txtNomeTab"
        Me.lblMsg.Location = New System.Drawing.Point(13, 38)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightJustified = False
        Me.lblMsg.Size = New System.Drawing.Size(675, 14)
        Me.lblMsg.TabIndex = 43
        Me.lblMsg.Text = "Atenção: Esta função foi criada para fins específicos de suporte. Não indicamos a " &
    "alteração manual das tabelas geradas pelo addon."
        Me.lblMsg.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
        Me.lblMsg.ToPane = 0
        Me.lblMsg.WithEvents = False
        '
        'LORLEZAAbrirTab
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.txtNomeTab)
        Me.Controls.Add(Me.lblNomeTab)
        Me.Controls.Add(Me.btnUP)
        Me.LocationCenter = True
        Me.Name = "LORLEZAAbrirTab"
        Me.Size = New System.Drawing.Size(714, 355)
        Me.Title = "Janelas definidas pelo usuário"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
