Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AGLCTeFrMRod
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblOCC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblORod As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl470 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt470 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblOCC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblORod = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl470 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt470 = New B1.Forms.Adapters.EditTextAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 221)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 221)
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
        'lblOCC
        '
        Me.lblOCC.AffectsFormMode = True
        Me.lblOCC.Caption = "Ordens de Coleta Associadas (no máximo 10)"
        Me.lblOCC.Description = ""
        Me.lblOCC.DisplayDesc = False
        Me.lblOCC.FontSize = -1
        Me.lblOCC.FromPane = 0
        Me.lblOCC.Image = Nothing
        Me.lblOCC.LinkTo = ""
        Me.lblOCC.Location = New System.Drawing.Point(10, 65)
        Me.lblOCC.Name = "lblOCC"
        Me.lblOCC.RightJustified = False
        Me.lblOCC.Size = New System.Drawing.Size(301, 14)
        Me.lblOCC.TabIndex = 155
        Me.lblOCC.Text = "Ordens de Coleta Associadas (no máximo 10)"
        Me.lblOCC.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOCC.ToPane = 0
        Me.lblOCC.WithEvents = False
        '
        'lblORod
        '
        Me.lblORod.AffectsFormMode = True
        Me.lblORod.Caption = "Informações do modal Rodoviário"
        Me.lblORod.Description = ""
        Me.lblORod.DisplayDesc = False
        Me.lblORod.FontSize = -1
        Me.lblORod.FromPane = 0
        Me.lblORod.Image = Nothing
        Me.lblORod.LinkTo = ""
        Me.lblORod.Location = New System.Drawing.Point(10, 15)
        Me.lblORod.Name = "lblORod"
        Me.lblORod.RightJustified = False
        Me.lblORod.Size = New System.Drawing.Size(341, 14)
        Me.lblORod.TabIndex = 154
        Me.lblORod.Text = "Informações do modal Rodoviário"
        Me.lblORod.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblORod.ToPane = 0
        Me.lblORod.WithEvents = False
        '
        'lbl470
        '
        Me.lbl470.AffectsFormMode = True
        Me.lbl470.Caption = "Registro Nacional de Transportadores Rodoviários de Carga"
        Me.lbl470.Description = ""
        Me.lbl470.DisplayDesc = False
        Me.lbl470.FontSize = -1
        Me.lbl470.FromPane = 0
        Me.lbl470.Image = Nothing
        Me.lbl470.LinkTo = "txt470"
        Me.lbl470.Location = New System.Drawing.Point(10, 37)
        Me.lbl470.Name = "lbl470"
        Me.lbl470.RightJustified = False
        Me.lbl470.Size = New System.Drawing.Size(304, 14)
        Me.lbl470.TabIndex = 152
        Me.lbl470.Text = "Registro Nacional de Transportadores Rodoviários de Carga"
        Me.lbl470.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl470.ToPane = 0
        Me.lbl470.WithEvents = False
        '
        'txt470
        '
        Me.txt470.Active = False
        Me.txt470.AffectsFormMode = True
        Me.txt470.BackColor = -1
        Me.txt470.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt470.DataSourceTableName = Nothing
        Me.txt470.DataSourceUID = Nothing
        Me.txt470.Description = "Permite a palavra ISENTO"
        Me.txt470.DisplayDesc = True
        Me.txt470.FontSize = -1
        Me.txt470.FromPane = 0
        Me.txt470.LenDataSource = 20
        Me.txt470.LinkTo = "lbl470"
        Me.txt470.Location = New System.Drawing.Point(320, 37)
        Me.txt470.Multiline = True
        Me.txt470.Name = "txt470"
        Me.txt470.QuebraAutomaticaLinha = False
        Me.txt470.RightJustified = False
        Me.txt470.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt470.ShowSearchIconOnGotFocus = False
        Me.txt470.Size = New System.Drawing.Size(148, 14)
        Me.txt470.String = ""
        Me.txt470.SuppressZeros = False
        Me.txt470.TabIndex = 153
        Me.txt470.TabOrder = CType(0, Short)
        Me.txt470.TextStyle = SAPbouiCOM.BoTextStyle.ts_PLAIN
        Me.txt470.ToPane = CType(1, Decimal)
        Me.txt470.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt470.Value = ""
        Me.txt470.WithEvents = False
        '
        'AGLCTeFrMRod
        '
        Me.BorderType = CType(4, SAPbouiCOM.BoFormBorderStyle)
        Me.Controls.Add(Me.lblOCC)
        Me.Controls.Add(Me.lblORod)
        Me.Controls.Add(Me.lbl470)
        Me.Controls.Add(Me.txt470)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.LocationCenter = True
        Me.Name = "AGLCTeFrMRod"
        Me.Size = New System.Drawing.Size(492, 256)
        Me.Title = "Modal Rodoviário"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
