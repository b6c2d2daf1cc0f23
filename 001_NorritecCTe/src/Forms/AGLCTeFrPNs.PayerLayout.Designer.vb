Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits B1.Forms.Adapters.FormAdapter

    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.fldPN = New B1.Forms.Adapters.FolderAdapter()
        Me.tabPNTo = New System.Windows.Forms.TabPage()
        Me.btnLTom = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnEndTom = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblIEToma = New B1.Forms.Adapters.StaticTextAdapter()
        Me.ddlIEToma = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblPNT = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPNT = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblObsTom = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnMET = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl43 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt43 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl44 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt44 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl45 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt45 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl46 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt46 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl47 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt47 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl48 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt48 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl49 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt49 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl50 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt50 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl51 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt51 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl52 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt52 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl36 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt36 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl37 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt37 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl38 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt38 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl39 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt39 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl40 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt40 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl41 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt41 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl42 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt42 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl33 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt33 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.tabPNRe = New System.Windows.Forms.TabPage()
        Me.btnLRem = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnEndRem = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblPNR = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPNR = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnMRem = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblSRem = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtSRem = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl80 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt80 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl81 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt81 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl82 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt82 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl83 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt83 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl84 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt84 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl85 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt85 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl86 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt86 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl87 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt87 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl88 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt88 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl89 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt89 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl90 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt90 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl91 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt91 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl92 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt92 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl93 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt93 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl94 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt94 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl95 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt95 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl96 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt96 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabPNEx = New System.Windows.Forms.TabPage()
        Me.btnLExp = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnEndExp = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblPNE = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPNE = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnMEXP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl126 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt126 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl127 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt127 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl128 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt128 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl129 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt129 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl130 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt130 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl140 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt140 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl141 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt141 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl142 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt142 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl143 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt143 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl144 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt144 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl120 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt120 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl121 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt121 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl122 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt122 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl123 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt123 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl124 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt124 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl125 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt125 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblExp = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtExp = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.tabRR = New System.Windows.Forms.TabPage()
        Me.btnLRec = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnEndRec = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl150 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt150 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl151 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt151 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl152 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt152 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl153 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt153 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl154 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt154 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl155 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt155 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl156 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt156 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl157 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt157 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl158 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt158 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl159 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt159 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl160 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt160 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl161 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt161 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl162 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt162 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl163 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt163 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl164 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt164 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl165 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt165 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl166 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt166 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnMRec = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblRec = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtRec = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.tabPNDe = New System.Windows.Forms.TabPage()
        Me.btnLDes = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnEndDes = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnMDes = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl178 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt178 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl179 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt179 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl180 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt180 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl181 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt181 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl182 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt182 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl183 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt183 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl184 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt184 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl185 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt185 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl186 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt186 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl177 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt177 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblDes = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtDes = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl170 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt170 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl171 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt171 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl172 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt172 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl173 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt173 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl174 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt174 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl175 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt175 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl176 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt176 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl187 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt187 = New B1.Forms.Adapters.EditTextAdapter()
        Me.fldPN.SuspendLayout()
        Me.tabPNTo.SuspendLayout()
        Me.tabPNRe.SuspendLayout()
        Me.tabPNEx.SuspendLayout()
        Me.tabRR.SuspendLayout()
        Me.tabPNDe.SuspendLayout()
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
        Me.btnCancel.Location = New System.Drawing.Point(88, 271)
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
        Me.btnUP.Location = New System.Drawing.Point(12, 271)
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
        'fldPN
        '
        Me.fldPN.Controls.Add(Me.tabPNTo)
        Me.fldPN.Controls.Add(Me.tabPNRe)
        Me.fldPN.Controls.Add(Me.tabPNEx)
        Me.fldPN.Controls.Add(Me.tabRR)
        Me.fldPN.Controls.Add(Me.tabPNDe)
        Me.fldPN.ItemSize = New System.Drawing.Size(62, 18)
        Me.fldPN.Location = New System.Drawing.Point(10, 15)
        Me.fldPN.Name = "fldPN"
        Me.fldPN.SelectedIndex = 0
        Me.fldPN.SelectedTabName = Nothing
        Me.fldPN.Size = New System.Drawing.Size(856, 250)
        Me.fldPN.TabIndex = 38
        '
        'tabPNTo
        '
        Me.tabPNTo.Controls.Add(Me.btnLTom)
        Me.tabPNTo.Controls.Add(Me.btnEndTom)
        Me.tabPNTo.Controls.Add(Me.lblIEToma)
        Me.tabPNTo.Controls.Add(Me.ddlIEToma)
        Me.tabPNTo.Controls.Add(Me.lblPNT)
        Me.tabPNTo.Controls.Add(Me.txtPNT)
        Me.tabPNTo.Controls.Add(Me.lblObsTom)
        Me.tabPNTo.Controls.Add(Me.btnMET)
        Me.tabPNTo.Controls.Add(Me.lbl43)
        Me.tabPNTo.Controls.Add(Me.txt43)
        Me.tabPNTo.Controls.Add(Me.lbl44)
        Me.tabPNTo.Controls.Add(Me.txt44)
        Me.tabPNTo.Controls.Add(Me.lbl45)
        Me.tabPNTo.Controls.Add(Me.txt45)
        Me.tabPNTo.Controls.Add(Me.lbl46)
        Me.tabPNTo.Controls.Add(Me.txt46)
        Me.tabPNTo.Controls.Add(Me.lbl47)
        Me.tabPNTo.Controls.Add(Me.txt47)
        Me.tabPNTo.Controls.Add(Me.lbl48)
        Me.tabPNTo.Controls.Add(Me.txt48)
        Me.tabPNTo.Controls.Add(Me.lbl49)
        Me.tabPNTo.Controls.Add(Me.txt49)
        Me.tabPNTo.Controls.Add(Me.lbl50)
        Me.tabPNTo.Controls.Add(Me.txt50)
        Me.tabPNTo.Controls.Add(Me.lbl51)
        Me.tabPNTo.Controls.Add(Me.txt51)
        Me.tabPNTo.Controls.Add(Me.lbl52)
        Me.tabPNTo.Controls.Add(Me.txt52)
        Me.tabPNTo.Controls.Add(Me.lbl36)
        Me.tabPNTo.Controls.Add(Me.txt36)
        Me.tabPNTo.Controls.Add(Me.lbl37)
        Me.tabPNTo.Controls.Add(Me.txt37)
        Me.tabPNTo.Controls.Add(Me.lbl38)
        Me.tabPNTo.Controls.Add(Me.txt38)
        Me.tabPNTo.Controls.Add(Me.lbl39)
        Me.tabPNTo.Controls.Add(Me.txt39)
        Me.tabPNTo.Controls.Add(Me.lbl40)
        Me.tabPNTo.Controls.Add(Me.txt40)
        Me.tabPNTo.Controls.Add(Me.lbl41)
        Me.tabPNTo.Controls.Add(Me.txt41)
        Me.tabPNTo.Controls.Add(Me.lbl42)
        Me.tabPNTo.Controls.Add(Me.txt42)
        Me.tabPNTo.Controls.Add(Me.lbl33)
        Me.tabPNTo.Controls.Add(Me.txt33)
        Me.tabPNTo.Location = New System.Drawing.Point(4, 22)
        Me.tabPNTo.Name = "tabPNTo"
        Me.tabPNTo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPNTo.Size = New System.Drawing.Size(848, 224)
        Me.tabPNTo.TabIndex = 0
        Me.tabPNTo.Text = "Tomador"
        Me.tabPNTo.UseVisualStyleBackColor = True
        '
        'btnLTom
        '
        Me.btnLTom.AffectsFormMode = True
        Me.btnLTom.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnLTom.Caption = "Seleciona endereço PN"
        Me.btnLTom.ChooseFromListUID = ""
        Me.btnLTom.Description = ""
        Me.btnLTom.DisplayDesc = False
        Me.btnLTom.FontSize = -1
        Me.btnLTom.FromPane = 0
        Me.btnLTom.Image = ""
        Me.btnLTom.LinkTo = ""
        Me.btnLTom.Location = New System.Drawing.Point(591, 33)
        Me.btnLTom.Name = "btnLTom"
        Me.btnLTom.RightJustified = False
        Me.btnLTom.Size = New System.Drawing.Size(133, 16)
        Me.btnLTom.TabIndex = 184
        Me.btnLTom.Text = "Seleciona endereço PN"
        Me.btnLTom.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnLTom.ToPane = 0
        Me.btnLTom.UseVisualStyleBackColor = True
        Me.btnLTom.WithEvents = True
        '
        'btnEndTom
        '
        Me.btnEndTom.AffectsFormMode = True
        Me.btnEndTom.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEndTom.Caption = "Copiar PN e Endereço da NF"
        Me.btnEndTom.ChooseFromListUID = ""
        Me.btnEndTom.Description = ""
        Me.btnEndTom.DisplayDesc = False
        Me.btnEndTom.FontSize = -1
        Me.btnEndTom.FromPane = 0
        Me.btnEndTom.Image = ""
        Me.btnEndTom.LinkTo = ""
        Me.btnEndTom.Location = New System.Drawing.Point(298, 53)
        Me.btnEndTom.Name = "btnEndTom"
        Me.btnEndTom.RightJustified = False
        Me.btnEndTom.Size = New System.Drawing.Size(155, 16)
        Me.btnEndTom.TabIndex = 153
        Me.btnEndTom.Text = "Copiar PN e Endereço da NF"
        Me.btnEndTom.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnEndTom.ToPane = 0
        Me.btnEndTom.UseVisualStyleBackColor = True
        Me.btnEndTom.WithEvents = True
        '
        'lblIEToma
        '
        Me.lblIEToma.AffectsFormMode = True
        Me.lblIEToma.Caption = "Indicador papel tomador"
        Me.lblIEToma.Description = ""
        Me.lblIEToma.DisplayDesc = False
        Me.lblIEToma.FontSize = -1
        Me.lblIEToma.FromPane = 0
        Me.lblIEToma.Image = Nothing
        Me.lblIEToma.LinkTo = "ddlIEToma"
        Me.lblIEToma.Location = New System.Drawing.Point(461, 8)
        Me.lblIEToma.Name = "lblIEToma"
        Me.lblIEToma.RightJustified = False
        Me.lblIEToma.Size = New System.Drawing.Size(121, 14)
        Me.lblIEToma.TabIndex = 152
        Me.lblIEToma.Text = "Indicador papel tomador"
        Me.lblIEToma.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lblIEToma.ToPane = 0
        Me.lblIEToma.WithEvents = False
        '
        'ddlIEToma
        '
        Me.ddlIEToma.Active = False
        Me.ddlIEToma.AffectsFormMode = True
        Me.ddlIEToma.BackColor = -1
        Me.ddlIEToma.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ddlIEToma.DataSourceTableName = Nothing
        Me.ddlIEToma.DataSourceUID = Nothing
        Me.ddlIEToma.Description = ""
        Me.ddlIEToma.DisplayDesc = True
        Me.ddlIEToma.FontSize = -1
        Me.ddlIEToma.FromPane = 0
        Me.ddlIEToma.LenDataSource = 1
        Me.ddlIEToma.LinkTo = "lblIEToma"
        Me.ddlIEToma.Location = New System.Drawing.Point(591, 8)
        Me.ddlIEToma.Multiline = True
        Me.ddlIEToma.Name = "ddlIEToma"
        Me.ddlIEToma.RightJustified = False
        Me.ddlIEToma.ShowSearchIconOnGotFocus = False
        Me.ddlIEToma.Size = New System.Drawing.Size(169, 14)
        Me.ddlIEToma.TabIndex = 151
        Me.ddlIEToma.TabOrder = 9
        Me.ddlIEToma.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.ddlIEToma.ToPane = 1
        Me.ddlIEToma.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.ddlIEToma.WithEvents = False
        '
        'lblPNT
        '
        Me.lblPNT.AffectsFormMode = True
        Me.lblPNT.Caption = "Parceiro de negócio"
        Me.lblPNT.Description = ""
        Me.lblPNT.DisplayDesc = False
        Me.lblPNT.FontSize = -1
        Me.lblPNT.FromPane = 0
        Me.lblPNT.Image = Nothing
        Me.lblPNT.LinkTo = "txtPNT"
        Me.lblPNT.Location = New System.Drawing.Point(6, 55)
        Me.lblPNT.Name = "lblPNT"
        Me.lblPNT.RightJustified = False
        Me.lblPNT.Size = New System.Drawing.Size(143, 14)
        Me.lblPNT.TabIndex = 150
        Me.lblPNT.Text = "Parceiro de negócio"
        Me.lblPNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblPNT.ToPane = 0
        Me.lblPNT.WithEvents = False
        '
        'txtPNT
        '
        Me.txtPNT.Active = False
        Me.txtPNT.AffectsFormMode = True
        Me.txtPNT.BackColor = -1
        Me.txtPNT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPNT.DataSourceTableName = Nothing
        Me.txtPNT.DataSourceUID = Nothing
        Me.txtPNT.Description = ""
        Me.txtPNT.DisplayDesc = False
        Me.txtPNT.FontSize = -1
        Me.txtPNT.FromPane = 0
        Me.txtPNT.LenDataSource = 30
        Me.txtPNT.LinkTo = "lblPNT"
        Me.txtPNT.Location = New System.Drawing.Point(155, 55)
        Me.txtPNT.Multiline = True
        Me.txtPNT.Name = "txtPNT"
        Me.txtPNT.QuebraAutomaticaLinha = False
        Me.txtPNT.RightJustified = False
        Me.txtPNT.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtPNT.ShowSearchIconOnGotFocus = False
        Me.txtPNT.Size = New System.Drawing.Size(137, 14)
        Me.txtPNT.String = ""
        Me.txtPNT.SuppressZeros = False
        Me.txtPNT.TabIndex = 149
        Me.txtPNT.TabOrder = 1
        Me.txtPNT.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtPNT.ToPane = 1
        Me.txtPNT.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtPNT.Value = ""
        Me.txtPNT.WithEvents = False
        '
        'lblObsTom
        '
        Me.lblObsTom.AffectsFormMode = True
        Me.lblObsTom.Caption = "Informações do tomador (Preencher somente quando tomador do serviço = Outros)"
        Me.lblObsTom.Description = ""
        Me.lblObsTom.DisplayDesc = False
        Me.lblObsTom.FontSize = -1
        Me.lblObsTom.FromPane = 0
        Me.lblObsTom.Image = Nothing
        Me.lblObsTom.LinkTo = ""
        Me.lblObsTom.Location = New System.Drawing.Point(6, 32)
        Me.lblObsTom.Name = "lblObsTom"
        Me.lblObsTom.RightJustified = False
        Me.lblObsTom.Size = New System.Drawing.Size(566, 14)
        Me.lblObsTom.TabIndex = 148
        Me.lblObsTom.Text = "Informações do tomador (Preencher somente quando tomador do serviço = Outros)"
        Me.lblObsTom.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblObsTom.ToPane = 0
        Me.lblObsTom.WithEvents = False
        '
        'btnMET
        '
        Me.btnMET.AffectsFormMode = True
        Me.btnMET.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnMET.Caption = "?"
        Me.btnMET.ChooseFromListUID = ""
        Me.btnMET.Description = ""
        Me.btnMET.DisplayDesc = False
        Me.btnMET.FontSize = -1
        Me.btnMET.FromPane = 0
        Me.btnMET.Image = ""
        Me.btnMET.LinkTo = ""
        Me.btnMET.Location = New System.Drawing.Point(806, 133)
        Me.btnMET.Name = "btnMET"
        Me.btnMET.RightJustified = False
        Me.btnMET.Size = New System.Drawing.Size(26, 16)
        Me.btnMET.TabIndex = 147
        Me.btnMET.Text = "?"
        Me.btnMET.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnMET.ToPane = 0
        Me.btnMET.UseVisualStyleBackColor = True
        Me.btnMET.WithEvents = True
        '
        'lbl43
        '
        Me.lbl43.AffectsFormMode = True
        Me.lbl43.Caption = "Logradouro"
        Me.lbl43.Description = ""
        Me.lbl43.DisplayDesc = False
        Me.lbl43.FontSize = -1
        Me.lbl43.FromPane = 0
        Me.lbl43.Image = Nothing
        Me.lbl43.LinkTo = "txt43"
        Me.lbl43.Location = New System.Drawing.Point(461, 55)
        Me.lbl43.Name = "lbl43"
        Me.lbl43.RightJustified = False
        Me.lbl43.Size = New System.Drawing.Size(124, 14)
        Me.lbl43.TabIndex = 128
        Me.lbl43.Text = "Logradouro"
        Me.lbl43.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl43.ToPane = 0
        Me.lbl43.WithEvents = False
        '
        'txt43
        '
        Me.txt43.Active = False
        Me.txt43.AffectsFormMode = True
        Me.txt43.BackColor = -1
        Me.txt43.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt43.DataSourceTableName = Nothing
        Me.txt43.DataSourceUID = Nothing
        Me.txt43.Description = ""
        Me.txt43.DisplayDesc = False
        Me.txt43.FontSize = -1
        Me.txt43.FromPane = 0
        Me.txt43.LenDataSource = 254
        Me.txt43.LinkTo = "lbl43"
        Me.txt43.Location = New System.Drawing.Point(591, 55)
        Me.txt43.Multiline = True
        Me.txt43.Name = "txt43"
        Me.txt43.QuebraAutomaticaLinha = False
        Me.txt43.RightJustified = False
        Me.txt43.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt43.ShowSearchIconOnGotFocus = False
        Me.txt43.Size = New System.Drawing.Size(241, 14)
        Me.txt43.String = ""
        Me.txt43.SuppressZeros = False
        Me.txt43.TabIndex = 127
        Me.txt43.TabOrder = 9
        Me.txt43.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt43.ToPane = 1
        Me.txt43.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt43.Value = ""
        Me.txt43.WithEvents = False
        '
        'lbl44
        '
        Me.lbl44.AffectsFormMode = True
        Me.lbl44.Caption = "Número"
        Me.lbl44.Description = ""
        Me.lbl44.DisplayDesc = False
        Me.lbl44.FontSize = -1
        Me.lbl44.FromPane = 0
        Me.lbl44.Image = Nothing
        Me.lbl44.LinkTo = "txt44"
        Me.lbl44.Location = New System.Drawing.Point(461, 75)
        Me.lbl44.Name = "lbl44"
        Me.lbl44.RightJustified = False
        Me.lbl44.Size = New System.Drawing.Size(124, 14)
        Me.lbl44.TabIndex = 130
        Me.lbl44.Text = "Número"
        Me.lbl44.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl44.ToPane = 0
        Me.lbl44.WithEvents = False
        '
        'txt44
        '
        Me.txt44.Active = False
        Me.txt44.AffectsFormMode = True
        Me.txt44.BackColor = -1
        Me.txt44.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt44.DataSourceTableName = Nothing
        Me.txt44.DataSourceUID = Nothing
        Me.txt44.Description = ""
        Me.txt44.DisplayDesc = False
        Me.txt44.FontSize = -1
        Me.txt44.FromPane = 0
        Me.txt44.LenDataSource = 60
        Me.txt44.LinkTo = "lbl44"
        Me.txt44.Location = New System.Drawing.Point(591, 75)
        Me.txt44.Multiline = True
        Me.txt44.Name = "txt44"
        Me.txt44.QuebraAutomaticaLinha = False
        Me.txt44.RightJustified = False
        Me.txt44.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt44.ShowSearchIconOnGotFocus = False
        Me.txt44.Size = New System.Drawing.Size(60, 14)
        Me.txt44.String = ""
        Me.txt44.SuppressZeros = False
        Me.txt44.TabIndex = 129
        Me.txt44.TabOrder = 10
        Me.txt44.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt44.ToPane = 1
        Me.txt44.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt44.Value = ""
        Me.txt44.WithEvents = False
        '
        'lbl45
        '
        Me.lbl45.AffectsFormMode = True
        Me.lbl45.Caption = "Complemento"
        Me.lbl45.Description = ""
        Me.lbl45.DisplayDesc = False
        Me.lbl45.FontSize = -1
        Me.lbl45.FromPane = 0
        Me.lbl45.Image = Nothing
        Me.lbl45.LinkTo = "txt45"
        Me.lbl45.Location = New System.Drawing.Point(461, 95)
        Me.lbl45.Name = "lbl45"
        Me.lbl45.RightJustified = False
        Me.lbl45.Size = New System.Drawing.Size(124, 14)
        Me.lbl45.TabIndex = 132
        Me.lbl45.Text = "Complemento"
        Me.lbl45.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl45.ToPane = 0
        Me.lbl45.WithEvents = False
        '
        'txt45
        '
        Me.txt45.Active = False
        Me.txt45.AffectsFormMode = True
        Me.txt45.BackColor = -1
        Me.txt45.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt45.DataSourceTableName = Nothing
        Me.txt45.DataSourceUID = Nothing
        Me.txt45.Description = ""
        Me.txt45.DisplayDesc = False
        Me.txt45.FontSize = -1
        Me.txt45.FromPane = 0
        Me.txt45.LenDataSource = 60
        Me.txt45.LinkTo = "lbl45"
        Me.txt45.Location = New System.Drawing.Point(591, 95)
        Me.txt45.Multiline = True
        Me.txt45.Name = "txt45"
        Me.txt45.QuebraAutomaticaLinha = False
        Me.txt45.RightJustified = False
        Me.txt45.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt45.ShowSearchIconOnGotFocus = False
        Me.txt45.Size = New System.Drawing.Size(137, 14)
        Me.txt45.String = ""
        Me.txt45.SuppressZeros = False
        Me.txt45.TabIndex = 131
        Me.txt45.TabOrder = 11
        Me.txt45.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt45.ToPane = 1
        Me.txt45.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt45.Value = ""
        Me.txt45.WithEvents = False
        '
        'lbl46
        '
        Me.lbl46.AffectsFormMode = True
        Me.lbl46.Caption = "Bairro"
        Me.lbl46.Description = ""
        Me.lbl46.DisplayDesc = False
        Me.lbl46.FontSize = -1
        Me.lbl46.FromPane = 0
        Me.lbl46.Image = Nothing
        Me.lbl46.LinkTo = "txt46"
        Me.lbl46.Location = New System.Drawing.Point(461, 115)
        Me.lbl46.Name = "lbl46"
        Me.lbl46.RightJustified = False
        Me.lbl46.Size = New System.Drawing.Size(124, 14)
        Me.lbl46.TabIndex = 134
        Me.lbl46.Text = "Bairro"
        Me.lbl46.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl46.ToPane = 0
        Me.lbl46.WithEvents = False
        '
        'txt46
        '
        Me.txt46.Active = False
        Me.txt46.AffectsFormMode = True
        Me.txt46.BackColor = -1
        Me.txt46.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt46.DataSourceTableName = Nothing
        Me.txt46.DataSourceUID = Nothing
        Me.txt46.Description = ""
        Me.txt46.DisplayDesc = False
        Me.txt46.FontSize = -1
        Me.txt46.FromPane = 0
        Me.txt46.LenDataSource = 60
        Me.txt46.LinkTo = "lbl46"
        Me.txt46.Location = New System.Drawing.Point(591, 115)
        Me.txt46.Multiline = True
        Me.txt46.Name = "txt46"
        Me.txt46.QuebraAutomaticaLinha = False
        Me.txt46.RightJustified = False
        Me.txt46.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt46.ShowSearchIconOnGotFocus = False
        Me.txt46.Size = New System.Drawing.Size(241, 14)
        Me.txt46.String = ""
        Me.txt46.SuppressZeros = False
        Me.txt46.TabIndex = 133
        Me.txt46.TabOrder = 12
        Me.txt46.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt46.ToPane = 1
        Me.txt46.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt46.Value = ""
        Me.txt46.WithEvents = False
        '
        'lbl47
        '
        Me.lbl47.AffectsFormMode = True
        Me.lbl47.Caption = "Município (IBGE)"
        Me.lbl47.Description = ""
        Me.lbl47.DisplayDesc = False
        Me.lbl47.FontSize = -1
        Me.lbl47.FromPane = 0
        Me.lbl47.Image = Nothing
        Me.lbl47.LinkTo = "txt47"
        Me.lbl47.Location = New System.Drawing.Point(651, 135)
        Me.lbl47.Name = "lbl47"
        Me.lbl47.RightJustified = False
        Me.lbl47.Size = New System.Drawing.Size(88, 14)
        Me.lbl47.TabIndex = 136
        Me.lbl47.Text = "Município (IBGE)"
        Me.lbl47.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl47.ToPane = 0
        Me.lbl47.WithEvents = False
        '
        'txt47
        '
        Me.txt47.Active = False
        Me.txt47.AffectsFormMode = True
        Me.txt47.BackColor = -1
        Me.txt47.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt47.DataSourceTableName = Nothing
        Me.txt47.DataSourceUID = Nothing
        Me.txt47.Description = ""
        Me.txt47.DisplayDesc = False
        Me.txt47.Enabled = False
        Me.txt47.FontSize = -1
        Me.txt47.FromPane = 0
        Me.txt47.LenDataSource = 7
        Me.txt47.LinkTo = "lbl47"
        Me.txt47.Location = New System.Drawing.Point(745, 135)
        Me.txt47.Multiline = True
        Me.txt47.Name = "txt47"
        Me.txt47.QuebraAutomaticaLinha = False
        Me.txt47.RightJustified = False
        Me.txt47.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt47.ShowSearchIconOnGotFocus = False
        Me.txt47.Size = New System.Drawing.Size(55, 14)
        Me.txt47.String = ""
        Me.txt47.SuppressZeros = False
        Me.txt47.TabIndex = 135
        Me.txt47.TabOrder = 14
        Me.txt47.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt47.ToPane = 1
        Me.txt47.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt47.Value = ""
        Me.txt47.WithEvents = False
        '
        'lbl48
        '
        Me.lbl48.AffectsFormMode = True
        Me.lbl48.Caption = "Nome do município"
        Me.lbl48.Description = ""
        Me.lbl48.DisplayDesc = False
        Me.lbl48.FontSize = -1
        Me.lbl48.FromPane = 0
        Me.lbl48.Image = Nothing
        Me.lbl48.LinkTo = "txt48"
        Me.lbl48.Location = New System.Drawing.Point(461, 155)
        Me.lbl48.Name = "lbl48"
        Me.lbl48.RightJustified = False
        Me.lbl48.Size = New System.Drawing.Size(124, 14)
        Me.lbl48.TabIndex = 138
        Me.lbl48.Text = "Nome do município"
        Me.lbl48.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl48.ToPane = 0
        Me.lbl48.WithEvents = False
        '
        'txt48
        '
        Me.txt48.Active = False
        Me.txt48.AffectsFormMode = True
        Me.txt48.BackColor = -1
        Me.txt48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt48.DataSourceTableName = Nothing
        Me.txt48.DataSourceUID = Nothing
        Me.txt48.Description = ""
        Me.txt48.DisplayDesc = False
        Me.txt48.Enabled = False
        Me.txt48.FontSize = -1
        Me.txt48.FromPane = 0
        Me.txt48.LenDataSource = 60
        Me.txt48.LinkTo = "lbl48"
        Me.txt48.Location = New System.Drawing.Point(591, 155)
        Me.txt48.Multiline = True
        Me.txt48.Name = "txt48"
        Me.txt48.QuebraAutomaticaLinha = False
        Me.txt48.RightJustified = False
        Me.txt48.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt48.ShowSearchIconOnGotFocus = False
        Me.txt48.Size = New System.Drawing.Size(241, 14)
        Me.txt48.String = ""
        Me.txt48.SuppressZeros = False
        Me.txt48.TabIndex = 137
        Me.txt48.TabOrder = 15
        Me.txt48.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt48.ToPane = 1
        Me.txt48.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt48.Value = ""
        Me.txt48.WithEvents = False
        '
        'lbl49
        '
        Me.lbl49.AffectsFormMode = True
        Me.lbl49.Caption = "CEP"
        Me.lbl49.Description = ""
        Me.lbl49.DisplayDesc = False
        Me.lbl49.FontSize = -1
        Me.lbl49.FromPane = 0
        Me.lbl49.Image = Nothing
        Me.lbl49.LinkTo = "txt49"
        Me.lbl49.Location = New System.Drawing.Point(461, 135)
        Me.lbl49.Name = "lbl49"
        Me.lbl49.RightJustified = False
        Me.lbl49.Size = New System.Drawing.Size(124, 14)
        Me.lbl49.TabIndex = 140
        Me.lbl49.Text = "CEP"
        Me.lbl49.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl49.ToPane = 0
        Me.lbl49.WithEvents = False
        '
        'txt49
        '
        Me.txt49.Active = False
        Me.txt49.AffectsFormMode = True
        Me.txt49.BackColor = -1
        Me.txt49.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt49.DataSourceTableName = Nothing
        Me.txt49.DataSourceUID = Nothing
        Me.txt49.Description = ""
        Me.txt49.DisplayDesc = False
        Me.txt49.FontSize = -1
        Me.txt49.FromPane = 0
        Me.txt49.LenDataSource = 8
        Me.txt49.LinkTo = "lbl49"
        Me.txt49.Location = New System.Drawing.Point(591, 135)
        Me.txt49.Multiline = True
        Me.txt49.Name = "txt49"
        Me.txt49.QuebraAutomaticaLinha = False
        Me.txt49.RightJustified = False
        Me.txt49.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt49.ShowSearchIconOnGotFocus = False
        Me.txt49.Size = New System.Drawing.Size(55, 14)
        Me.txt49.String = ""
        Me.txt49.SuppressZeros = False
        Me.txt49.TabIndex = 139
        Me.txt49.TabOrder = 13
        Me.txt49.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt49.ToPane = 1
        Me.txt49.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt49.Value = ""
        Me.txt49.WithEvents = False
        '
        'lbl50
        '
        Me.lbl50.AffectsFormMode = True
        Me.lbl50.Caption = "UF"
        Me.lbl50.Description = ""
        Me.lbl50.DisplayDesc = False
        Me.lbl50.FontSize = -1
        Me.lbl50.FromPane = 0
        Me.lbl50.Image = Nothing
        Me.lbl50.LinkTo = "txt50"
        Me.lbl50.Location = New System.Drawing.Point(461, 175)
        Me.lbl50.Name = "lbl50"
        Me.lbl50.RightJustified = False
        Me.lbl50.Size = New System.Drawing.Size(124, 14)
        Me.lbl50.TabIndex = 142
        Me.lbl50.Text = "UF"
        Me.lbl50.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl50.ToPane = 0
        Me.lbl50.WithEvents = False
        '
        'txt50
        '
        Me.txt50.Active = False
        Me.txt50.AffectsFormMode = True
        Me.txt50.BackColor = -1
        Me.txt50.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt50.DataSourceTableName = Nothing
        Me.txt50.DataSourceUID = Nothing
        Me.txt50.Description = ""
        Me.txt50.DisplayDesc = False
        Me.txt50.Enabled = False
        Me.txt50.FontSize = -1
        Me.txt50.FromPane = 0
        Me.txt50.LenDataSource = 2
        Me.txt50.LinkTo = "lbl50"
        Me.txt50.Location = New System.Drawing.Point(591, 175)
        Me.txt50.Multiline = True
        Me.txt50.Name = "txt50"
        Me.txt50.QuebraAutomaticaLinha = False
        Me.txt50.RightJustified = False
        Me.txt50.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt50.ShowSearchIconOnGotFocus = False
        Me.txt50.Size = New System.Drawing.Size(50, 14)
        Me.txt50.String = ""
        Me.txt50.SuppressZeros = False
        Me.txt50.TabIndex = 141
        Me.txt50.TabOrder = 16
        Me.txt50.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt50.ToPane = 1
        Me.txt50.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt50.Value = ""
        Me.txt50.WithEvents = False
        '
        'lbl51
        '
        Me.lbl51.AffectsFormMode = True
        Me.lbl51.Caption = "Código do país (BACEN)"
        Me.lbl51.Description = ""
        Me.lbl51.DisplayDesc = False
        Me.lbl51.FontSize = -1
        Me.lbl51.FromPane = 0
        Me.lbl51.Image = Nothing
        Me.lbl51.LinkTo = "txt51"
        Me.lbl51.Location = New System.Drawing.Point(647, 175)
        Me.lbl51.Name = "lbl51"
        Me.lbl51.RightJustified = False
        Me.lbl51.Size = New System.Drawing.Size(124, 14)
        Me.lbl51.TabIndex = 144
        Me.lbl51.Text = "Código do país (BACEN)"
        Me.lbl51.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl51.ToPane = 0
        Me.lbl51.WithEvents = False
        '
        'txt51
        '
        Me.txt51.Active = False
        Me.txt51.AffectsFormMode = True
        Me.txt51.BackColor = -1
        Me.txt51.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt51.DataSourceTableName = Nothing
        Me.txt51.DataSourceUID = Nothing
        Me.txt51.Description = ""
        Me.txt51.DisplayDesc = False
        Me.txt51.Enabled = False
        Me.txt51.FontSize = -1
        Me.txt51.FromPane = 0
        Me.txt51.LenDataSource = 4
        Me.txt51.LinkTo = "lbl51"
        Me.txt51.Location = New System.Drawing.Point(782, 175)
        Me.txt51.Multiline = True
        Me.txt51.Name = "txt51"
        Me.txt51.QuebraAutomaticaLinha = False
        Me.txt51.RightJustified = False
        Me.txt51.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt51.ShowSearchIconOnGotFocus = False
        Me.txt51.Size = New System.Drawing.Size(50, 14)
        Me.txt51.String = ""
        Me.txt51.SuppressZeros = False
        Me.txt51.TabIndex = 143
        Me.txt51.TabOrder = 17
        Me.txt51.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt51.ToPane = 1
        Me.txt51.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt51.Value = ""
        Me.txt51.WithEvents = False
        '
        'lbl52
        '
        Me.lbl52.AffectsFormMode = True
        Me.lbl52.Caption = "Nome país"
        Me.lbl52.Description = ""
        Me.lbl52.DisplayDesc = False
        Me.lbl52.FontSize = -1
        Me.lbl52.FromPane = 0
        Me.lbl52.Image = Nothing
        Me.lbl52.LinkTo = "txt52"
        Me.lbl52.Location = New System.Drawing.Point(461, 195)
        Me.lbl52.Name = "lbl52"
        Me.lbl52.RightJustified = False
        Me.lbl52.Size = New System.Drawing.Size(124, 14)
        Me.lbl52.TabIndex = 146
        Me.lbl52.Text = "Nome país"
        Me.lbl52.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl52.ToPane = 0
        Me.lbl52.WithEvents = False
        '
        'txt52
        '
        Me.txt52.Active = False
        Me.txt52.AffectsFormMode = True
        Me.txt52.BackColor = -1
        Me.txt52.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt52.DataSourceTableName = Nothing
        Me.txt52.DataSourceUID = Nothing
        Me.txt52.Description = ""
        Me.txt52.DisplayDesc = False
        Me.txt52.Enabled = False
        Me.txt52.FontSize = -1
        Me.txt52.FromPane = 0
        Me.txt52.LenDataSource = 60
        Me.txt52.LinkTo = "lbl52"
        Me.txt52.Location = New System.Drawing.Point(591, 195)
        Me.txt52.Multiline = True
        Me.txt52.Name = "txt52"
        Me.txt52.QuebraAutomaticaLinha = False
        Me.txt52.RightJustified = False
        Me.txt52.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt52.ShowSearchIconOnGotFocus = False
        Me.txt52.Size = New System.Drawing.Size(241, 14)
        Me.txt52.String = ""
        Me.txt52.SuppressZeros = False
        Me.txt52.TabIndex = 145
        Me.txt52.TabOrder = 18
        Me.txt52.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt52.ToPane = 1
        Me.txt52.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt52.Value = ""
        Me.txt52.WithEvents = False
        '
        'lbl36
        '
        Me.lbl36.AffectsFormMode = True
        Me.lbl36.Caption = "CNPJ"
        Me.lbl36.Description = ""
        Me.lbl36.DisplayDesc = False
        Me.lbl36.FontSize = -1
        Me.lbl36.FromPane = 0
        Me.lbl36.Image = Nothing
        Me.lbl36.LinkTo = "txt36"
        Me.lbl36.Location = New System.Drawing.Point(6, 75)
        Me.lbl36.Name = "lbl36"
        Me.lbl36.RightJustified = False
        Me.lbl36.Size = New System.Drawing.Size(143, 14)
        Me.lbl36.TabIndex = 114
        Me.lbl36.Text = "CNPJ"
        Me.lbl36.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl36.ToPane = 0
        Me.lbl36.WithEvents = False
        '
        'txt36
        '
        Me.txt36.Active = False
        Me.txt36.AffectsFormMode = True
        Me.txt36.BackColor = -1
        Me.txt36.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt36.DataSourceTableName = Nothing
        Me.txt36.DataSourceUID = Nothing
        Me.txt36.Description = ""
        Me.txt36.DisplayDesc = False
        Me.txt36.FontSize = -1
        Me.txt36.FromPane = 0
        Me.txt36.LenDataSource = 14
        Me.txt36.LinkTo = "lbl36"
        Me.txt36.Location = New System.Drawing.Point(155, 75)
        Me.txt36.Multiline = True
        Me.txt36.Name = "txt36"
        Me.txt36.QuebraAutomaticaLinha = False
        Me.txt36.RightJustified = False
        Me.txt36.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt36.ShowSearchIconOnGotFocus = False
        Me.txt36.Size = New System.Drawing.Size(137, 14)
        Me.txt36.String = ""
        Me.txt36.SuppressZeros = False
        Me.txt36.TabIndex = 113
        Me.txt36.TabOrder = 2
        Me.txt36.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt36.ToPane = 1
        Me.txt36.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt36.Value = ""
        Me.txt36.WithEvents = False
        '
        'lbl37
        '
        Me.lbl37.AffectsFormMode = True
        Me.lbl37.Caption = "CPF"
        Me.lbl37.Description = ""
        Me.lbl37.DisplayDesc = False
        Me.lbl37.FontSize = -1
        Me.lbl37.FromPane = 0
        Me.lbl37.Image = Nothing
        Me.lbl37.LinkTo = "txt37"
        Me.lbl37.Location = New System.Drawing.Point(6, 95)
        Me.lbl37.Name = "lbl37"
        Me.lbl37.RightJustified = False
        Me.lbl37.Size = New System.Drawing.Size(143, 14)
        Me.lbl37.TabIndex = 116
        Me.lbl37.Text = "CPF"
        Me.lbl37.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl37.ToPane = 0
        Me.lbl37.WithEvents = False
        '
        'txt37
        '
        Me.txt37.Active = False
        Me.txt37.AffectsFormMode = True
        Me.txt37.BackColor = -1
        Me.txt37.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt37.DataSourceTableName = Nothing
        Me.txt37.DataSourceUID = Nothing
        Me.txt37.Description = ""
        Me.txt37.DisplayDesc = False
        Me.txt37.FontSize = -1
        Me.txt37.FromPane = 0
        Me.txt37.LenDataSource = 11
        Me.txt37.LinkTo = "lbl37"
        Me.txt37.Location = New System.Drawing.Point(155, 95)
        Me.txt37.Multiline = True
        Me.txt37.Name = "txt37"
        Me.txt37.QuebraAutomaticaLinha = False
        Me.txt37.RightJustified = False
        Me.txt37.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt37.ShowSearchIconOnGotFocus = False
        Me.txt37.Size = New System.Drawing.Size(137, 14)
        Me.txt37.String = ""
        Me.txt37.SuppressZeros = False
        Me.txt37.TabIndex = 115
        Me.txt37.TabOrder = 3
        Me.txt37.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt37.ToPane = 1
        Me.txt37.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt37.Value = ""
        Me.txt37.WithEvents = False
        '
        'lbl38
        '
        Me.lbl38.AffectsFormMode = True
        Me.lbl38.Caption = "Inscrição Estadual"
        Me.lbl38.Description = ""
        Me.lbl38.DisplayDesc = False
        Me.lbl38.FontSize = -1
        Me.lbl38.FromPane = 0
        Me.lbl38.Image = Nothing
        Me.lbl38.LinkTo = "txt38"
        Me.lbl38.Location = New System.Drawing.Point(6, 115)
        Me.lbl38.Name = "lbl38"
        Me.lbl38.RightJustified = False
        Me.lbl38.Size = New System.Drawing.Size(143, 14)
        Me.lbl38.TabIndex = 118
        Me.lbl38.Text = "Inscrição Estadual"
        Me.lbl38.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl38.ToPane = 0
        Me.lbl38.WithEvents = False
        '
        'txt38
        '
        Me.txt38.Active = False
        Me.txt38.AffectsFormMode = True
        Me.txt38.BackColor = -1
        Me.txt38.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt38.DataSourceTableName = Nothing
        Me.txt38.DataSourceUID = Nothing
        Me.txt38.Description = ""
        Me.txt38.DisplayDesc = False
        Me.txt38.FontSize = -1
        Me.txt38.FromPane = 0
        Me.txt38.LenDataSource = 14
        Me.txt38.LinkTo = "lbl38"
        Me.txt38.Location = New System.Drawing.Point(155, 115)
        Me.txt38.Multiline = True
        Me.txt38.Name = "txt38"
        Me.txt38.QuebraAutomaticaLinha = False
        Me.txt38.RightJustified = False
        Me.txt38.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt38.ShowSearchIconOnGotFocus = False
        Me.txt38.Size = New System.Drawing.Size(137, 14)
        Me.txt38.String = ""
        Me.txt38.SuppressZeros = False
        Me.txt38.TabIndex = 117
        Me.txt38.TabOrder = 4
        Me.txt38.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt38.ToPane = 1
        Me.txt38.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt38.Value = ""
        Me.txt38.WithEvents = False
        '
        'lbl39
        '
        Me.lbl39.AffectsFormMode = True
        Me.lbl39.Caption = "Razão Social ou Nome"
        Me.lbl39.Description = ""
        Me.lbl39.DisplayDesc = False
        Me.lbl39.FontSize = -1
        Me.lbl39.FromPane = 0
        Me.lbl39.Image = Nothing
        Me.lbl39.LinkTo = "txt39"
        Me.lbl39.Location = New System.Drawing.Point(6, 135)
        Me.lbl39.Name = "lbl39"
        Me.lbl39.RightJustified = False
        Me.lbl39.Size = New System.Drawing.Size(143, 14)
        Me.lbl39.TabIndex = 120
        Me.lbl39.Text = "Razão Social ou Nome"
        Me.lbl39.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl39.ToPane = 0
        Me.lbl39.WithEvents = False
        '
        'txt39
        '
        Me.txt39.Active = False
        Me.txt39.AffectsFormMode = True
        Me.txt39.BackColor = -1
        Me.txt39.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt39.DataSourceTableName = Nothing
        Me.txt39.DataSourceUID = Nothing
        Me.txt39.Description = ""
        Me.txt39.DisplayDesc = False
        Me.txt39.FontSize = -1
        Me.txt39.FromPane = 0
        Me.txt39.LenDataSource = 60
        Me.txt39.LinkTo = "lbl39"
        Me.txt39.Location = New System.Drawing.Point(155, 135)
        Me.txt39.Multiline = True
        Me.txt39.Name = "txt39"
        Me.txt39.QuebraAutomaticaLinha = False
        Me.txt39.RightJustified = False
        Me.txt39.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt39.ShowSearchIconOnGotFocus = False
        Me.txt39.Size = New System.Drawing.Size(241, 14)
        Me.txt39.String = ""
        Me.txt39.SuppressZeros = False
        Me.txt39.TabIndex = 119
        Me.txt39.TabOrder = 5
        Me.txt39.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt39.ToPane = 1
        Me.txt39.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt39.Value = ""
        Me.txt39.WithEvents = False
        '
        'lbl40
        '
        Me.lbl40.AffectsFormMode = True
        Me.lbl40.Caption = "Nome Fantasia"
        Me.lbl40.Description = ""
        Me.lbl40.DisplayDesc = False
        Me.lbl40.FontSize = -1
        Me.lbl40.FromPane = 0
        Me.lbl40.Image = Nothing
        Me.lbl40.LinkTo = "txt40"
        Me.lbl40.Location = New System.Drawing.Point(6, 155)
        Me.lbl40.Name = "lbl40"
        Me.lbl40.RightJustified = False
        Me.lbl40.Size = New System.Drawing.Size(143, 14)
        Me.lbl40.TabIndex = 122
        Me.lbl40.Text = "Nome Fantasia"
        Me.lbl40.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl40.ToPane = 0
        Me.lbl40.WithEvents = False
        '
        'txt40
        '
        Me.txt40.Active = False
        Me.txt40.AffectsFormMode = True
        Me.txt40.BackColor = -1
        Me.txt40.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt40.DataSourceTableName = Nothing
        Me.txt40.DataSourceUID = Nothing
        Me.txt40.Description = ""
        Me.txt40.DisplayDesc = False
        Me.txt40.FontSize = -1
        Me.txt40.FromPane = 0
        Me.txt40.LenDataSource = 60
        Me.txt40.LinkTo = "lbl40"
        Me.txt40.Location = New System.Drawing.Point(155, 155)
        Me.txt40.Multiline = True
        Me.txt40.Name = "txt40"
        Me.txt40.QuebraAutomaticaLinha = False
        Me.txt40.RightJustified = False
        Me.txt40.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt40.ShowSearchIconOnGotFocus = False
        Me.txt40.Size = New System.Drawing.Size(241, 14)
        Me.txt40.String = ""
        Me.txt40.SuppressZeros = False
        Me.txt40.TabIndex = 121
        Me.txt40.TabOrder = 6
        Me.txt40.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt40.ToPane = 1
        Me.txt40.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt40.Value = ""
        Me.txt40.WithEvents = False
        '
        'lbl41
        '
        Me.lbl41.AffectsFormMode = True
        Me.lbl41.Caption = "Telefone (99)99999999"
        Me.lbl41.Description = ""
        Me.lbl41.DisplayDesc = False
        Me.lbl41.FontSize = -1
        Me.lbl41.FromPane = 0
        Me.lbl41.Image = Nothing
        Me.lbl41.LinkTo = "txt41"
        Me.lbl41.Location = New System.Drawing.Point(6, 175)
        Me.lbl41.Name = "lbl41"
        Me.lbl41.RightJustified = False
        Me.lbl41.Size = New System.Drawing.Size(143, 14)
        Me.lbl41.TabIndex = 124
        Me.lbl41.Text = "Telefone (99)99999999"
        Me.lbl41.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl41.ToPane = 0
        Me.lbl41.WithEvents = False
        '
        'txt41
        '
        Me.txt41.Active = False
        Me.txt41.AffectsFormMode = True
        Me.txt41.BackColor = -1
        Me.txt41.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt41.DataSourceTableName = Nothing
        Me.txt41.DataSourceUID = Nothing
        Me.txt41.Description = ""
        Me.txt41.DisplayDesc = False
        Me.txt41.FontSize = -1
        Me.txt41.FromPane = 0
        Me.txt41.LenDataSource = 14
        Me.txt41.LinkTo = "lbl41"
        Me.txt41.Location = New System.Drawing.Point(155, 175)
        Me.txt41.Multiline = True
        Me.txt41.Name = "txt41"
        Me.txt41.QuebraAutomaticaLinha = False
        Me.txt41.RightJustified = False
        Me.txt41.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt41.ShowSearchIconOnGotFocus = False
        Me.txt41.Size = New System.Drawing.Size(137, 14)
        Me.txt41.String = ""
        Me.txt41.SuppressZeros = False
        Me.txt41.TabIndex = 123
        Me.txt41.TabOrder = 7
        Me.txt41.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt41.ToPane = 1
        Me.txt41.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt41.Value = ""
        Me.txt41.WithEvents = False
        '
        'lbl42
        '
        Me.lbl42.AffectsFormMode = True
        Me.lbl42.Caption = "Endereço de e-mail"
        Me.lbl42.Description = ""
        Me.lbl42.DisplayDesc = False
        Me.lbl42.FontSize = -1
        Me.lbl42.FromPane = 0
        Me.lbl42.Image = Nothing
        Me.lbl42.LinkTo = "txt42"
        Me.lbl42.Location = New System.Drawing.Point(6, 195)
        Me.lbl42.Name = "lbl42"
        Me.lbl42.RightJustified = False
        Me.lbl42.Size = New System.Drawing.Size(143, 14)
        Me.lbl42.TabIndex = 126
        Me.lbl42.Text = "Endereço de e-mail"
        Me.lbl42.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lbl42.ToPane = 0
        Me.lbl42.WithEvents = False
        '
        'txt42
        '
        Me.txt42.Active = False
        Me.txt42.AffectsFormMode = True
        Me.txt42.BackColor = -1
        Me.txt42.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt42.DataSourceTableName = Nothing
        Me.txt42.DataSourceUID = Nothing
        Me.txt42.Description = ""
        Me.txt42.DisplayDesc = False
        Me.txt42.FontSize = -1
        Me.txt42.FromPane = 0
        Me.txt42.LenDataSource = 60
        Me.txt42.LinkTo = "lbl42"
        Me.txt42.Location = New System.Drawing.Point(155, 195)
        Me.txt42.Multiline = True
        Me.txt42.Name = "txt42"
        Me.txt42.QuebraAutomaticaLinha = False
        Me.txt42.RightJustified = False
        Me.txt42.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt42.ShowSearchIconOnGotFocus = False
        Me.txt42.Size = New System.Drawing.Size(241, 14)
        Me.txt42.String = ""
        Me.txt42.SuppressZeros = False
        Me.txt42.TabIndex = 125
        Me.txt42.TabOrder = 8
        Me.txt42.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt42.ToPane = 1
        Me.txt42.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt42.Value = ""
        Me.txt42.WithEvents = False
        '
        'lbl33
        '
        Me.lbl33.AffectsFormMode = True
        Me.lbl33.Caption = "Papel do tomador do serviço"
        Me.lbl33.Description = ""
        Me.lbl33.DisplayDesc = False
        Me.lbl33.FontSize = -1
        Me.lbl33.FromPane = 0
        Me.lbl33.Image = Nothing
        Me.lbl33.LinkTo = "txt33"
        Me.lbl33.Location = New System.Drawing.Point(6, 8)
        Me.lbl33.Name = "lbl33"
        Me.lbl33.RightJustified = False
        Me.lbl33.Size = New System.Drawing.Size(143, 14)
        Me.lbl33.TabIndex = 112
        Me.lbl33.Text = "Papel do tomador do serviço"
        Me.lbl33.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl33.ToPane = 0
        Me.lbl33.WithEvents = False
        '
        'txt33
        '
        Me.txt33.Active = False
        Me.txt33.AffectsFormMode = True
        Me.txt33.BackColor = -1
        Me.txt33.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt33.DataSourceTableName = Nothing
        Me.txt33.DataSourceUID = Nothing
        Me.txt33.Description = ""
        Me.txt33.DisplayDesc = True
        Me.txt33.FontSize = -1
        Me.txt33.FromPane = 0
        Me.txt33.LenDataSource = 1
        Me.txt33.LinkTo = "lbl33"
        Me.txt33.Location = New System.Drawing.Point(155, 8)
        Me.txt33.Multiline = True
        Me.txt33.Name = "txt33"
        Me.txt33.RightJustified = False
        Me.txt33.ShowSearchIconOnGotFocus = False
        Me.txt33.Size = New System.Drawing.Size(137, 14)
        Me.txt33.TabIndex = 111
        Me.txt33.TabOrder = 0
        Me.txt33.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt33.ToPane = 1
        Me.txt33.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt33.WithEvents = False
        '
        'tabPNRe
        '
        Me.tabPNRe.Controls.Add(Me.btnLRem)
        Me.tabPNRe.Controls.Add(Me.btnEndRem)
        Me.tabPNRe.Controls.Add(Me.lblPNR)
        Me.tabPNRe.Controls.Add(Me.txtPNR)
        Me.tabPNRe.Controls.Add(Me.btnMRem)
        Me.tabPNRe.Controls.Add(Me.lblSRem)
        Me.tabPNRe.Controls.Add(Me.txtSRem)
        Me.tabPNRe.Controls.Add(Me.lbl80)
        Me.tabPNRe.Controls.Add(Me.txt80)
        Me.tabPNRe.Controls.Add(Me.lbl81)
        Me.tabPNRe.Controls.Add(Me.txt81)
        Me.tabPNRe.Controls.Add(Me.lbl82)
        Me.tabPNRe.Controls.Add(Me.txt82)
        Me.tabPNRe.Controls.Add(Me.lbl83)
        Me.tabPNRe.Controls.Add(Me.txt83)
        Me.tabPNRe.Controls.Add(Me.lbl84)
        Me.tabPNRe.Controls.Add(Me.txt84)
        Me.tabPNRe.Controls.Add(Me.lbl85)
        Me.tabPNRe.Controls.Add(Me.txt85)
        Call Me.InitializeComponentPart2()
        Call Me.InitializeComponentPart3()
        Call Me.InitializeComponentPart4()
    End Sub

End Class
End Namespace
