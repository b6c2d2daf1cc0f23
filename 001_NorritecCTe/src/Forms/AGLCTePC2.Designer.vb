Namespace Forms
Partial Class AGLCTePC2
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnExec As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txtLog As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblLog As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnAllSel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnOpenDoc As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnExpPDF As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblTitulo As B1.Forms.Adapters.StaticTextAdapter

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.lblTitulo = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnExec = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.txtLog = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblLog = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnAllSel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnOpenDoc = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnExpPDF = New B1.Forms.Adapters.ButtonAdapter()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.AffectsFormMode = True
        Me.lblTitulo.Caption = "TITULO"
        Me.lblTitulo.Description = ""
        Me.lblTitulo.DisplayDesc = False
        Me.lblTitulo.FontSize = -1
        Me.lblTitulo.FromPane = 0
        Me.lblTitulo.Image = Nothing
        Me.lblTitulo.LinkTo = ""
        Me.lblTitulo.Location = New System.Drawing.Point(106, 9)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.RightJustified = False
        Me.lblTitulo.Size = New System.Drawing.Size(593, 14)
        Me.lblTitulo.TabIndex = 24
        Me.lblTitulo.Text = "TITULO"
        Me.lblTitulo.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
        Me.lblTitulo.ToPane = 0
        Me.lblTitulo.WithEvents = False
        '
        'btnExec
        '
        Me.btnExec.AffectsFormMode = True
        Me.btnExec.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnExec.Caption = "Executar"
        Me.btnExec.ChooseFromListUID = ""
        Me.btnExec.Description = ""
        Me.btnExec.DisplayDesc = False
        Me.btnExec.FontSize = -1
        Me.btnExec.FromPane = 0
        Me.btnExec.Image = ""
        Me.btnExec.LinkTo = ""
        Me.btnExec.Location = New System.Drawing.Point(9, 402)
        Me.btnExec.Name = "btnExec"
        Me.btnExec.RightJustified = False
        Me.btnExec.Size = New System.Drawing.Size(249, 20)
        Me.btnExec.TabIndex = 25
        Me.btnExec.Text = "Executar"
        Me.btnExec.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.btnExec.ToPane = 0
        Me.btnExec.UseVisualStyleBackColor = True
        Me.btnExec.WithEvents = True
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
        Me.btnCancel.Location = New System.Drawing.Point(598, 402)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.WithEvents = True
        '
        'txtLog
        '
        Me.txtLog.Active = False
        Me.txtLog.AffectsFormMode = True
        Me.txtLog.BackColor = -1
        Me.txtLog.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtLog.DataSourceTableName = Nothing
        Me.txtLog.DataSourceUID = Nothing
        Me.txtLog.Description = ""
        Me.txtLog.DisplayDesc = False
        Me.txtLog.FontSize = -1
        Me.txtLog.FromPane = 0
        Me.txtLog.LenDataSource = 0
        Me.txtLog.LinkTo = "lblLog"
        Me.txtLog.Location = New System.Drawing.Point(9, 443)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.QuebraAutomaticaLinha = True
        Me.txtLog.RightJustified = False
        Me.txtLog.ScrollBars = SAPbouiCOM.BoScrollBars.sb_Vertical
        Me.txtLog.Size = New System.Drawing.Size(664, 65)
        Me.txtLog.String = ""
        Me.txtLog.SuppressZeros = False
        Me.txtLog.TabIndex = 27
        Me.txtLog.TabOrder = 0
        Me.txtLog.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.txtLog.ToPane = 0
        Me.txtLog.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtLog.Value = ""
        Me.txtLog.WithEvents = False
        '
        'lblLog
        '
        Me.lblLog.AffectsFormMode = True
        Me.lblLog.Caption = "ERROS NO PROCESSAMENTO:"
        Me.lblLog.Description = ""
        Me.lblLog.DisplayDesc = False
        Me.lblLog.FontSize = -1
        Me.lblLog.FromPane = 0
        Me.lblLog.Image = Nothing
        Me.lblLog.LinkTo = "txtLog"
        Me.lblLog.Location = New System.Drawing.Point(6, 426)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.RightJustified = False
        Me.lblLog.Size = New System.Drawing.Size(229, 14)
        Me.lblLog.TabIndex = 28
        Me.lblLog.Text = "ERROS NO PROCESSAMENTO:"
        Me.lblLog.TextStyle = SAPbouiCOM.BoTextStyle.bts_Bold
        Me.lblLog.ToPane = 0
        Me.lblLog.WithEvents = False
        '
        'btnAllSel
        '
        Me.btnAllSel.AffectsFormMode = True
        Me.btnAllSel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnAllSel.Caption = "Selecionar todas"
        Me.btnAllSel.ChooseFromListUID = ""
        Me.btnAllSel.Description = ""
        Me.btnAllSel.DisplayDesc = False
        Me.btnAllSel.FontSize = -1
        Me.btnAllSel.FromPane = 0
        Me.btnAllSel.Image = ""
        Me.btnAllSel.LinkTo = ""
        Me.btnAllSel.Location = New System.Drawing.Point(5, 5)
        Me.btnAllSel.Name = "btnAllSel"
        Me.btnAllSel.RightJustified = False
        Me.btnAllSel.Size = New System.Drawing.Size(97, 20)
        Me.btnAllSel.TabIndex = 29
        Me.btnAllSel.Text = "Selecionar todas"
        Me.btnAllSel.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.btnAllSel.ToPane = 0
        Me.btnAllSel.UseVisualStyleBackColor = True
        Me.btnAllSel.WithEvents = True
        '
        'btnOpenDoc
        '
        Me.btnOpenDoc.AffectsFormMode = True
        Me.btnOpenDoc.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnOpenDoc.Caption = "Abrir CT-e's selecionados"
        Me.btnOpenDoc.ChooseFromListUID = ""
        Me.btnOpenDoc.Description = ""
        Me.btnOpenDoc.DisplayDesc = False
        Me.btnOpenDoc.FontSize = -1
        Me.btnOpenDoc.FromPane = 0
        Me.btnOpenDoc.Image = ""
        Me.btnOpenDoc.LinkTo = ""
        Me.btnOpenDoc.Location = New System.Drawing.Point(264, 402)
        Me.btnOpenDoc.Name = "btnOpenDoc"
        Me.btnOpenDoc.RightJustified = False
        Me.btnOpenDoc.Size = New System.Drawing.Size(136, 20)
        Me.btnOpenDoc.TabIndex = 30
        Me.btnOpenDoc.Text = "Abrir CT-e's selecionados"
        Me.btnOpenDoc.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.btnOpenDoc.ToPane = 0
        Me.btnOpenDoc.UseVisualStyleBackColor = True
        Me.btnOpenDoc.WithEvents = True
        '
        'btnExpPDF
        '
        Me.btnExpPDF.AffectsFormMode = True
        Me.btnExpPDF.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnExpPDF.Caption = "Gerar PDFs dos CT-e's selecionados"
        Me.btnExpPDF.ChooseFromListUID = ""
        Me.btnExpPDF.Description = ""
        Me.btnExpPDF.DisplayDesc = False
        Me.btnExpPDF.FontSize = -1
        Me.btnExpPDF.FromPane = 0
        Me.btnExpPDF.Image = ""
        Me.btnExpPDF.LinkTo = ""
        Me.btnExpPDF.Location = New System.Drawing.Point(406, 402)
        Me.btnExpPDF.Name = "btnExpPDF"
        Me.btnExpPDF.RightJustified = False
        Me.btnExpPDF.Size = New System.Drawing.Size(188, 20)
        Me.btnExpPDF.TabIndex = 31
        Me.btnExpPDF.Text = "Gerar PDFs dos CT-e's selecionados"
        Me.btnExpPDF.TextStyle = SAPbouiCOM.BoTextStyle.bts_Regular
        Me.btnExpPDF.ToPane = 0
        Me.btnExpPDF.UseVisualStyleBackColor = True
        Me.btnExpPDF.WithEvents = True
        '
        'AGLCTePC2
        '
        Me.Controls.Add(Me.btnExpPDF)
        Me.Controls.Add(Me.btnOpenDoc)
        Me.Controls.Add(Me.btnAllSel)
        Me.Controls.Add(Me.lblLog)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnExec)
        Me.Controls.Add(Me.lblTitulo)
        Me.LocationCenter = True
        Me.Name = "AGLCTePC2"
        Me.Size = New System.Drawing.Size(702, 517)
        Me.Title = "Detalhes do Painel de Controle - CT-e"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
