Namespace Forms
Partial Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter


    Private Sub InitializeComponent()
        Me.btnCancel = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnUP = New B1.Forms.Adapters.ButtonAdapter()
        Me.fldCte = New B1.Forms.Adapters.FolderAdapter()
        Me.tabIde = New System.Windows.Forms.TabPage()
        Me.btnDup = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblChvMM = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtChvMM = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblObsG = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtObsG = New B1.Forms.Adapters.EditTextAdapter()
        Me.ckCTeGl = New B1.Forms.Adapters.CheckBoxAdapter()
        Me.btnXml = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnEnvPN = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnDACTe = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnEnv = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblOSZ = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl14 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt14 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl11 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt11 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl55 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt55 = New B1.Forms.Adapters.EditTextAdapter()
        Me.txt21 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl15 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt15 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl13 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt13 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblCA = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCA = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt2 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl3 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt3 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl4 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt4 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl6 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt6 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl7 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt7 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl8 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt8 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbld9 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtd9 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblh9 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txth9 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl10 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt10 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl16 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt16 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl18 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt18 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl19 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt19 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl20 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt20 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl21 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl22 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt22 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbld31 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtd31 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblh31 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txth31 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl32 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt32 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabCpl = New System.Windows.Forms.TabPage()
        Me.btnZTerP = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnZIniP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl23 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt23 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl24 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt24 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl25 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt25 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl26 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt26 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl27 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt27 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl28 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt28 = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnMDC = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnMOC = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl53 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt53 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl54 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt54 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl56 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt56 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl57 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt57 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabPns = New System.Windows.Forms.TabPage()
        Me.fldPN = New B1.Forms.Adapters.FolderAdapter()
        Me.tabPNTo = New System.Windows.Forms.TabPage()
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
        Me.tabEnt = New System.Windows.Forms.TabPage()
        Me.lblPC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl70 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt70 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl71 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt71 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl72 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt72 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblFC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblRet = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl29 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt29 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl30 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt30 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblObsPD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl60 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt60 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl61 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt61 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl62 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt62 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl63 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt63 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl64 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt64 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl65 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt65 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabVlr = New System.Windows.Forms.TabPage()
        Me.ddlPpUFD = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lblVFCP = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtVFCP = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblPFCP = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtPFCP = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblVPUFD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtVPUFD = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblVPUFR = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtVPUFR = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblPpUFD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblAliqInt = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtAliqInt = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblAliqUFD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtAliqUFD = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblBCUFD = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtBCUFD = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnZIMP2 = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblUFDest = New B1.Forms.Adapters.StaticTextAdapter()
        Me.btnZIMP = New B1.Forms.Adapters.ButtonAdapter()
        Me.lbl290 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt290 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl291 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt291 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl292 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt292 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl293 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt293 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl294 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt294 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl295 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt295 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblOImp = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl270 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt270 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl271 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt271 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblOPS = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl250 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt250 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl251 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt251 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabFin = New System.Windows.Forms.TabPage()
        Me.fldFin = New B1.Forms.Adapters.FolderAdapter()
        Me.tabF1 = New System.Windows.Forms.TabPage()
        Me.btnDocSAP = New B1.Forms.Adapters.ButtonAdapter()
        Me.btnXmlNFe = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblODoc = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblONF = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblONFe = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblTpDoc = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtTpDocNf = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.tabF2 = New System.Windows.Forms.TabPage()
        Me.lblCgAv = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCgAv = New B1.Forms.Adapters.EditTextAdapter()
        Me.btnICarga = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblOInfQ = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl350 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt350 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl351 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt351 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl352 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt352 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabF3 = New System.Windows.Forms.TabPage()
        Me.lblOEDA = New B1.Forms.Adapters.StaticTextAdapter()
        Me.tabF6 = New System.Windows.Forms.TabPage()
        Me.lblOVec = New B1.Forms.Adapters.StaticTextAdapter()
        Me.tabF7 = New System.Windows.Forms.TabPage()
        Me.btnMSCte = New B1.Forms.Adapters.ButtonAdapter()
        Me.lblOu2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOu1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblSNF = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl400 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt400 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl401 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt401 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl402 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt402 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl403 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt403 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl404 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt404 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl405 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt405 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl406 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt406 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl407 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt407 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl408 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt408 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl409 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt409 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl410 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt410 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl411 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt411 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl414 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt414 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.tabF8 = New System.Windows.Forms.TabPage()
        Me.lbl420 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt420 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabF9 = New System.Windows.Forms.TabPage()
        Me.lbl421 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt421 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl422 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt422 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabF4 = New System.Windows.Forms.TabPage()
        Me.lblLDesc1 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.tabF5 = New System.Windows.Forms.TabPage()
        Me.lblLDesc2 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.tabObs = New System.Windows.Forms.TabPage()
        Me.lblOCCe = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOF = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl58 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt58 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabAut = New System.Windows.Forms.TabPage()
        Me.lblOAut = New B1.Forms.Adapters.StaticTextAdapter()
        Me.tabMod = New System.Windows.Forms.TabPage()
        Me.fldModal = New B1.Forms.Adapters.FolderAdapter()
        Me.tabRod = New System.Windows.Forms.TabPage()
        Me.lblOCC = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblORod = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl470 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt470 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabAer = New System.Windows.Forms.TabPage()
        Me.lblPeriAe = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOIM = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblONCar = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOTar = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOMA = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl450 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt450 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl451 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt451 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl452 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt452 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl455 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt455 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl456 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt456 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl457 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt457 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl458 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt458 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabAqu = New System.Windows.Forms.TabPage()
        Me.lblDetCont = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl500 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt500 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl501 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt501 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl504 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt504 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl505 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt505 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl506 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt506 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl511 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt511 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblOAq = New B1.Forms.Adapters.StaticTextAdapter()
        Me.tabFer = New System.Windows.Forms.TabPage()
        Me.lblODV = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblOFE = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lbl550 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt550 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl551 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt551 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl553 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt553 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl554 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt554 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.lbl555 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt555 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.tabDut = New System.Windows.Forms.TabPage()
        Me.lbl600 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt600 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl601 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt601 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl602 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt602 = New B1.Forms.Adapters.EditTextAdapter()
        Me.tabMul = New System.Windows.Forms.TabPage()
        Me.lblSegMM = New B1.Forms.Adapters.StaticTextAdapter()
        Me.lblNumAv = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtNumAv = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblNumAp = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtNumAp = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblCNPJSeg = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtCNPJSeg = New B1.Forms.Adapters.EditTextAdapter()
        Me.lblNmSeg = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txtNmSeg = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl610 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt610 = New B1.Forms.Adapters.EditTextAdapter()
        Me.lbl611 = New B1.Forms.Adapters.StaticTextAdapter()
        Me.txt611 = New B1.Forms.Adapters.ComboBoxAdapter()
        Me.btnRemove = New B1.Forms.Adapters.ButtonAdapter()
        Me.fldCte.SuspendLayout()
        Me.tabIde.SuspendLayout()
        Me.tabCpl.SuspendLayout()
        Me.tabPns.SuspendLayout()
        Me.fldPN.SuspendLayout()
        Me.tabPNTo.SuspendLayout()
        Me.tabPNRe.SuspendLayout()
        Me.tabPNEx.SuspendLayout()
        Me.tabRR.SuspendLayout()
        Me.tabPNDe.SuspendLayout()
        Me.tabEnt.SuspendLayout()
        Me.tabVlr.SuspendLayout()
        Me.tabFin.SuspendLayout()
        Me.fldFin.SuspendLayout()
        Me.tabF1.SuspendLayout()
        Me.tabF2.SuspendLayout()
        Me.tabF3.SuspendLayout()
        Me.tabF6.SuspendLayout()
        Me.tabF7.SuspendLayout()
        Me.tabF8.SuspendLayout()
        Me.tabF9.SuspendLayout()
        Me.tabF4.SuspendLayout()
        Me.tabF5.SuspendLayout()
        Me.tabObs.SuspendLayout()
        Me.tabAut.SuspendLayout()
        Me.tabMod.SuspendLayout()
        Me.fldModal.SuspendLayout()
        Me.tabRod.SuspendLayout()
        Me.tabAer.SuspendLayout()
        Me.tabAqu.SuspendLayout()
        Me.tabFer.SuspendLayout()
        Me.tabDut.SuspendLayout()
        Me.tabMul.SuspendLayout()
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
        Me.btnCancel.Location = New System.Drawing.Point(92, 475)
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
        Me.btnUP.Location = New System.Drawing.Point(16, 475)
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
        'fldCte
        '
        Me.fldCte.Controls.Add(Me.tabIde)
        Me.fldCte.Controls.Add(Me.tabCpl)
        Me.fldCte.Controls.Add(Me.tabPns)
        Me.fldCte.Controls.Add(Me.tabEnt)
        Me.fldCte.Controls.Add(Me.tabVlr)
        Me.fldCte.Controls.Add(Me.tabFin)
        Me.fldCte.Controls.Add(Me.tabObs)
        Me.fldCte.Controls.Add(Me.tabAut)
        Me.fldCte.Controls.Add(Me.tabMod)
        Me.fldCte.ItemSize = New System.Drawing.Size(114, 18)
        Me.fldCte.Location = New System.Drawing.Point(16, 13)
        Me.fldCte.Name = "fldCte"
        Me.fldCte.SelectedIndex = 0
        Me.fldCte.SelectedTabName = Nothing
        Me.fldCte.Size = New System.Drawing.Size(945, 456)
        Me.fldCte.TabIndex = 38
        '
        'tabIde
        '
        Me.tabIde.Controls.Add(Me.btnDup)
        Me.tabIde.Controls.Add(Me.lblChvMM)
        Me.tabIde.Controls.Add(Me.txtChvMM)
        Me.tabIde.Controls.Add(Me.lblObsG)
        Me.tabIde.Controls.Add(Me.txtObsG)
        Me.tabIde.Controls.Add(Me.ckCTeGl)
        Me.tabIde.Controls.Add(Me.btnXml)
        Me.tabIde.Controls.Add(Me.btnEnvPN)
        Me.tabIde.Controls.Add(Me.btnDACTe)
        Me.tabIde.Controls.Add(Me.btnEnv)
        Me.tabIde.Controls.Add(Me.lblOSZ)
        Me.tabIde.Controls.Add(Me.lbl14)
        Me.tabIde.Controls.Add(Me.txt14)
        Me.tabIde.Controls.Add(Me.lbl11)
        Me.tabIde.Controls.Add(Me.txt11)
        Me.tabIde.Controls.Add(Me.lbl55)
        Me.tabIde.Controls.Add(Me.txt55)
        Me.tabIde.Controls.Add(Me.txt21)
        Me.tabIde.Controls.Add(Me.lbl15)
        Me.tabIde.Controls.Add(Me.txt15)
        Me.tabIde.Controls.Add(Me.lbl13)
        Me.tabIde.Controls.Add(Me.txt13)
        Me.tabIde.Controls.Add(Me.lblCA)
        Me.tabIde.Controls.Add(Me.txtCA)
        Me.tabIde.Controls.Add(Me.lbl2)
        Me.tabIde.Controls.Add(Me.txt2)
        Me.tabIde.Controls.Add(Me.lbl3)
        Me.tabIde.Controls.Add(Me.txt3)
        Me.tabIde.Controls.Add(Me.lbl4)
        Me.tabIde.Controls.Add(Me.txt4)
        Me.tabIde.Controls.Add(Me.lbl6)
        Me.tabIde.Controls.Add(Me.txt6)
        Me.tabIde.Controls.Add(Me.lbl7)
        Me.tabIde.Controls.Add(Me.txt7)
        Me.tabIde.Controls.Add(Me.lbl8)
        Me.tabIde.Controls.Add(Me.txt8)
        Me.tabIde.Controls.Add(Me.lbld9)
        Me.tabIde.Controls.Add(Me.txtd9)
        Me.tabIde.Controls.Add(Me.lblh9)
        Me.tabIde.Controls.Add(Me.txth9)
        Me.tabIde.Controls.Add(Me.lbl10)
        Me.tabIde.Controls.Add(Me.txt10)
        Me.tabIde.Controls.Add(Me.lbl16)
        Me.tabIde.Controls.Add(Me.txt16)
        Me.tabIde.Controls.Add(Me.lbl18)
        Me.tabIde.Controls.Add(Me.txt18)
        Me.tabIde.Controls.Add(Me.lbl19)
        Me.tabIde.Controls.Add(Me.txt19)
        Me.tabIde.Controls.Add(Me.lbl20)
        Me.tabIde.Controls.Add(Me.txt20)
        Me.tabIde.Controls.Add(Me.lbl21)
        Me.tabIde.Controls.Add(Me.lbl22)
        Me.tabIde.Controls.Add(Me.txt22)
        Me.tabIde.Controls.Add(Me.lbld31)
        Me.tabIde.Controls.Add(Me.txtd31)
        Me.tabIde.Controls.Add(Me.lblh31)
        Me.tabIde.Controls.Add(Me.txth31)
        Me.tabIde.Controls.Add(Me.lbl32)
        Me.tabIde.Controls.Add(Me.txt32)
        Me.tabIde.Location = New System.Drawing.Point(4, 22)
        Me.tabIde.Name = "tabIde"
        Me.tabIde.Padding = New System.Windows.Forms.Padding(3)
        Me.tabIde.Size = New System.Drawing.Size(937, 430)
        Me.tabIde.TabIndex = 0
        Me.tabIde.Text = "Identificação do CT-e"
        Me.tabIde.UseVisualStyleBackColor = True
        '
        'btnDup
        '
        Me.btnDup.AffectsFormMode = True
        Me.btnDup.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnDup.Caption = "Rever duplicidade"
        Me.btnDup.ChooseFromListUID = ""
        Me.btnDup.Description = ""
        Me.btnDup.DisplayDesc = False
        Me.btnDup.FontSize = -1
        Me.btnDup.FromPane = 0
        Me.btnDup.Image = ""
        Me.btnDup.LinkTo = ""
        Me.btnDup.Location = New System.Drawing.Point(812, 389)
        Me.btnDup.Name = "btnDup"
        Me.btnDup.RightJustified = False
        Me.btnDup.Size = New System.Drawing.Size(110, 20)
        Me.btnDup.TabIndex = 159
        Me.btnDup.Text = "Rever duplicidade"
        Me.btnDup.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnDup.ToPane = 0
        Me.btnDup.UseVisualStyleBackColor = True
        Me.btnDup.WithEvents = True
        '
        'lblChvMM
        '
        Me.lblChvMM.AffectsFormMode = True
        Me.lblChvMM.Caption = "Chave do CT-e Multimodal"
        Me.lblChvMM.Description = ""
        Me.lblChvMM.DisplayDesc = False
        Me.lblChvMM.FontSize = -1
        Me.lblChvMM.FromPane = 0
        Me.lblChvMM.Image = Nothing
        Me.lblChvMM.LinkTo = "txtChvMM"
        Me.lblChvMM.Location = New System.Drawing.Point(506, 140)
        Me.lblChvMM.Name = "lblChvMM"
        Me.lblChvMM.RightJustified = False
        Me.lblChvMM.Size = New System.Drawing.Size(160, 14)
        Me.lblChvMM.TabIndex = 158
        Me.lblChvMM.Text = "Chave do CT-e Multimodal"
        Me.lblChvMM.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblChvMM.ToPane = 0
        Me.lblChvMM.WithEvents = False
        '
        'txtChvMM
        '
        Me.txtChvMM.Active = False
        Me.txtChvMM.AffectsFormMode = True
        Me.txtChvMM.BackColor = -1
        Me.txtChvMM.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChvMM.DataSourceTableName = Nothing
        Me.txtChvMM.DataSourceUID = Nothing
        Me.txtChvMM.Description = ""
        Me.txtChvMM.DisplayDesc = False
        Me.txtChvMM.FontSize = -1
        Me.txtChvMM.FromPane = 0
        Me.txtChvMM.LenDataSource = 44
        Me.txtChvMM.LinkTo = "lblChvMM"
        Me.txtChvMM.Location = New System.Drawing.Point(681, 140)
        Me.txtChvMM.Multiline = True
        Me.txtChvMM.Name = "txtChvMM"
        Me.txtChvMM.QuebraAutomaticaLinha = False
        Me.txtChvMM.RightJustified = False
        Me.txtChvMM.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtChvMM.ShowSearchIconOnGotFocus = False
        Me.txtChvMM.Size = New System.Drawing.Size(241, 14)
        Me.txtChvMM.String = ""
        Me.txtChvMM.SuppressZeros = False
        Me.txtChvMM.TabIndex = 157
        Me.txtChvMM.TabOrder = 20
        Me.txtChvMM.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtChvMM.ToPane = 1
        Me.txtChvMM.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txtChvMM.Value = ""
        Me.txtChvMM.WithEvents = False
        '
        'lblObsG
        '
        Me.lblObsG.AffectsFormMode = True
        Me.lblObsG.Caption = "Observações CT-e Globalizado"
        Me.lblObsG.Description = ""
        Me.lblObsG.DisplayDesc = False
        Me.lblObsG.FontSize = -1
        Me.lblObsG.FromPane = 0
        Me.lblObsG.Image = Nothing
        Me.lblObsG.LinkTo = "txtObsG"
        Me.lblObsG.Location = New System.Drawing.Point(506, 120)
        Me.lblObsG.Name = "lblObsG"
        Me.lblObsG.RightJustified = False
        Me.lblObsG.Size = New System.Drawing.Size(160, 14)
        Me.lblObsG.TabIndex = 156
        Me.lblObsG.Text = "Observações CT-e Globalizado"
        Me.lblObsG.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblObsG.ToPane = 0
        Me.lblObsG.WithEvents = False
        '
        'txtObsG
        '
        Me.txtObsG.Active = False
        Me.txtObsG.AffectsFormMode = True
        Me.txtObsG.BackColor = -1
        Me.txtObsG.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtObsG.DataSourceTableName = Nothing
        Me.txtObsG.DataSourceUID = Nothing
        Me.txtObsG.Description = ""
        Me.txtObsG.DisplayDesc = False
        Me.txtObsG.FontSize = -1
        Me.txtObsG.FromPane = 0
        Me.txtObsG.LenDataSource = 256
        Me.txtObsG.LinkTo = "lblObsG"
        Me.txtObsG.Location = New System.Drawing.Point(681, 120)
        Me.txtObsG.Multiline = True
        Me.txtObsG.Name = "txtObsG"
        Me.txtObsG.QuebraAutomaticaLinha = False
        Me.txtObsG.RightJustified = False
        Me.txtObsG.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txtObsG.ShowSearchIconOnGotFocus = False
        Me.txtObsG.Size = New System.Drawing.Size(241, 14)
        Me.txtObsG.String = ""
        Me.txtObsG.SuppressZeros = False
        Me.txtObsG.TabIndex = 155
        Me.txtObsG.TabOrder = 19
        Me.txtObsG.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txtObsG.ToPane = 1
        Me.txtObsG.TypeDataSource = SAPbouiCOM.BoDataType.dt_LONG_TEXT
        Me.txtObsG.Value = ""
        Me.txtObsG.WithEvents = False
        '
        'ckCTeGl
        '
        Me.ckCTeGl.AffectsFormMode = False
        Me.ckCTeGl.Caption = "CT-e Globalizado"
        Me.ckCTeGl.DataSourceTableName = ""
        Me.ckCTeGl.DataSourceUID = Nothing
        Me.ckCTeGl.Description = ""
        Me.ckCTeGl.DisplayDesc = False
        Me.ckCTeGl.FontSize = -1
        Me.ckCTeGl.FromPane = 0
        Me.ckCTeGl.Image = Nothing
        Me.ckCTeGl.LinkTo = ""
        Me.ckCTeGl.Location = New System.Drawing.Point(681, 100)
        Me.ckCTeGl.Name = "ckCTeGl"
        Me.ckCTeGl.RightJustified = False
        Me.ckCTeGl.Size = New System.Drawing.Size(151, 14)
        Me.ckCTeGl.TabIndex = 154
        Me.ckCTeGl.Text = "CT-e Globalizado"
        Me.ckCTeGl.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.ckCTeGl.ToPane = 0
        Me.ckCTeGl.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.ckCTeGl.UseVisualStyleBackColor = True
        Me.ckCTeGl.ValOff = Nothing
        Me.ckCTeGl.ValOn = Nothing
        Me.ckCTeGl.WithEvents = False
        '
        'btnXml
        '
        Me.btnXml.AffectsFormMode = True
        Me.btnXml.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnXml.Caption = "Visualizar XML"
        Me.btnXml.ChooseFromListUID = ""
        Me.btnXml.Description = ""
        Me.btnXml.DisplayDesc = False
        Me.btnXml.FontSize = -1
        Me.btnXml.FromPane = 0
        Me.btnXml.Image = ""
        Me.btnXml.LinkTo = ""
        Me.btnXml.Location = New System.Drawing.Point(812, 363)
        Me.btnXml.Name = "btnXml"
        Me.btnXml.RightJustified = False
        Me.btnXml.Size = New System.Drawing.Size(110, 20)
        Me.btnXml.TabIndex = 153
        Me.btnXml.Text = "Visualizar XML"
        Me.btnXml.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnXml.ToPane = 0
        Me.btnXml.UseVisualStyleBackColor = True
        Me.btnXml.WithEvents = True
        '
        'btnEnvPN
        '
        Me.btnEnvPN.AffectsFormMode = True
        Me.btnEnvPN.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEnvPN.Caption = "Enviar PN"
        Me.btnEnvPN.ChooseFromListUID = ""
        Me.btnEnvPN.Description = ""
        Me.btnEnvPN.DisplayDesc = False
        Me.btnEnvPN.FontSize = -1
        Me.btnEnvPN.FromPane = 0
        Me.btnEnvPN.Image = ""
        Me.btnEnvPN.LinkTo = ""
        Me.btnEnvPN.Location = New System.Drawing.Point(812, 311)
        Me.btnEnvPN.Name = "btnEnvPN"
        Me.btnEnvPN.RightJustified = False
        Me.btnEnvPN.Size = New System.Drawing.Size(110, 20)
        Me.btnEnvPN.TabIndex = 152
        Me.btnEnvPN.Text = "Enviar PN"
        Me.btnEnvPN.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnEnvPN.ToPane = 0
        Me.btnEnvPN.UseVisualStyleBackColor = True
        Me.btnEnvPN.WithEvents = True
        '
        'btnDACTe
        '
        Me.btnDACTe.AffectsFormMode = True
        Me.btnDACTe.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnDACTe.Caption = "Visualizar DACT-e"
        Me.btnDACTe.ChooseFromListUID = ""
        Me.btnDACTe.Description = ""
        Me.btnDACTe.DisplayDesc = False
        Me.btnDACTe.FontSize = -1
        Me.btnDACTe.FromPane = 0
        Me.btnDACTe.Image = ""
        Me.btnDACTe.LinkTo = ""
        Me.btnDACTe.Location = New System.Drawing.Point(812, 337)
        Me.btnDACTe.Name = "btnDACTe"
        Me.btnDACTe.RightJustified = False
        Me.btnDACTe.Size = New System.Drawing.Size(110, 20)
        Me.btnDACTe.TabIndex = 151
        Me.btnDACTe.Text = "Visualizar DACT-e"
        Me.btnDACTe.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnDACTe.ToPane = 0
        Me.btnDACTe.UseVisualStyleBackColor = True
        Me.btnDACTe.WithEvents = True
        '
        'btnEnv
        '
        Me.btnEnv.AffectsFormMode = True
        Me.btnEnv.ButtonType = SAPbouiCOM.BoButtonTypes.bt_Caption
        Me.btnEnv.Caption = "Enviar SEFAZ"
        Me.btnEnv.ChooseFromListUID = ""
        Me.btnEnv.Description = ""
        Me.btnEnv.DisplayDesc = False
        Me.btnEnv.FontSize = -1
        Me.btnEnv.FromPane = 0
        Me.btnEnv.Image = ""
        Me.btnEnv.LinkTo = ""
        Me.btnEnv.Location = New System.Drawing.Point(812, 285)
        Me.btnEnv.Name = "btnEnv"
        Me.btnEnv.RightJustified = False
        Me.btnEnv.Size = New System.Drawing.Size(110, 20)
        Me.btnEnv.TabIndex = 150
        Me.btnEnv.Text = "Enviar SEFAZ"
        Me.btnEnv.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.btnEnv.ToPane = 0
        Me.btnEnv.UseVisualStyleBackColor = True
        Me.btnEnv.WithEvents = True
        '
        'lblOSZ
        '
        Me.lblOSZ.AffectsFormMode = True
        Me.lblOSZ.Caption = "Eventos e Mensagens da SEFAZ"
        Me.lblOSZ.Description = ""
        Me.lblOSZ.DisplayDesc = False
        Me.lblOSZ.FontSize = -1
        Me.lblOSZ.FromPane = 0
        Me.lblOSZ.Image = Nothing
        Me.lblOSZ.LinkTo = ""
        Me.lblOSZ.Location = New System.Drawing.Point(6, 288)
        Me.lblOSZ.Name = "lblOSZ"
        Me.lblOSZ.RightJustified = False
        Me.lblOSZ.Size = New System.Drawing.Size(793, 14)
        Me.lblOSZ.TabIndex = 149
        Me.lblOSZ.Text = "Eventos e Mensagens da SEFAZ"
        Me.lblOSZ.TextStyle = SAPbouiCOM.BoTextStyle.ts_UNDERLINE
        Me.lblOSZ.ToPane = 0
        Me.lblOSZ.WithEvents = False
        '
        'lbl14
        '
        Me.lbl14.AffectsFormMode = True
        Me.lbl14.Caption = "Tipo do CT-e"
        Me.lbl14.Description = ""
        Me.lbl14.DisplayDesc = False
        Me.lbl14.FontSize = -1
        Me.lbl14.FromPane = 0
        Me.lbl14.Image = Nothing
        Me.lbl14.LinkTo = "txt14"
        Me.lbl14.Location = New System.Drawing.Point(6, 120)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.RightJustified = False
        Me.lbl14.Size = New System.Drawing.Size(160, 14)
        Me.lbl14.TabIndex = 110
        Me.lbl14.Text = "Tipo do CT-e"
        Me.lbl14.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl14.ToPane = 0
        Me.lbl14.WithEvents = False
        '
        'txt14
        '
        Me.txt14.Active = False
        Me.txt14.AffectsFormMode = True
        Me.txt14.BackColor = -1
        Me.txt14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt14.DataSourceTableName = Nothing
        Me.txt14.DataSourceUID = Nothing
        Me.txt14.Description = ""
        Me.txt14.DisplayDesc = True
        Me.txt14.FontSize = -1
        Me.txt14.FromPane = 0
        Me.txt14.LenDataSource = 1
        Me.txt14.LinkTo = "lbl14"
        Me.txt14.Location = New System.Drawing.Point(181, 120)
        Me.txt14.Multiline = True
        Me.txt14.Name = "txt14"
        Me.txt14.RightJustified = False
        Me.txt14.ShowSearchIconOnGotFocus = False
        Me.txt14.Size = New System.Drawing.Size(241, 14)
        Me.txt14.TabIndex = 109
        Me.txt14.TabOrder = 6
        Me.txt14.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt14.ToPane = 1
        Me.txt14.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt14.WithEvents = True
        '
        'lbl11
        '
        Me.lbl11.AffectsFormMode = True
        Me.lbl11.Caption = "Forma de emissão do CT-e"
        Me.lbl11.Description = ""
        Me.lbl11.DisplayDesc = False
        Me.lbl11.FontSize = -1
        Me.lbl11.FromPane = 0
        Me.lbl11.Image = Nothing
        Me.lbl11.LinkTo = "txt11"
        Me.lbl11.Location = New System.Drawing.Point(6, 100)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.RightJustified = False
        Me.lbl11.Size = New System.Drawing.Size(160, 14)
        Me.lbl11.TabIndex = 108
        Me.lbl11.Text = "Forma de emissão do CT-e"
        Me.lbl11.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl11.ToPane = 0
        Me.lbl11.WithEvents = False
        '
        'txt11
        '
        Me.txt11.Active = False
        Me.txt11.AffectsFormMode = True
        Me.txt11.BackColor = -1
        Me.txt11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt11.DataSourceTableName = Nothing
        Me.txt11.DataSourceUID = Nothing
        Me.txt11.Description = ""
        Me.txt11.DisplayDesc = True
        Me.txt11.FontSize = -1
        Me.txt11.FromPane = 0
        Me.txt11.LenDataSource = 1
        Me.txt11.LinkTo = "lbl11"
        Me.txt11.Location = New System.Drawing.Point(181, 100)
        Me.txt11.Multiline = True
        Me.txt11.Name = "txt11"
        Me.txt11.RightJustified = False
        Me.txt11.ShowSearchIconOnGotFocus = False
        Me.txt11.Size = New System.Drawing.Size(241, 14)
        Me.txt11.TabIndex = 107
        Me.txt11.TabOrder = 5
        Me.txt11.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt11.ToPane = 1
        Me.txt11.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt11.WithEvents = False
        '
        'lbl55
        '
        Me.lbl55.AffectsFormMode = True
        Me.lbl55.Caption = "Funcionário emissor do CTe"
        Me.lbl55.Description = ""
        Me.lbl55.DisplayDesc = False
        Me.lbl55.FontSize = -1
        Me.lbl55.FromPane = 0
        Me.lbl55.Image = Nothing
        Me.lbl55.LinkTo = "txt55"
        Me.lbl55.Location = New System.Drawing.Point(506, 260)
        Me.lbl55.Name = "lbl55"
        Me.lbl55.RightJustified = False
        Me.lbl55.Size = New System.Drawing.Size(162, 14)
        Me.lbl55.TabIndex = 106
        Me.lbl55.Text = "Funcionário emissor do CTe"
        Me.lbl55.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl55.ToPane = 0
        Me.lbl55.WithEvents = False
        '
        'txt55
        '
        Me.txt55.Active = False
        Me.txt55.AffectsFormMode = True
        Me.txt55.BackColor = -1
        Me.txt55.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt55.DataSourceTableName = Nothing
        Me.txt55.DataSourceUID = Nothing
        Me.txt55.Description = ""
        Me.txt55.DisplayDesc = False
        Me.txt55.Enabled = False
        Me.txt55.FontSize = -1
        Me.txt55.FromPane = 0
        Me.txt55.LenDataSource = 20
        Me.txt55.LinkTo = "lbl55"
        Me.txt55.Location = New System.Drawing.Point(681, 260)
        Me.txt55.Multiline = True
        Me.txt55.Name = "txt55"
        Me.txt55.QuebraAutomaticaLinha = False
        Me.txt55.RightJustified = False
        Me.txt55.ScrollBars = SAPbouiCOM.BoScrollBars.sb_None
        Me.txt55.ShowSearchIconOnGotFocus = False
        Me.txt55.Size = New System.Drawing.Size(241, 14)
        Me.txt55.String = ""
        Me.txt55.SuppressZeros = False
        Me.txt55.TabIndex = 105
        Me.txt55.TabOrder = 27
        Me.txt55.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt55.ToPane = 1
        Me.txt55.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt55.Value = ""
        Me.txt55.WithEvents = False
        '
        'txt21
        '
        Me.txt21.Active = False
        Me.txt21.AffectsFormMode = True
        Me.txt21.BackColor = -1
        Me.txt21.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt21.DataSourceTableName = Nothing
        Me.txt21.DataSourceUID = Nothing
        Me.txt21.Description = ""
        Me.txt21.DisplayDesc = True
        Me.txt21.FontSize = -1
        Me.txt21.FromPane = 0
        Me.txt21.LenDataSource = 2
        Me.txt21.LinkTo = "lbl21"
        Me.txt21.Location = New System.Drawing.Point(181, 140)
        Me.txt21.Multiline = True
        Me.txt21.Name = "txt21"
        Me.txt21.RightJustified = False
        Me.txt21.ShowSearchIconOnGotFocus = False
        Me.txt21.Size = New System.Drawing.Size(241, 14)
        Me.txt21.TabIndex = 104
        Me.txt21.TabOrder = 7
        Me.txt21.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt21.ToPane = 1
        Me.txt21.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt21.WithEvents = True
        '
        'lbl15
        '
        Me.lbl15.AffectsFormMode = True
        Me.lbl15.Caption = "Software de emissão do CT-e"
        Me.lbl15.Description = ""
        Me.lbl15.DisplayDesc = False
        Me.lbl15.FontSize = -1
        Me.lbl15.FromPane = 0
        Me.lbl15.Image = Nothing
        Me.lbl15.LinkTo = "txt15"
        Me.lbl15.Location = New System.Drawing.Point(506, 220)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.RightJustified = False
        Me.lbl15.Size = New System.Drawing.Size(160, 14)
        Me.lbl15.TabIndex = 103
        Me.lbl15.Text = "Software de emissão do CT-e"
        Me.lbl15.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl15.ToPane = 0
        Me.lbl15.WithEvents = False
        '
        'txt15
        '
        Me.txt15.Active = False
        Me.txt15.AffectsFormMode = True
        Me.txt15.BackColor = -1
        Me.txt15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt15.DataSourceTableName = Nothing
        Me.txt15.DataSourceUID = Nothing
        Me.txt15.Description = ""
        Me.txt15.DisplayDesc = True
        Me.txt15.Enabled = False
        Me.txt15.FontSize = -1
        Me.txt15.FromPane = 0
        Me.txt15.LenDataSource = 1
        Me.txt15.LinkTo = "lbl15"
        Me.txt15.Location = New System.Drawing.Point(681, 220)
        Me.txt15.Multiline = True
        Me.txt15.Name = "txt15"
        Me.txt15.RightJustified = False
        Me.txt15.ShowSearchIconOnGotFocus = False
        Me.txt15.Size = New System.Drawing.Size(241, 14)
        Me.txt15.TabIndex = 102
        Me.txt15.TabOrder = 25
        Me.txt15.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt15.ToPane = 1
        Me.txt15.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt15.WithEvents = False
        '
        'lbl13
        '
        Me.lbl13.AffectsFormMode = True
        Me.lbl13.Caption = "Tipo do Ambiente"
        Me.lbl13.Description = ""
        Me.lbl13.DisplayDesc = False
        Me.lbl13.FontSize = -1
        Me.lbl13.FromPane = 0
        Me.lbl13.Image = Nothing
        Me.lbl13.LinkTo = "txt13"
        Me.lbl13.Location = New System.Drawing.Point(6, 80)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.RightJustified = False
        Me.lbl13.Size = New System.Drawing.Size(160, 14)
        Me.lbl13.TabIndex = 99
        Me.lbl13.Text = "Tipo do Ambiente"
        Me.lbl13.TextStyle = SAPbouiCOM.BoTextStyle.ts_BOLD
        Me.lbl13.ToPane = 0
        Me.lbl13.WithEvents = False
        '
        'txt13
        '
        Me.txt13.Active = False
        Me.txt13.AffectsFormMode = True
        Me.txt13.BackColor = -1
        Me.txt13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt13.DataSourceTableName = Nothing
        Me.txt13.DataSourceUID = Nothing
        Me.txt13.Description = ""
        Me.txt13.DisplayDesc = True
        Me.txt13.FontSize = -1
        Me.txt13.FromPane = 0
        Me.txt13.LenDataSource = 1
        Me.txt13.LinkTo = "lbl13"
        Me.txt13.Location = New System.Drawing.Point(181, 80)
        Me.txt13.Multiline = True
        Me.txt13.Name = "txt13"
        Me.txt13.RightJustified = False
        Me.txt13.ShowSearchIconOnGotFocus = False
        Me.txt13.Size = New System.Drawing.Size(75, 14)
        Me.txt13.TabIndex = 98
        Me.txt13.TabOrder = 4
        Me.txt13.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.txt13.ToPane = 1
        Me.txt13.TypeDataSource = SAPbouiCOM.BoDataType.dt_SHORT_TEXT
        Me.txt13.WithEvents = False
        '
        'lblCA
        '
        Me.lblCA.AffectsFormMode = True
        Me.lblCA.Caption = "Chave de Acesso "
        Me.lblCA.Description = ""
        Me.lblCA.DisplayDesc = False
        Me.lblCA.FontSize = -1
        Me.lblCA.FromPane = 0
        Me.lblCA.Image = Nothing
        Me.lblCA.LinkTo = "txtCA"
        Me.lblCA.Location = New System.Drawing.Point(6, 10)
        Me.lblCA.Name = "lblCA"
        Me.lblCA.RightJustified = False
        Me.lblCA.Size = New System.Drawing.Size(160, 14)
        Me.lblCA.TabIndex = 96
        Me.lblCA.Text = "Chave de Acesso "
        Me.lblCA.TextStyle = SAPbouiCOM.BoTextStyle.ts_REGULAR
        Me.lblCA.ToPane = 0
        Me.lblCA.WithEvents = False
        '
        'txtCA
        '
        Me.txtCA.Active = False
        Me.txtCA.AffectsFormMode = True
        Me.txtCA.BackColor = -1
        Me.txtCA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCA.DataSourceTableName = Nothing
        Me.txtCA.DataSourceUID = Nothing
        Me.txtCA.Description = ""
        Me.txtCA.DisplayDesc = False
        Me.txtCA.FontSize = -1
        Me.txtCA.FromPane = 0
        Me.txtCA.LenDataSource = 44
        Me.txtCA.LinkTo = "lblCA"
        Me.txtCA.Location = New System.Drawing.Point(181, 10)
        Me.txtCA.Multiline = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
    End Sub
End Class
End Namespace
