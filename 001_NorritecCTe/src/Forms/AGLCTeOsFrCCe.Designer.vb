Imports Norritec.CTe.Controllers

Namespace Forms
Partial Class AGLCTeOsFrCCe
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblOCCe As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl58 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt58 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter
        Me.lblOCCe = New B1.Forms.Adapters.StaticTextAdapter
        Me.lbl58 = New B1.Forms.Adapters.StaticTextAdapter
        Me.txt58 = New B1.Forms.Adapters.EditTextAdapter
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
        Me.btnCancel.Location = New System.Drawing.Point(89, 209)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 209)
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
        'lblOCCe
        '
        Me.lblOCCe.AffectsFormMode = True
        Me.lblOCCe.Caption = "Cartas de Correção"
        Me.lblOCCe.Description = ""
        Me.lblOCCe.DisplayDesc = False
        Me.lblOCCe.FontSize = -1
        Me.lblOCCe.FromPane = 0
        Me.lblOCCe.Image = CType(Nothing, System.Drawing.Image)
        Me.lblOCCe.LinkTo = ""
        Me.lblOCCe.Location = New System.Drawing.Point(10, 72)
        Me.lblOCCe.Name = "lblOCCe"
        Me.lblOCCe.RightJustified = False
        Me.lblOCCe.Size = New System.Drawing.Size(850, 14)
        Me.lblOCCe.TabIndex = 148
        Me.lblOCCe.Text = "Cartas de Correção"
        Me.lblOCCe.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOCCe.ToPane = 0
        Me.lblOCCe.WithEvents = False
        '
        'lbl58
        '
        Me.lbl58.AffectsFormMode = True
        Me.lbl58.Caption = "Observações Gerais"
        Me.lbl58.Description = ""
        Me.lbl58.DisplayDesc = False
        Me.lbl58.FontSize = -1
        Me.lbl58.FromPane = 0
        Me.lbl58.Image = CType(Nothing, System.Drawing.Image)
        Me.lbl58.LinkTo = "txt58"
        Me.lbl58.Location = New System.Drawing.Point(10, 15)
        Me.lbl58.Name = "lbl58"
        Me.lbl58.RightJustified = False
        Me.lbl58.Size = New System.Drawing.Size(198, 14)
        Me.lbl58.TabIndex = 150
        Me.lbl58.Text = "Observações Gerais"
        Me.lbl58.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl58.ToPane = 0
        Me.lbl58.WithEvents = False
        '
        'txt58
        '
        Me.txt58.Active = False
        Me.txt58.AffectsFormMode = True
        Me.txt58.BackColor = -1
        Me.txt58.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt58.DataSourceTableName = Nothing
        Me.txt58.DataSourceUID = Nothing
        Me.txt58.Description = ""
        Me.txt58.DisplayDesc = False
        Me.txt58.FontSize = -1
        Me.txt58.FromPane = 0
        Me.txt58.LenDataSource = 0
        Me.txt58.LinkTo = "lbl58"
        Me.txt58.Location = New System.Drawing.Point(214, 15)
        Me.txt58.Multiline = True
        Me.txt58.Name = "txt58"
        Me.txt58.QuebraAutomaticaLinha = True
        Me.txt58.RightJustified = False
        Me.txt58.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt58.ShowSearchIconOnGotFocus = False
        Me.txt58.Size = New System.Drawing.Size(636, 44)
        Me.txt58.String = ""
        Me.txt58.SuppressZeros = False
        Me.txt58.TabIndex = 149
        Me.txt58.TabOrder = 0
        Me.txt58.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt58.ToPane = 1
        Me.txt58.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txt58.Value = ""
        Me.txt58.WithEvents = False
        '
        'AGLCTeOsFrCCe
        '
        Me.BorderType = 4
        Me.Controls.Add(Me.lbl58)
        Me.Controls.Add(Me.txt58)
        Me.Controls.Add(Me.lblOCCe)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeOsFrCCe"
        Me.Size = New System.Drawing.Size(874, 244)
        Me.Title = "Observações e CC-e's"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
