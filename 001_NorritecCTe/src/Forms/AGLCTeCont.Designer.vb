Namespace Forms
Partial Class AGLCTeCont
    Inherits B1.Forms.Adapters.FormAdapter

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbld31 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtd31 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblh31 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txth31 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl32 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt32 = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(90, 64)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 64)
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
        'lbld31
        '
        Me.lbld31.AffectsFormMode = True
        Me.lbld31.Caption = "Data contingência"
        Me.lbld31.Description = ""
        Me.lbld31.DisplayDesc = False
        Me.lbld31.FontSize = -1
        Me.lbld31.FromPane = 0
        Me.lbld31.Image = Nothing
        Me.lbld31.LinkTo = "txtd31"
        Me.lbld31.Location = New System.Drawing.Point(10, 15)
        Me.lbld31.Name = "lbld31"
        Me.lbld31.RightJustified = False
        Me.lbld31.Size = New System.Drawing.Size(160, 14)
        Me.lbld31.TabIndex = 180
        Me.lbld31.Text = "Data contingência"
        Me.lbld31.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbld31.ToPane = 0
        Me.lbld31.WithEvents = False
        '
        'txtd31
        '
        Me.txtd31.Active = False
        Me.txtd31.AffectsFormMode = True
        Me.txtd31.BackColor = -1
        Me.txtd31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtd31.DataSourceTableName = Nothing
        Me.txtd31.DataSourceUID = Nothing
        Me.txtd31.Description = ""
        Me.txtd31.DisplayDesc = False
        Me.txtd31.FontSize = -1
        Me.txtd31.FromPane = 0
        Me.txtd31.LenDataSource = 10
        Me.txtd31.LinkTo = "lbld31"
        Me.txtd31.Location = New System.Drawing.Point(185, 15)
        Me.txtd31.Multiline = True
        Me.txtd31.Name = "txtd31"
        Me.txtd31.QuebraAutomaticaLinha = False
        Me.txtd31.RightJustified = False
        Me.txtd31.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtd31.ShowSearchIconOnGotFocus = False
        Me.txtd31.Size = New System.Drawing.Size(85, 14)
        Me.txtd31.String = ""
        Me.txtd31.SuppressZeros = False
        Me.txtd31.TabIndex = 181
        Me.txtd31.TabOrder = 22
        Me.txtd31.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txtd31.ToPane = 1
        Me.txtd31.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txtd31.Value = ""
        Me.txtd31.WithEvents = False
        '
        'lblh31
        '
        Me.lblh31.AffectsFormMode = True
        Me.lblh31.Caption = "Hora contingência"
        Me.lblh31.Description = ""
        Me.lblh31.DisplayDesc = False
        Me.lblh31.FontSize = -1
        Me.lblh31.FromPane = 0
        Me.lblh31.Image = Nothing
        Me.lblh31.LinkTo = "txth31"
        Me.lblh31.Location = New System.Drawing.Point(276, 15)
        Me.lblh31.Name = "lblh31"
        Me.lblh31.RightJustified = False
        Me.lblh31.Size = New System.Drawing.Size(99, 14)
        Me.lblh31.TabIndex = 182
        Me.lblh31.Text = "Hora contingência"
        Me.lblh31.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lblh31.ToPane = 0
        Me.lblh31.WithEvents = False
        '
        'txth31
        '
        Me.txth31.Active = False
        Me.txth31.AffectsFormMode = True
        Me.txth31.BackColor = -1
        Me.txth31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txth31.DataSourceTableName = Nothing
        Me.txth31.DataSourceUID = Nothing
        Me.txth31.Description = ""
        Me.txth31.DisplayDesc = False
        Me.txth31.FontSize = -1
        Me.txth31.FromPane = 0
        Me.txth31.LenDataSource = 10
        Me.txth31.LinkTo = "lblh31"
        Me.txth31.Location = New System.Drawing.Point(381, 13)
        Me.txth31.Multiline = True
        Me.txth31.Name = "txth31"
        Me.txth31.QuebraAutomaticaLinha = False
        Me.txth31.RightJustified = False
        Me.txth31.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txth31.ShowSearchIconOnGotFocus = False
        Me.txth31.Size = New System.Drawing.Size(45, 14)
        Me.txth31.String = ""
        Me.txth31.SuppressZeros = False
        Me.txth31.TabIndex = 183
        Me.txth31.TabOrder = 23
        Me.txth31.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txth31.ToPane = 1
        Me.txth31.TypeDataSource = SAPbouiCOM.BoDataType.dt_DATE
        Me.txth31.Value = ""
        Me.txth31.WithEvents = False
        '
        'lbl32
        '
        Me.lbl32.AffectsFormMode = True
        Me.lbl32.Caption = "Justificativa contingência"
        Me.lbl32.Description = ""
        Me.lbl32.DisplayDesc = False
        Me.lbl32.FontSize = -1
        Me.lbl32.FromPane = 0
        Me.lbl32.Image = Nothing
        Me.lbl32.LinkTo = "txt32"
        Me.lbl32.Location = New System.Drawing.Point(10, 35)
        Me.lbl32.Name = "lbl32"
        Me.lbl32.RightJustified = False
        Me.lbl32.Size = New System.Drawing.Size(160, 14)
        Me.lbl32.TabIndex = 185
        Me.lbl32.Text = "Justificativa contingência"
        Me.lbl32.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.lbl32.ToPane = 0
        Me.lbl32.WithEvents = False
        '
        'txt32
        '
        Me.txt32.Active = False
        Me.txt32.AffectsFormMode = True
        Me.txt32.BackColor = -1
        Me.txt32.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt32.DataSourceTableName = Nothing
        Me.txt32.DataSourceUID = Nothing
        Me.txt32.Description = ""
        Me.txt32.DisplayDesc = False
        Me.txt32.FontSize = -1
        Me.txt32.FromPane = 0
        Me.txt32.LenDataSource = 254
        Me.txt32.LinkTo = "lbl32"
        Me.txt32.Location = New System.Drawing.Point(185, 35)
        Me.txt32.Multiline = True
        Me.txt32.Name = "txt32"
        Me.txt32.QuebraAutomaticaLinha = False
        Me.txt32.RightJustified = False
        Me.txt32.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt32.ShowSearchIconOnGotFocus = False
        Me.txt32.Size = New System.Drawing.Size(241, 14)
        Me.txt32.String = ""
        Me.txt32.SuppressZeros = False
        Me.txt32.TabIndex = 184
        Me.txt32.TabOrder = 24
        Me.txt32.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt32.ToPane = 1
        Me.txt32.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt32.Value = ""
        Me.txt32.WithEvents = False
        '
        'AGLCTeCont
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lbld31)
        Me.Controls.Add(Me.txtd31)
        Me.Controls.Add(Me.lblh31)
        Me.Controls.Add(Me.txth31)
        Me.Controls.Add(Me.lbl32)
        Me.Controls.Add(Me.txt32)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeCont"
        Me.Size = New System.Drawing.Size(450, 99)
        Me.Title = "Detalhes Contingência"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbld31 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtd31 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblh31 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txth31 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl32 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt32 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

End Class
End Namespace
