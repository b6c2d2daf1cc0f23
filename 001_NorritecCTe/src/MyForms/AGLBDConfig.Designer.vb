Namespace MyForms
Partial Class AGLBDConfig
    Inherits B1.Forms.Adapters.FormAdapter

    'Método auxiliar para oferecer suporte ao Designer - não modificar
    'o conteúdo desse método com o editor de códigos.
    Private Sub InitializeComponent()

        Me.lblSv = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtSv = New B1.Forms.Adapters.EditTextAdapter()
        Me.txtBD = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblBD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtUsr = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblUsr = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPass = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblPass = New B1.Forms.Adapters.StaticTextAdapter()
        Me.ckAut = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.btnSave = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.SuspendLayout()
        '
        'lblSv
        '
        Me.lblSv.AffectsFormMode = True
        Me.lblSv.Caption = "Servidor"
        Me.lblSv.Description = ""
        Me.lblSv.DisplayDesc = False
        Me.lblSv.FontSize = -1
        Me.lblSv.FromPane = 0
        Me.lblSv.Image = Nothing
        Me.lblSv.LinkTo = "txtSv"
        Me.lblSv.Location = New System.Drawing.Point(24, 22)
        Me.lblSv.Name = "lblSv"
        Me.lblSv.RightJustified = False
        Me.lblSv.Size = New System.Drawing.Size(46, 14)
        Me.lblSv.TabIndex = 0
        Me.lblSv.Text = "Servidor"
        Me.lblSv.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblSv.ToPane = 0
        Me.lblSv.WithEvents = False
        '
        'txtSv
        '
        Me.txtSv.Active = False
        Me.txtSv.AffectsFormMode = True
        Me.txtSv.BackColor = -1
        Me.txtSv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSv.DataSourceTableName = ""
        Me.txtSv.DataSourceUID = Nothing
        Me.txtSv.Description = ""
        Me.txtSv.DisplayDesc = False
        Me.txtSv.Enabled = False
        Me.txtSv.FontSize = -1
        Me.txtSv.FromPane = 0
        Me.txtSv.LenDataSource = 0
        Me.txtSv.LinkTo = "lblSv"
        Me.txtSv.Location = New System.Drawing.Point(115, 22)
        Me.txtSv.Multiline = True
        Me.txtSv.Name = "txtSv"
        Me.txtSv.QuebraAutomaticaLinha = False
        Me.txtSv.RightJustified = False
        Me.txtSv.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtSv.Size = New System.Drawing.Size(306, 14)
        Me.txtSv.String = ""
        Me.txtSv.SuppressZeros = False
        Me.txtSv.TabIndex = 1
        Me.txtSv.TabOrder = 0
        Me.txtSv.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtSv.ToPane = 0
        Me.txtSv.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtSv.Value = ""
        Me.txtSv.WithEvents = False
        '
        'txtBD
        '
        Me.txtBD.Active = False
        Me.txtBD.AffectsFormMode = True
        Me.txtBD.BackColor = -1
        Me.txtBD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBD.DataSourceTableName = ""
        Me.txtBD.DataSourceUID = Nothing
        Me.txtBD.Description = ""
        Me.txtBD.DisplayDesc = False
        Me.txtBD.Enabled = False
        Me.txtBD.FontSize = -1
        Me.txtBD.FromPane = 0
        Me.txtBD.LenDataSource = 0
        Me.txtBD.LinkTo = "lblBD"
        Me.txtBD.Location = New System.Drawing.Point(115, 42)
        Me.txtBD.Multiline = True
        Me.txtBD.Name = "txtBD"
        Me.txtBD.QuebraAutomaticaLinha = False
        Me.txtBD.RightJustified = False
        Me.txtBD.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtBD.Size = New System.Drawing.Size(306, 14)
        Me.txtBD.String = ""
        Me.txtBD.SuppressZeros = False
        Me.txtBD.TabIndex = 2
        Me.txtBD.TabOrder = 0
        Me.txtBD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtBD.ToPane = 0
        Me.txtBD.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtBD.Value = ""
        Me.txtBD.WithEvents = False
        '
        'lblBD
        '
        Me.lblBD.AffectsFormMode = True
        Me.lblBD.Caption = "Banco de dados"
        Me.lblBD.Description = ""
        Me.lblBD.DisplayDesc = False
        Me.lblBD.FontSize = -1
        Me.lblBD.FromPane = 0
        Me.lblBD.Image = Nothing
        Me.lblBD.LinkTo = "txtBD"
        Me.lblBD.Location = New System.Drawing.Point(24, 42)
        Me.lblBD.Name = "lblBD"
        Me.lblBD.RightJustified = False
        Me.lblBD.Size = New System.Drawing.Size(85, 14)
        Me.lblBD.TabIndex = 3
        Me.lblBD.Text = "Banco de dados"
        Me.lblBD.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblBD.ToPane = 0
        Me.lblBD.WithEvents = False
        '
        'txtUsr
        '
        Me.txtUsr.Active = False
        Me.txtUsr.AffectsFormMode = True
        Me.txtUsr.BackColor = -1
        Me.txtUsr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUsr.DataSourceTableName = ""
        Me.txtUsr.DataSourceUID = Nothing
        Me.txtUsr.Description = ""
        Me.txtUsr.DisplayDesc = False
        Me.txtUsr.Enabled = True
        Me.txtUsr.FontSize = -1
        Me.txtUsr.FromPane = 0
        Me.txtUsr.LenDataSource = 0
        Me.txtUsr.LinkTo = "lblUsr"
        Me.txtUsr.Location = New System.Drawing.Point(115, 80)
        Me.txtUsr.Multiline = True
        Me.txtUsr.Name = "txtUsr"
        Me.txtUsr.QuebraAutomaticaLinha = False
        Me.txtUsr.RightJustified = False
        Me.txtUsr.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtUsr.Size = New System.Drawing.Size(306, 14)
        Me.txtUsr.String = ""
        Me.txtUsr.SuppressZeros = False
        Me.txtUsr.TabIndex = 4
        Me.txtUsr.TabOrder = 0
        Me.txtUsr.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtUsr.ToPane = 0
        Me.txtUsr.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtUsr.Value = ""
        Me.txtUsr.WithEvents = True
        '
        'lblUsr
        '
        Me.lblUsr.AffectsFormMode = True
        Me.lblUsr.Caption = "Usuário"
        Me.lblUsr.Description = ""
        Me.lblUsr.DisplayDesc = False
        Me.lblUsr.FontSize = -1
        Me.lblUsr.FromPane = 0
        Me.lblUsr.Image = Nothing
        Me.lblUsr.LinkTo = "txtUsr"
        Me.lblUsr.Location = New System.Drawing.Point(24, 80)
        Me.lblUsr.Name = "lblUsr"
        Me.lblUsr.RightJustified = False
        Me.lblUsr.Size = New System.Drawing.Size(43, 14)
        Me.lblUsr.TabIndex = 5
        Me.lblUsr.Text = "Usuário"
        Me.lblUsr.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblUsr.ToPane = 0
        Me.lblUsr.WithEvents = False
        '
        'txtPass
        '
        Me.txtPass.Active = False
        Me.txtPass.AffectsFormMode = True
        Me.txtPass.BackColor = -1
        Me.txtPass.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPass.DataSourceTableName = ""
        Me.txtPass.DataSourceUID = Nothing
        Me.txtPass.Description = ""
        Me.txtPass.DisplayDesc = False
        Me.txtPass.FontSize = -1
        Me.txtPass.FromPane = 0
        Me.txtPass.LenDataSource = 0
        Me.txtPass.LinkTo = "lblPass"
        Me.txtPass.Location = New System.Drawing.Point(115, 100)
        Me.txtPass.Multiline = True
        Me.txtPass.Name = "txtPass"
        Me.txtPass.QuebraAutomaticaLinha = False
        Me.txtPass.RightJustified = False
        Me.txtPass.ScrollBars = CType(0, SAPbouiCOM.BoScrollBars)
        Me.txtPass.Size = New System.Drawing.Size(306, 14)
        Me.txtPass.String = ""
        Me.txtPass.SuppressZeros = False
        Me.txtPass.TabIndex = 5
        Me.txtPass.TabOrder = 0
        Me.txtPass.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtPass.ToPane = 0
        Me.txtPass.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txtPass.Value = ""
        Me.txtPass.WithEvents = True
        '
        'lblPass
        '
        Me.lblPass.AffectsFormMode = True
        Me.lblPass.Caption = "Senha"
        Me.lblPass.Description = ""
        Me.lblPass.DisplayDesc = False
        Me.lblPass.FontSize = -1
        Me.lblPass.FromPane = 0
        Me.lblPass.Image = Nothing
        Me.lblPass.LinkTo = "txtPass"
        Me.lblPass.Location = New System.Drawing.Point(24, 100)
        Me.lblPass.Name = "lblPass"
        Me.lblPass.RightJustified = False
        Me.lblPass.Size = New System.Drawing.Size(38, 14)
        Me.lblPass.TabIndex = 6
        Me.lblPass.Text = "Senha"
        Me.lblPass.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblPass.ToPane = 0
        Me.lblPass.WithEvents = False
        '
        'ckAut
        '
        Me.ckAut.AffectsFormMode = True
        Me.ckAut.Caption = "Autenticação integrada ao Windows?"
        Me.ckAut.DataSourceTableName = ""
        Me.ckAut.DataSourceUID = Nothing
        Me.ckAut.Description = ""
        Me.ckAut.DisplayDesc = False
        Me.ckAut.Enabled = False
        Me.ckAut.FontSize = -1
        Me.ckAut.FromPane = 0
        Me.ckAut.Image = Nothing
        Me.ckAut.LinkTo = ""
        Me.ckAut.Location = New System.Drawing.Point(27, 61)
        Me.ckAut.Name = "ckAut"
        Me.ckAut.RightJustified = False
        Me.ckAut.Size = New System.Drawing.Size(204, 14)
        Me.ckAut.TabIndex = 7
        Me.ckAut.Text = "Autenticação integrada ao Windows?"
        Me.ckAut.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.ckAut.ToPane = 0
        Me.ckAut.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.ckAut.UseVisualStyleBackColor = True
        Me.ckAut.ValOff = Nothing
        Me.ckAut.ValOn = Nothing
        Me.ckAut.WithEvents = False
        '
        'btnSave
        '
        Me.btnSave.AffectsFormMode = True
        Me.btnSave.ButtonType = CType(0, SAPbouiCOM.BoButtonTypes)
        Me.btnSave.Caption = "OK"
        Me.btnSave.ChooseFromListUID = ""
        Me.btnSave.Description = ""
        Me.btnSave.DisplayDesc = False
        Me.btnSave.FontSize = -1
        Me.btnSave.FromPane = 0
        Me.btnSave.Image = ""
        Me.btnSave.LinkTo = ""
        Me.btnSave.Location = New System.Drawing.Point(115, 122)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.RightJustified = False
        Me.btnSave.Size = New System.Drawing.Size(75, 20)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "OK"
        Me.btnSave.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnSave.ToPane = 0
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.WithEvents = True
        '
        'btnCancel
        '
        Me.btnCancel.AffectsFormMode = True
        Me.btnCancel.ButtonType = CType(0, SAPbouiCOM.BoButtonTypes)
        Me.btnCancel.Caption = "Cancelar"
        Me.btnCancel.ChooseFromListUID = ""
        Me.btnCancel.Description = ""
        Me.btnCancel.DisplayDesc = False
        Me.btnCancel.FontSize = -1
        Me.btnCancel.FromPane = 0
        Me.btnCancel.Image = ""
        Me.btnCancel.LinkTo = ""
        Me.btnCancel.Location = New System.Drawing.Point(196, 122)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnCancel.ToPane = 0
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.WithEvents = True
        '
        'AGLBDConfig
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.ckAut)
        Me.Controls.Add(Me.txtPass)
        Me.Controls.Add(Me.lblPass)
        Me.Controls.Add(Me.txtUsr)
        Me.Controls.Add(Me.lblUsr)
        Me.Controls.Add(Me.txtBD)
        Me.Controls.Add(Me.lblBD)
        Me.Controls.Add(Me.txtSv)
        Me.Controls.Add(Me.lblSv)
        Me.LocationCenter = True
        Me.Name = "AGLBDConfig"
        Me.Size = New System.Drawing.Size(461, 158)
        Me.Title = "Conexão com o banco de dados"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ckAut As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents btnSave As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblPass As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPass As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblUsr As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtUsr As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblBD As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtBD As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents txtSv As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblSv As B1.Forms.Adapters.StaticTextAdapter
End Class
End Namespace
