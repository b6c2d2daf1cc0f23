Namespace Forms
Partial Class AGLCTeExt
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txtchCTe As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblchCTe As B1.Forms.Adapters.StaticTextAdapter
    Private Sub InitializeComponent()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.txtchCTe = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblchCTe = New B1.Forms.Adapters.StaticTextAdapter()
        Me.SuspendLayout()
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
        Me.btnUP.Location = New System.Drawing.Point(14, 51)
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
        Me.btnCancel.Location = New System.Drawing.Point(92, 51)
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
        'txtchCTe
        '
        Me.txtchCTe.Active = False
        Me.txtchCTe.AffectsFormMode = True
        Me.txtchCTe.BackColor = -1
        Me.txtchCTe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtchCTe.DataSourceTableName = Nothing
        Me.txtchCTe.DataSourceUID = Nothing
        Me.txtchCTe.Description = ""
        Me.txtchCTe.DisplayDesc = False
        Me.txtchCTe.FontSize = -1
        Me.txtchCTe.FromPane = 0
        Me.txtchCTe.LenDataSource = 44
        Me.txtchCTe.LinkTo = "lblchCTe"
        Me.txtchCTe.Location = New System.Drawing.Point(186, 17)
        Me.txtchCTe.Multiline = True
        Me.txtchCTe.Name = "txtchCTe"
        Me.txtchCTe.QuebraAutomaticaLinha = False
        Me.txtchCTe.RightJustified = False
        Me.txtchCTe.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtchCTe.Size = New System.Drawing.Size(300, 14)
        Me.txtchCTe.String = ""
        Me.txtchCTe.SuppressZeros = False
        Me.txtchCTe.TabIndex = 153
        Me.txtchCTe.TabOrder = 0
        Me.txtchCTe.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txtchCTe.ToPane = 1
        Me.txtchCTe.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtchCTe.Value = ""
        Me.txtchCTe.WithEvents = False
        '
        'lblchCTe
        '
        Me.lblchCTe.AffectsFormMode = True
        Me.lblchCTe.Caption = "Chave Acesso CT-e"
        Me.lblchCTe.Description = ""
        Me.lblchCTe.DisplayDesc = False
        Me.lblchCTe.FontSize = -1
        Me.lblchCTe.FromPane = 0
        Me.lblchCTe.Image = Nothing
        Me.lblchCTe.LinkTo = "txtchCTe"
        Me.lblchCTe.Location = New System.Drawing.Point(11, 17)
        Me.lblchCTe.Name = "lblchCTe"
        Me.lblchCTe.RightJustified = False
        Me.lblchCTe.Size = New System.Drawing.Size(160, 14)
        Me.lblchCTe.TabIndex = 152
        Me.lblchCTe.Text = "Chave Acesso CT-e"
        Me.lblchCTe.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.lblchCTe.ToPane = 0
        Me.lblchCTe.WithEvents = False
        '
        'AGLCTeExt
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblchCTe)
        Me.Controls.Add(Me.txtchCTe)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeExt"
        Me.Size = New System.Drawing.Size(507, 84)
        Me.Title = "CT-e emitido por terceiros"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
