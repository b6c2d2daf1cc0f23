Namespace Forms
Partial Class AGLCTeDup
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.lblCh = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCh = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnSave = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.SuspendLayout()
        Me.lblCh.AffectsFormMode = True
        Me.lblCh.Caption = "Chave de acesso do CT-e com status 204 (duplicidade)"
        Me.lblCh.Description = ""
        Me.lblCh.DisplayDesc = False
        Me.lblCh.FontSize = -1
        Me.lblCh.FromPane = 0
        Me.lblCh.Image = Nothing
        Me.lblCh.LinkTo = "txtCh"
        Me.lblCh.Location = New System.Drawing.Point(13, 12)
        Me.lblCh.Name = "lblCh"
        Me.lblCh.RightJustified = False
        Me.lblCh.Size = New System.Drawing.Size(273, 14)
        Me.lblCh.TabIndex = 0
        Me.lblCh.Text = "Chave de acesso do CT-e com status 204 (duplicidade)"
        Me.lblCh.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblCh.ToPane = 0
        Me.lblCh.WithEvents = False
        Me.txtCh.Active = False
        Me.txtCh.AffectsFormMode = True
        Me.txtCh.BackColor = -1
        Me.txtCh.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCh.DataSourceTableName = ""
        Me.txtCh.DataSourceUID = Nothing
        Me.txtCh.Description = ""
        Me.txtCh.DisplayDesc = False
        Me.txtCh.FontSize = -1
        Me.txtCh.FromPane = 0
        Me.txtCh.LenDataSource = 44
        Me.txtCh.LinkTo = "lblCh"
        Me.txtCh.Location = New System.Drawing.Point(292, 12)
        Me.txtCh.Multiline = True
        Me.txtCh.Name = "txtCh"
        Me.txtCh.QuebraAutomaticaLinha = False
        Me.txtCh.RightJustified = False
        Me.txtCh.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtCh.Size = New System.Drawing.Size(306, 14)
        Me.txtCh.String = ""
        Me.txtCh.SuppressZeros = False
        Me.txtCh.TabIndex = 1
        Me.txtCh.TabOrder = 0
        Me.txtCh.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtCh.ToPane = 0
        Me.txtCh.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtCh.Value = ""
        Me.txtCh.WithEvents = False
        Me.btnSave.AffectsFormMode = True
        Me.btnSave.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnSave.Caption = "Consultar"
        Me.btnSave.ChooseFromListUID = ""
        Me.btnSave.Description = ""
        Me.btnSave.DisplayDesc = False
        Me.btnSave.FontSize = -1
        Me.btnSave.FromPane = 0
        Me.btnSave.Image = ""
        Me.btnSave.LinkTo = ""
        Me.btnSave.Location = New System.Drawing.Point(16, 39)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightJustified = False
        Me.btnSave.Size = New System.Drawing.Size(75, 20)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Consultar"
        Me.btnSave.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnSave.ToPane = 0
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.WithEvents = True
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
        Me.btnCancel.Location = New System.Drawing.Point(97, 39)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.WithEvents = True
        Me.BorderType = 4
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtCh)
        Me.Controls.Add(Me.lblCh)
        Me.LocationCenter = True
        Me.Name = "AGLCTeDup"
        Me.Size = New System.Drawing.Size(620, 76)
        Me.Title = "Reconsulta de status para CT-e em duplicidade"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents btnSave As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txtCh As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblCh As B1.Forms.Adapters.StaticTextAdapter
End Class
End Namespace
