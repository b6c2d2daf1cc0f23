Namespace Helpers
Partial Class ZoomHelper
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnSel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txtPesq As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblCol As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ddlCols As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblPesq As B1.Forms.Adapters.StaticTextAdapter
    Private Sub InitializeComponent()
        Me.lblPesq = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnSel = New B1.Forms.Adapters.ButtonAdapter()
        Me.txtPesq = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblCol = New B1.Forms.Adapters.StaticTextAdapter()
        Me.ddlCols = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.SuspendLayout()
        '
        'lblPesq
        '
        Me.lblPesq.AffectsFormMode = True
        Me.lblPesq.Caption = "Pesquisar"
        Me.lblPesq.Description = ""
        Me.lblPesq.DisplayDesc = False
        Me.lblPesq.FontSize = -1
        Me.lblPesq.FromPane = 0
        Me.lblPesq.Image = Nothing
        Me.lblPesq.LinkTo = "txtPesq"
        Me.lblPesq.Location = New System.Drawing.Point(13, 33)
        Me.lblPesq.Name = "lblPesq"
        Me.lblPesq.RightJustified = False
        Me.lblPesq.Size = New System.Drawing.Size(127, 14)
        Me.lblPesq.TabIndex = 41
        Me.lblPesq.Text = "Pesquisar"
        Me.lblPesq.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblPesq.ToPane = 0
        Me.lblPesq.WithEvents = False
        '
        'btnSel
        '
        Me.btnSel.AffectsFormMode = True
        Me.btnSel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnSel.Caption = "Selecionar"
        Me.btnSel.ChooseFromListUID = ""
        Me.btnSel.Description = ""
        Me.btnSel.DisplayDesc = False
        Me.btnSel.FontSize = -1
        Me.btnSel.FromPane = 0
        Me.btnSel.Image = ""
        Me.btnSel.LinkTo = ""
        Me.btnSel.Location = New System.Drawing.Point(13, 311)
        Me.btnSel.Name = "btnSel"
        Me.btnSel.RightJustified = False
        Me.btnSel.Size = New System.Drawing.Size(70, 20)
        Me.btnSel.TabIndex = 40
        Me.btnSel.Text = "Selecionar"
        Me.btnSel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnSel.ToPane = 0
        Me.btnSel.UseVisualStyleBackColor = True
        Me.btnSel.WithEvents = True
        '
        'txtPesq
        '
        Me.txtPesq.Active = False
        Me.txtPesq.AffectsFormMode = True
        Me.txtPesq.BackColor = -1
        Me.txtPesq.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPesq.DataSourceTableName = Nothing
        Me.txtPesq.DataSourceUID = Nothing
        Me.txtPesq.Description = ""
        Me.txtPesq.DisplayDesc = False
        Me.txtPesq.FontSize = -1
        Me.txtPesq.FromPane = 0
        Me.txtPesq.LenDataSource = 100
        Me.txtPesq.LinkTo = "lblPesq"
        Me.txtPesq.Location = New System.Drawing.Point(156, 33)
        Me.txtPesq.Multiline = True
        Me.txtPesq.Name = "txtPesq"
        Me.txtPesq.QuebraAutomaticaLinha = False
        Me.txtPesq.RightJustified = False
        Me.txtPesq.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPesq.Size = New System.Drawing.Size(282, 14)
        Me.txtPesq.String = ""
        Me.txtPesq.SuppressZeros = False
        Me.txtPesq.TabIndex = 42
        Me.txtPesq.TabOrder = 1
        Me.txtPesq.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtPesq.ToPane = 1
        Me.txtPesq.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtPesq.Value = ""
        Me.txtPesq.WithEvents = True
        '
        'btnCancel
        '
        Me.btnCancel.AffectsFormMode = True
        Me.btnCancel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnCancel.Caption = "Fechar"
        Me.btnCancel.ChooseFromListUID = ""
        Me.btnCancel.Description = ""
        Me.btnCancel.DisplayDesc = False
        Me.btnCancel.FontSize = -1
        Me.btnCancel.FromPane = 0
        Me.btnCancel.Image = ""
        Me.btnCancel.LinkTo = ""
        Me.btnCancel.Location = New System.Drawing.Point(89, 311)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(70, 20)
        Me.btnCancel.TabIndex = 43
        Me.btnCancel.Text = "Fechar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.WithEvents = True
        '
        'lblCol
        '
        Me.lblCol.AffectsFormMode = True
        Me.lblCol.Caption = "Colunas"
        Me.lblCol.Description = ""
        Me.lblCol.DisplayDesc = False
        Me.lblCol.FontSize = -1
        Me.lblCol.FromPane = 0
        Me.lblCol.Image = Nothing
        Me.lblCol.LinkTo = "ddlCols"
        Me.lblCol.Location = New System.Drawing.Point(13, 13)
        Me.lblCol.Name = "lblCol"
        Me.lblCol.RightJustified = False
        Me.lblCol.Size = New System.Drawing.Size(127, 14)
        Me.lblCol.TabIndex = 94
        Me.lblCol.Text = "Colunas"
        Me.lblCol.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblCol.ToPane = 0
        Me.lblCol.WithEvents = False
        '
        'ddlCols
        '
        Me.ddlCols.Active = False
        Me.ddlCols.AffectsFormMode = True
        Me.ddlCols.BackColor = -1
        Me.ddlCols.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ddlCols.DataSourceTableName = Nothing
        Me.ddlCols.DataSourceUID = Nothing
        Me.ddlCols.Description = ""
        Me.ddlCols.DisplayDesc = True
        Me.ddlCols.FontSize = -1
        Me.ddlCols.FromPane = 0
        Me.ddlCols.LenDataSource = 100
        Me.ddlCols.LinkTo = "lblCol"
        Me.ddlCols.Location = New System.Drawing.Point(156, 13)
        Me.ddlCols.Multiline = True
        Me.ddlCols.Name = "ddlCols"
        Me.ddlCols.RightJustified = False
        Me.ddlCols.Size = New System.Drawing.Size(282, 14)
        Me.ddlCols.TabIndex = 155
        Me.ddlCols.TabOrder = 0
        Me.ddlCols.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.ddlCols.ToPane = 0
        Me.ddlCols.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.ddlCols.WithEvents = True
        '
        'Zoom2
        '
        Me.Controls.Add(Me.ddlCols)
        Me.Controls.Add(Me.lblCol)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtPesq)
        Me.Controls.Add(Me.lblPesq)
        Me.Controls.Add(Me.btnSel)
        Me.LocationCenter = True
        Me.Name = "Zoom2"
        Me.Size = New System.Drawing.Size(714, 355)
        Me.Title = "Janelas definidas pelo usuário"
        Me.Cacheable = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
