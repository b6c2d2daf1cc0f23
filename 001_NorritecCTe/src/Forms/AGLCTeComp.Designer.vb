Imports B1.Forms.Adapters


Namespace Forms
Partial Class AGLCTeComp
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents btnUP As ButtonAdapter
    Friend WithEvents btnCancel As ButtonAdapter
    Friend WithEvents lbl260 As StaticTextAdapter
    Friend WithEvents txt260 As EditTextAdapter
    Friend WithEvents lbl261 As StaticTextAdapter
    Friend WithEvents txt261 As EditTextAdapter
    Friend WithEvents lbl262 As StaticTextAdapter
    Friend WithEvents btnDel As ButtonAdapter
    Friend WithEvents txt262 As EditTextAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New ButtonAdapter()
        Me.btnUP = New ButtonAdapter()
        Me.lbl262 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt262 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl260 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt260 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl261 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt261 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnDel = New ButtonAdapter()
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
        Me.btnCancel.Location = New System.Drawing.Point(91, 80)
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
        Me.btnUP.Location = New System.Drawing.Point(13, 80)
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
        'lbl262
        '
        Me.lbl262.AffectsFormMode = True
        Me.lbl262.Caption = "Número para ordenação"
        Me.lbl262.Description = ""
        Me.lbl262.DisplayDesc = False
        Me.lbl262.FontSize = -1
        Me.lbl262.FromPane = 0
        Me.lbl262.Image = Nothing
        Me.lbl262.LinkTo = "txt262"
        Me.lbl262.Location = New System.Drawing.Point(10, 10)
        Me.lbl262.Name = "lbl262"
        Me.lbl262.RightJustified = False
        Me.lbl262.Size = New System.Drawing.Size(160, 14)
        Me.lbl262.TabIndex = 2
        Me.lbl262.Text = "Número para ordenação"
        Me.lbl262.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl262.ToPane = 0
        Me.lbl262.WithEvents = False
        '
        'txt262
        '
        Me.txt262.Active = False
        Me.txt262.AffectsFormMode = True
        Me.txt262.BackColor = -1
        Me.txt262.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt262.DataSourceTableName = Nothing
        Me.txt262.DataSourceUID = Nothing
        Me.txt262.Description = ""
        Me.txt262.DisplayDesc = False
        Me.txt262.FontSize = -1
        Me.txt262.FromPane = 0
        Me.txt262.LenDataSource = 10
        Me.txt262.LinkTo = "lbl262"
        Me.txt262.Location = New System.Drawing.Point(185, 10)
        Me.txt262.Multiline = True
        Me.txt262.Name = "txt262"
        Me.txt262.QuebraAutomaticaLinha = False
        Me.txt262.RightJustified = False
        Me.txt262.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt262.ShowSearchIconOnGotFocus = False
        Me.txt262.Size = New System.Drawing.Size(127, 14)
        Me.txt262.String = ""
        Me.txt262.SuppressZeros = False
        Me.txt262.TabIndex = 2
        Me.txt262.TabOrder = 0
        Me.txt262.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt262.ToPane = 1
        Me.txt262.TypeDataSource = CType(0, SAPbouiCOM.BoDataType)
        Me.txt262.Value = ""
        Me.txt262.WithEvents = False
        '
        'lbl260
        '
        Me.lbl260.AffectsFormMode = True
        Me.lbl260.Caption = "Nome do componente"
        Me.lbl260.Description = ""
        Me.lbl260.DisplayDesc = False
        Me.lbl260.FontSize = -1
        Me.lbl260.FromPane = 0
        Me.lbl260.Image = Nothing
        Me.lbl260.LinkTo = "txt260"
        Me.lbl260.Location = New System.Drawing.Point(10, 30)
        Me.lbl260.Name = "lbl260"
        Me.lbl260.RightJustified = False
        Me.lbl260.Size = New System.Drawing.Size(160, 14)
        Me.lbl260.TabIndex = 0
        Me.lbl260.Text = "Nome do componente"
        Me.lbl260.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl260.ToPane = 0
        Me.lbl260.WithEvents = False
        '
        'txt260
        '
        Me.txt260.Active = False
        Me.txt260.AffectsFormMode = True
        Me.txt260.BackColor = -1
        Me.txt260.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt260.DataSourceTableName = Nothing
        Me.txt260.DataSourceUID = Nothing
        Me.txt260.Description = ""
        Me.txt260.DisplayDesc = False
        Me.txt260.FontSize = -1
        Me.txt260.FromPane = 0
        Me.txt260.LenDataSource = 15
        Me.txt260.LinkTo = "lbl260"
        Me.txt260.Location = New System.Drawing.Point(185, 30)
        Me.txt260.Multiline = True
        Me.txt260.Name = "txt260"
        Me.txt260.QuebraAutomaticaLinha = False
        Me.txt260.RightJustified = False
        Me.txt260.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt260.ShowSearchIconOnGotFocus = False
        Me.txt260.Size = New System.Drawing.Size(300, 14)
        Me.txt260.String = ""
        Me.txt260.SuppressZeros = False
        Me.txt260.TabIndex = 0
        Me.txt260.TabOrder = 1
        Me.txt260.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt260.ToPane = 1
        Me.txt260.TypeDataSource = CType(9, SAPbouiCOM.BoDataType)
        Me.txt260.Value = ""
        Me.txt260.WithEvents = False
        '
        'lbl261
        '
        Me.lbl261.AffectsFormMode = True
        Me.lbl261.Caption = "Valor do componente"
        Me.lbl261.Description = ""
        Me.lbl261.DisplayDesc = False
        Me.lbl261.FontSize = -1
        Me.lbl261.FromPane = 0
        Me.lbl261.Image = Nothing
        Me.lbl261.LinkTo = "txt261"
        Me.lbl261.Location = New System.Drawing.Point(10, 50)
        Me.lbl261.Name = "lbl261"
        Me.lbl261.RightJustified = False
        Me.lbl261.Size = New System.Drawing.Size(160, 14)
        Me.lbl261.TabIndex = 1
        Me.lbl261.Text = "Valor do componente"
        Me.lbl261.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl261.ToPane = 0
        Me.lbl261.WithEvents = False
        '
        'txt261
        '
        Me.txt261.Active = False
        Me.txt261.AffectsFormMode = True
        Me.txt261.BackColor = -1
        Me.txt261.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt261.DataSourceTableName = Nothing
        Me.txt261.DataSourceUID = Nothing
        Me.txt261.Description = ""
        Me.txt261.DisplayDesc = False
        Me.txt261.FontSize = -1
        Me.txt261.FromPane = 0
        Me.txt261.LenDataSource = 53
        Me.txt261.LinkTo = "lbl261"
        Me.txt261.Location = New System.Drawing.Point(185, 50)
        Me.txt261.Multiline = True
        Me.txt261.Name = "txt261"
        Me.txt261.QuebraAutomaticaLinha = False
        Me.txt261.RightJustified = False
        Me.txt261.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt261.ShowSearchIconOnGotFocus = False
        Me.txt261.Size = New System.Drawing.Size(127, 14)
        Me.txt261.String = ""
        Me.txt261.SuppressZeros = False
        Me.txt261.TabIndex = 1
        Me.txt261.TabOrder = 2
        Me.txt261.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.txt261.ToPane = 1
        Me.txt261.TypeDataSource = CType(6, SAPbouiCOM.BoDataType)
        Me.txt261.Value = ""
        Me.txt261.WithEvents = False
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
        Me.btnDel.Location = New System.Drawing.Point(415, 80)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.RightJustified = False
        Me.btnDel.Size = New System.Drawing.Size(70, 20)
        Me.btnDel.TabIndex = 40
        Me.btnDel.Text = "Remover"
        Me.btnDel.TextStyle = CType(0, SAPbouiCOM.BoTextStyle)
        Me.btnDel.ToPane = 0
        Me.btnDel.UseVisualStyleBackColor = True
        Me.btnDel.WithEvents = True
        '
        'AGLCTeComp
        '
        Me.BorderType = B1.Forms.Enums.BorderType.bt_Single
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnUP)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl262)
        Me.Controls.Add(Me.txt262)
        Me.Controls.Add(Me.lbl260)
        Me.Controls.Add(Me.txt260)
        Me.Controls.Add(Me.lbl261)
        Me.Controls.Add(Me.txt261)
        Me.LocationCenter = True
        Me.Name = "AGLCTeComp"
        Me.Size = New System.Drawing.Size(506, 116)
        Me.Title = "Componentes do valor prestação"
        Me.WithEvents = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
