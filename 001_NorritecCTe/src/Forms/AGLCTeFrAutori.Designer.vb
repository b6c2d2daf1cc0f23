Namespace Forms
Partial Class AGLCTeFrAutori
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents lblOAut As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblOAut = New B1.Forms.Adapters.StaticTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 294)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 294)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
        '
        'lblOAut
        '
        Me.lblOAut.AffectsFormMode = True
        Me.lblOAut.Caption = "Autorizados para download do XML do CT-e (Máximo 10)"
        Me.lblOAut.Description = ""
        Me.lblOAut.DisplayDesc = False
        Me.lblOAut.FontSize = -1
        Me.lblOAut.FromPane = 0
        Me.lblOAut.Image = Nothing
        Me.lblOAut.LinkTo = ""
        Me.lblOAut.Location = New System.Drawing.Point(10, 15)
        Me.lblOAut.Name = "lblOAut"
        Me.lblOAut.RightJustified = False
        Me.lblOAut.Size = New System.Drawing.Size(308, 14)
        Me.lblOAut.TabIndex = 142
        Me.lblOAut.Text = "Autorizados para download do XML do CT-e (Máximo 10)"
        Me.lblOAut.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOAut.ToPane = 0
        Me.lblOAut.WithEvents = False
        '
        'AGLCTeFrAutori
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lblOAut)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrAutori"
        Me.Size = New System.Drawing.Size(320, 329)
        Me.Title = "Autorizações"
        Me.WithEvents = True
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
