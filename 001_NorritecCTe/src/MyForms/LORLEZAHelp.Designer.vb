Namespace MyForms
Partial Class LORLEZAHelp
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents txt1 As B1.Forms.Adapters.EditTextAdapter

    Private Sub InitializeComponent()
        btnUP = New B1.Forms.Adapters.ButtonAdapter()
        txt1 = New B1.Forms.Adapters.EditTextAdapter()
        SuspendLayout()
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
        btnUP.Location = New Point(13, 278)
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
        txt1.BorderStyle = BorderStyle.None
        txt1.DataSourceTableName = Nothing
        txt1.DataSourceUID = Nothing
        txt1.Description = ""
        txt1.DisplayDesc = False
        txt1.FontSize = -1
        txt1.FromPane = 0
        txt1.LenDataSource = 0
        txt1.LinkTo = "lbl1"
        txt1.Location = New Point(13, 14)
        txt1.Multiline = True
        txt1.Name = "txt1"
        txt1.QuebraAutomaticaLinha = True
        txt1.RightJustified = False
        txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_Vertical
        txt1.Size = New Size(689, 258)
        txt1.String = ""
        txt1.SuppressZeros = False
        txt1.TabIndex = 0
        txt1.TabOrder = 0
        txt1.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        txt1.ToPane = 1
        txt1.TypeDataSource = CType(8, SAPbouiCOM.BoDataType)
        txt1.Value = ""
        txt1.WithEvents = False
        ' 
        ' LORLEZAHelp
        ' 
        BorderType = 4
        Controls.Add(btnUP)
        Controls.Add(txt1)
        LocationCenter = True
        Name = "LORLEZAHelp"
        Size = New Size(727, 316)
        Title = "Identificação Pessoa Juridica"
        Me.WithEvents = True
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
End Namespace
