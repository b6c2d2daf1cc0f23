Namespace Forms
Partial Class AGLCTePercur
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents txt1 As B1.Forms.Adapters.EditTextAdapter

    Private Sub InitializeComponent()
        btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        btnUP = New B1.Forms.Adapters.ButtonAdapter()
        txt1 = New B1.Forms.Adapters.EditTextAdapter()
        btnDel = New B1.Forms.Adapters.ButtonAdapter()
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
        btnCancel.Location = New Point(89, 45)
        btnCancel.Name = "btnCancel"
        btnCancel.RightJustified = False
        btnCancel.Size = New Size(75, 20)
        btnCancel.TabIndex = 13
        btnCancel.Text = "Cancelar"
        btnCancel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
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
        btnUP.Location = New Point(13, 45)
        btnUP.Name = "btnUP"
        btnUP.RightJustified = False
        btnUP.Size = New Size(70, 20)
        btnUP.TabIndex = 37
        btnUP.Text = "OK"
        btnUP.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        btnUP.ToPane = 0
        btnUP.UseVisualStyleBackColor = True
        btnUP.WithEvents = True
        ' 
        ' txt1
        ' 
        txt1.Active = False
        txt1.AffectsFormMode = True
        txt1.BackColor = -1
        txt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        txt1.DataSourceTableName = Nothing
        txt1.DataSourceUID = Nothing
        txt1.Description = ""
        txt1.DisplayDesc = False
        txt1.FontSize = -1
        txt1.FromPane = 0
        txt1.LenDataSource = 15
        txt1.LinkTo = "lbl1"
        txt1.Location = New Point(13, 16)
        txt1.Multiline = True
        txt1.Name = "txt1"
        txt1.QuebraAutomaticaLinha = False
        txt1.RightJustified = False
        txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        txt1.ShowSearchIconOnGotFocus = False
        txt1.Size = New Size(317, 14)
        txt1.String = ""
        txt1.SuppressZeros = False
        txt1.TabIndex = 0
        txt1.TabOrder = 0
        txt1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txt1.ToPane = 1
        txt1.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        txt1.Value = ""
        txt1.WithEvents = False
        ' 
        ' btnDel
        ' 
        btnDel.AffectsFormMode = True
        btnDel.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        btnDel.Caption = "Remover"
        btnDel.ChooseFromListUID = ""
        btnDel.Description = ""
        btnDel.DisplayDesc = False
        btnDel.FontSize = -1
        btnDel.FromPane = 0
        btnDel.Image = ""
        btnDel.LinkTo = ""
        btnDel.Location = New Point(260, 45)
        btnDel.Name = "btnDel"
        btnDel.RightJustified = False
        btnDel.Size = New Size(70, 20)
        btnDel.TabIndex = 38
        btnDel.Text = "Remover"
        btnDel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        btnDel.ToPane = 0
        btnDel.UseVisualStyleBackColor = True
        btnDel.WithEvents = True
        ' 
        ' AGLCTePercur
        ' 
        BorderType = B1.Forms.FormBorderStyle.MaxSize
        Controls.Add(btnDel)
        Controls.Add(btnUP)
        Controls.Add(btnCancel)
        Controls.Add(txt1)
        LocationCenter = True
        Name = "AGLCTePercur"
        Size = New Size(355, 79)
        Title = "Sigla da Unidade da Federação do percurso do veículo"
        [WithEvents] = True
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
End Namespace
