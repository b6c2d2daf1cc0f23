Namespace MyForms
Partial Class LORLEZACd
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents lblTitle As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter


    Private Sub InitializeComponent()
        btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        btnUP = New B1.Forms.Adapters.ButtonAdapter()
        lblTitle = New B1.Forms.Adapters.StaticTextAdapter()
        SuspendLayout()
        ' 
        ' btnCancel
        ' 
        btnCancel.AffectsFormMode = True
        btnCancel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnCancel.Caption = "Cancelar"
        btnCancel.ChooseFromListUID = ""
        btnCancel.Description = ""
        btnCancel.DisplayDesc = False
        btnCancel.FontSize = -1
        btnCancel.FromPane = 0
        btnCancel.Image = ""
        btnCancel.LinkTo = ""
        btnCancel.Location = New Point(92, 355)
        btnCancel.Name = "btnCancel"
        btnCancel.RightJustified = False
        btnCancel.Size = New Size(75, 20)
        btnCancel.TabIndex = 13
        btnCancel.Text = "Cancelar"
        btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        btnCancel.ToPane = 0
        btnCancel.UseVisualStyleBackColor = True
        btnCancel.WithEvents = True
        ' 
        ' btnUP
        ' 
        btnUP.AffectsFormMode = True
        btnUP.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnUP.Caption = "OK"
        btnUP.ChooseFromListUID = ""
        btnUP.Description = ""
        btnUP.DisplayDesc = False
        btnUP.FontSize = -1
        btnUP.FromPane = 0
        btnUP.Image = ""
        btnUP.LinkTo = ""
        btnUP.Location = New Point(16, 355)
        btnUP.Name = "btnUP"
        btnUP.RightJustified = False
        btnUP.Size = New Size(70, 20)
        btnUP.TabIndex = 37
        btnUP.Text = "OK"
        btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        btnUP.ToPane = 0
        btnUP.UseVisualStyleBackColor = True
        btnUP.WithEvents = True
        ' 
        ' lblTitle
        ' 
        lblTitle.AffectsFormMode = True
        lblTitle.Caption = ""
        lblTitle.Description = ""
        lblTitle.DisplayDesc = False
        lblTitle.FontSize = -1
        lblTitle.FromPane = 0
        lblTitle.Image = Nothing
        lblTitle.LinkTo = "txt3"
        lblTitle.Location = New Point(13, 13)
        lblTitle.Name = "lblTitle"
        lblTitle.RightJustified = False
        lblTitle.Size = New Size(664, 14)
        lblTitle.TabIndex = 38
        lblTitle.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        lblTitle.ToPane = 0
        lblTitle.WithEvents = False
        ' 
        ' LORLEZACd
        ' 
        Controls.Add(lblTitle)
        Controls.Add(btnUP)
        Controls.Add(btnCancel)
        LocationCenter = True
        Name = "LORLEZACd"
        Size = New Size(710, 399)
        Title = "Certificados Digitais"
        Me.WithEvents = True
        ResumeLayout(False)
    End Sub

End Class
End Namespace
