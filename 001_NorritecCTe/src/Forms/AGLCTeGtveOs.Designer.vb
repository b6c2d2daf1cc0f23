Imports B1.Forms

Namespace Forms
Partial Class AGLCTeGtveOs
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As Adapters.ButtonAdapter
    Friend WithEvents btnCancel As Adapters.ButtonAdapter
    Friend WithEvents lblTpCom As Adapters.StaticTextAdapter
    Friend WithEvents txtTpCom As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblxComp As Adapters.StaticTextAdapter
    Friend WithEvents txtxComp As Adapters.EditTextAdapter
    Friend WithEvents lblVCom As Adapters.StaticTextAdapter
    Friend WithEvents txtVCom As Adapters.EditTextAdapter
    Friend WithEvents lblChGtve As Adapters.StaticTextAdapter
    Friend WithEvents txtChGtve As Adapters.EditTextAdapter
    Friend WithEvents btnDel As Adapters.ButtonAdapter

    Private Sub InitializeComponent()

        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblTpCom = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtTpCom = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblxComp = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtxComp = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblVCom = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtVCom = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblChGtve = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtChGtve = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 90)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 90)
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
        'lblTpCom
        '
        Me.lblTpCom.AffectsFormMode = True
        Me.lblTpCom.Caption = "Tipo de componente"
        Me.lblTpCom.Description = ""
        Me.lblTpCom.DisplayDesc = False
        Me.lblTpCom.FontSize = -1
        Me.lblTpCom.FromPane = 0
        Me.lblTpCom.Image = Nothing
        Me.lblTpCom.LinkTo = "txtTpCom"
        Me.lblTpCom.Location = New System.Drawing.Point(10, 30)
        Me.lblTpCom.Name = "lblTpCom"
        Me.lblTpCom.RightJustified = False
        Me.lblTpCom.Size = New System.Drawing.Size(160, 14)
        Me.lblTpCom.TabIndex = 0
        Me.lblTpCom.Text = "Tipo de componente"
        Me.lblTpCom.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblTpCom.ToPane = 0
        Me.lblTpCom.WithEvents = False
        '
        'txtTpCom
        '
        Me.txtTpCom.Active = False
        Me.txtTpCom.AffectsFormMode = True
        Me.txtTpCom.BackColor = -1
        Me.txtTpCom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTpCom.DataSourceTableName = Nothing
        Me.txtTpCom.DataSourceUID = Nothing
        Me.txtTpCom.Description = ""
        Me.txtTpCom.DisplayDesc = True
        Me.txtTpCom.FontSize = -1
        Me.txtTpCom.FromPane = 0
        Me.txtTpCom.LenDataSource = 1
        Me.txtTpCom.LinkTo = "lblTpCom"
        Me.txtTpCom.Location = New System.Drawing.Point(185, 30)
        Me.txtTpCom.Multiline = True
        Me.txtTpCom.Name = "txtTpCom"
        Me.txtTpCom.RightJustified = False
        Me.txtTpCom.ShowSearchIconOnGotFocus = False
        Me.txtTpCom.Size = New System.Drawing.Size(131, 14)
        Me.txtTpCom.TabIndex = 0
        Me.txtTpCom.TabOrder = 2
        Me.txtTpCom.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtTpCom.ToPane = 1
        Me.txtTpCom.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtTpCom.WithEvents = False
        '
        'lblxComp
        '
        Me.lblxComp.AffectsFormMode = True
        Me.lblxComp.Caption = "Nome do Componente"
        Me.lblxComp.Description = ""
        Me.lblxComp.DisplayDesc = False
        Me.lblxComp.FontSize = -1
        Me.lblxComp.FromPane = 0
        Me.lblxComp.Image = Nothing
        Me.lblxComp.LinkTo = "txtxComp"
        Me.lblxComp.Location = New System.Drawing.Point(10, 70)
        Me.lblxComp.Name = "lblxComp"
        Me.lblxComp.RightJustified = False
        Me.lblxComp.Size = New System.Drawing.Size(160, 14)
        Me.lblxComp.TabIndex = 1
        Me.lblxComp.Text = "Nome do Componente"
        Me.lblxComp.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblxComp.ToPane = 0
        Me.lblxComp.WithEvents = False
        '
        'txtxComp
        '
        Me.txtxComp.Active = False
        Me.txtxComp.AffectsFormMode = True
        Me.txtxComp.BackColor = -1
        Me.txtxComp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtxComp.DataSourceTableName = Nothing
        Me.txtxComp.DataSourceUID = Nothing
        Me.txtxComp.Description = ""
        Me.txtxComp.DisplayDesc = False
        Me.txtxComp.FontSize = -1
        Me.txtxComp.FromPane = 0
        Me.txtxComp.LenDataSource = 30
        Me.txtxComp.LinkTo = "lblxComp"
        Me.txtxComp.Location = New System.Drawing.Point(185, 70)
        Me.txtxComp.Multiline = True
        Me.txtxComp.Name = "txtxComp"
        Me.txtxComp.QuebraAutomaticaLinha = False
        Me.txtxComp.RightJustified = False
        Me.txtxComp.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtxComp.ShowSearchIconOnGotFocus = False
        Me.txtxComp.Size = New System.Drawing.Size(185, 14)
        Me.txtxComp.String = ""
        Me.txtxComp.SuppressZeros = False
        Me.txtxComp.TabIndex = 1
        Me.txtxComp.TabOrder = 4
        Me.txtxComp.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtxComp.ToPane = 1
        Me.txtxComp.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtxComp.Value = ""
        Me.txtxComp.WithEvents = False
        '
        'lblVCom
        '
        Me.lblVCom.AffectsFormMode = True
        Me.lblVCom.Caption = "Valor do Componente"
        Me.lblVCom.Description = ""
        Me.lblVCom.DisplayDesc = False
        Me.lblVCom.FontSize = -1
        Me.lblVCom.FromPane = 0
        Me.lblVCom.Image = Nothing
        Me.lblVCom.LinkTo = "txtVCom"
        Me.lblVCom.Location = New System.Drawing.Point(10, 50)
        Me.lblVCom.Name = "lblVCom"
        Me.lblVCom.RightJustified = False
        Me.lblVCom.Size = New System.Drawing.Size(160, 14)
        Me.lblVCom.TabIndex = 2
        Me.lblVCom.Text = "Valor do Componente"
        Me.lblVCom.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblVCom.ToPane = 0
        Me.lblVCom.WithEvents = False
        '
        'txtVCom
        '
        Me.txtVCom.Active = False
        Me.txtVCom.AffectsFormMode = True
        Me.txtVCom.BackColor = -1
        Me.txtVCom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtVCom.DataSourceTableName = Nothing
        Me.txtVCom.DataSourceUID = Nothing
        Me.txtVCom.Description = ""
        Me.txtVCom.DisplayDesc = False
        Me.txtVCom.FontSize = -1
        Me.txtVCom.FromPane = 0
        Me.txtVCom.LenDataSource = 20
        Me.txtVCom.LinkTo = "lblVCom"
        Me.txtVCom.Location = New System.Drawing.Point(185, 50)
        Me.txtVCom.Multiline = True
        Me.txtVCom.Name = "txtVCom"
        Me.txtVCom.QuebraAutomaticaLinha = False
        Me.txtVCom.RightJustified = False
        Me.txtVCom.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtVCom.ShowSearchIconOnGotFocus = False
        Me.txtVCom.Size = New System.Drawing.Size(131, 14)
        Me.txtVCom.String = ""
        Me.txtVCom.SuppressZeros = False
        Me.txtVCom.TabIndex = 2
        Me.txtVCom.TabOrder = 3
        Me.txtVCom.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtVCom.ToPane = 1
        Me.txtVCom.TypeDataSource = SAPbouiCOM.BoDataType.dt_SUM
        Me.txtVCom.Value = ""
        Me.txtVCom.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(415, 90)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 39
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'lblChGtve
        '
        Me.lblChGtve.AffectsFormMode = True
        Me.lblChGtve.Caption = "Chave de acesso da GTV-e"
        Me.lblChGtve.Description = ""
        Me.lblChGtve.DisplayDesc = False
        Me.lblChGtve.FontSize = -1
        Me.lblChGtve.FromPane = 0
        Me.lblChGtve.Image = Nothing
        Me.lblChGtve.LinkTo = "txtChGtve"
        Me.lblChGtve.Location = New System.Drawing.Point(10, 10)
        Me.lblChGtve.Name = "lblChGtve"
        Me.lblChGtve.RightJustified = False
        Me.lblChGtve.Size = New System.Drawing.Size(160, 14)
        Me.lblChGtve.TabIndex = 40
        Me.lblChGtve.Text = "Chave de acesso da GTV-e"
        Me.lblChGtve.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblChGtve.ToPane = 0
        Me.lblChGtve.WithEvents = False
        '
        'txtChGtve
        '
        Me.txtChGtve.Active = False
        Me.txtChGtve.AffectsFormMode = True
        Me.txtChGtve.BackColor = -1
        Me.txtChGtve.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChGtve.DataSourceTableName = Nothing
        Me.txtChGtve.DataSourceUID = Nothing
        Me.txtChGtve.Description = ""
        Me.txtChGtve.DisplayDesc = False
        Me.txtChGtve.FontSize = -1
        Me.txtChGtve.FromPane = 0
        Me.txtChGtve.LenDataSource = 44
        Me.txtChGtve.LinkTo = "lblChGtve"
        Me.txtChGtve.Location = New System.Drawing.Point(185, 10)
        Me.txtChGtve.Multiline = True
        Me.txtChGtve.Name = "txtChGtve"
        Me.txtChGtve.QuebraAutomaticaLinha = False
        Me.txtChGtve.RightJustified = False
        Me.txtChGtve.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtChGtve.ShowSearchIconOnGotFocus = False
        Me.txtChGtve.Size = New System.Drawing.Size(300, 14)
        Me.txtChGtve.String = ""
        Me.txtChGtve.SuppressZeros = False
        Me.txtChGtve.TabIndex = 41
        Me.txtChGtve.TabOrder = 1
        Me.txtChGtve.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtChGtve.ToPane = 1
        Me.txtChGtve.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtChGtve.Value = ""
        Me.txtChGtve.WithEvents = False
        '
        'AGLCTeGtveOs
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblChGtve)
        Me.Controls.Add(Me.txtChGtve)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblTpCom)
        Me.Controls.Add(Me.txtTpCom)
        Me.Controls.Add(Me.lblxComp)
        Me.Controls.Add(Me.txtxComp)
        Me.Controls.Add(Me.lblVCom)
        Me.Controls.Add(Me.txtVCom)
        Me.LocationCenter = True
        Me.Name = "AGLCTeGtveOs"
        Me.Size = New System.Drawing.Size(505, 123)
        Me.Title = "Informações GTV-e"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
