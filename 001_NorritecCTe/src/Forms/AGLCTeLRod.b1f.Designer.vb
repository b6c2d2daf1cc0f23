Namespace Forms
Partial Public Class AGLCTeLRod
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt1 = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 39)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightJustified = False
        Me.btnCancel.Size = New System.Drawing.Size(75, 20)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancelar"
        Me.btnCancel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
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
        Me.btnUP.Location = New System.Drawing.Point(13, 39)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.RightJustified = False
        Me.btnUP.Size = New System.Drawing.Size(70, 20)
        Me.btnUP.TabIndex = 37
        Me.btnUP.Text = "OK"
        Me.btnUP.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnUP.ToPane = 0
        Me.btnUP.UseVisualStyleBackColor = True
        Me.btnUP.WithEvents = True
        '
        'lbl1
        '
        Me.lbl1.AffectsFormMode = True
        Me.lbl1.Caption = "Número do Lacre"
        Me.lbl1.Description = ""
        Me.lbl1.DisplayDesc = False
        Me.lbl1.FontSize = -1
        Me.lbl1.FromPane = 0
        Me.lbl1.Image = Nothing
        Me.lbl1.LinkTo = "txt1"
        Me.lbl1.Location = New System.Drawing.Point(10, 10)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.RightJustified = False
        Me.lbl1.Size = New System.Drawing.Size(160, 14)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Número do Lacre"
        Me.lbl1.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.lbl1.ToPane = 0
        Me.lbl1.WithEvents = False
        '
        'txt1
        '
        Me.txt1.Active = False
        Me.txt1.AffectsFormMode = True
        Me.txt1.BackColor = -1
        Me.txt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt1.DataSourceTableName = Nothing
        Me.txt1.DataSourceUID = Nothing
        Me.txt1.Description = ""
        Me.txt1.DisplayDesc = False
        Me.txt1.FontSize = -1
        Me.txt1.FromPane = 0
        Me.txt1.LenDataSource = 20
        Me.txt1.LinkTo = "lbl1"
        Me.txt1.Location = New System.Drawing.Point(185, 10)
        Me.txt1.Multiline = True
        Me.txt1.Name = "txt1"
        Me.txt1.QuebraAutomaticaLinha = False
        Me.txt1.RightJustified = False
        Me.txt1.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt1.Size = New System.Drawing.Size(300, 14)
        Me.txt1.String = ""
        Me.txt1.SuppressZeros = False
        Me.txt1.TabIndex = 0
        Me.txt1.TabOrder = 0
        Me.txt1.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.txt1.ToPane = 1
        Me.txt1.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt1.Value = ""
        Me.txt1.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(415, 39)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 43
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN_FONT
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'AGLCTeLRod
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt1)
        Me.LocationCenter = True
        Me.Name = "AGLCTeLRod"
        Me.Size = New System.Drawing.Size(507, 69)
        Me.Title = "Lacre para Modal Rodoviário"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt1 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnDel As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
