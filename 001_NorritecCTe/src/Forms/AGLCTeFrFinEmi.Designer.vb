Namespace Forms
Partial Public Class AGLCTeFrFinEmi
    Inherits B1.Forms.Adapters.FormAdapter

#Region " Windows Form Designer generated code "

    Friend WithEvents lblODoc As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblONF As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblONFe As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblTpDoc As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtTpDocNf As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents tabF2 As System.Windows.Forms.TabPage
    Friend WithEvents lblCgAv As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtCgAv As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnICarga As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblOInfQ As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl350 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt350 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl351 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt351 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl352 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt352 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents tabF3 As System.Windows.Forms.TabPage
    Friend WithEvents lblOEDA As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents tabF6 As System.Windows.Forms.TabPage
    Friend WithEvents lblOVec As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents tabF7 As System.Windows.Forms.TabPage
    Friend WithEvents btnMSCte As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblOu2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOu1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblSNF As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl400 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt400 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl401 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt401 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl402 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt402 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl403 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt403 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl404 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt404 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl405 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt405 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl406 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt406 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl407 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt407 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl408 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt408 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl409 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt409 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl410 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt410 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl411 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt411 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl414 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt414 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents tabF8 As System.Windows.Forms.TabPage
    Friend WithEvents lbl420 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt420 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents tabF9 As System.Windows.Forms.TabPage
    Friend WithEvents lbl421 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt421 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl422 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt422 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents tabF4 As System.Windows.Forms.TabPage
    Friend WithEvents lblLDesc1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents tabF5 As System.Windows.Forms.TabPage
    Friend WithEvents lblLDesc2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblONFF As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ckAltTom As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
#End Region

End Class
End Namespace
