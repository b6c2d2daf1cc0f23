Namespace Forms
Partial Class AGLCTeInfM
    Inherits B1.Forms.Adapters.FormAdapter

#Region " Windows Form Designer generated code "

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txt3 As B1.Forms.Adapters.ComboBoxAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt3 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.btnDel = New B1.Forms.Adapters.ButtonAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(90, 50)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 50)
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
        'lbl3
        '
        Me.lbl3.AffectsFormMode = True
        Me.lbl3.Caption = "Informações de manuseio"
        Me.lbl3.Description = ""
        Me.lbl3.DisplayDesc = False
        Me.lbl3.FontSize = -1
        Me.lbl3.FromPane = 0
        Me.lbl3.Image = Nothing
        Me.lbl3.LinkTo = "txt3"
        Me.lbl3.Location = New System.Drawing.Point(9, 18)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.RightJustified = False
        Me.lbl3.Size = New System.Drawing.Size(160, 14)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "Informações de manuseio"
        Me.lbl3.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl3.ToPane = 0
        Me.lbl3.WithEvents = False
        '
        'txt3
        '
        Me.txt3.Active = False
        Me.txt3.AffectsFormMode = True
        Me.txt3.BackColor = -1
        CType(Me.txt3, System.Windows.Forms.TextBoxBase).BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt3.DataSourceTableName = Nothing
        Me.txt3.DataSourceUID = Nothing
        Me.txt3.Description = ""
        Me.txt3.DisplayDesc = True
        Me.txt3.FontSize = -1
        Me.txt3.FromPane = 0
        Me.txt3.LenDataSource = 2
        Me.txt3.LinkTo = "lbl3"
        Me.txt3.Location = New System.Drawing.Point(184, 18)
        CType(Me.txt3, System.Windows.Forms.TextBox).Multiline = True
        Me.txt3.Name = "txt3"
        Me.txt3.RightJustified = False
        Me.txt3.Size = New System.Drawing.Size(288, 14)
        Me.txt3.TabIndex = 2
        Me.txt3.TabOrder = 2
        Me.txt3.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt3.ToPane = 1
        Me.txt3.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt3.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(402, 50)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 42
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'AGLCTeInfM
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt3)
        Me.LocationCenter = True
        Me.Name = "AGLCTeInfM"
        Me.Size = New System.Drawing.Size(499, 95)
        Me.Title = "Informações de manuseio"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
