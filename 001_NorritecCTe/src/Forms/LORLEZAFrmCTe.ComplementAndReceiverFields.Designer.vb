Imports B1.Forms
Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

#Region " Controles del Formulario "
    Friend WithEvents lbl30 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt30 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblRet As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblFC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnZTerP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnZIniP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl23 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt23 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl24 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt24 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl25 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt25 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl26 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt26 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl27 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt27 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl28 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt28 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl55 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt55 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl58 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt58 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl70 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt70 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl71 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt71 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl72 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt72 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblPC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOF As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblOC As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents tabVlr As TabPage
    Friend WithEvents tabPns As TabPage
    Friend WithEvents fldPN As B1.Forms.Adapters.FolderAdapter
    Friend WithEvents tabPNTo As TabPage
    Friend WithEvents tabPNRe As TabPage
    Friend WithEvents tabPNEx As TabPage
    Friend WithEvents tabRR As TabPage
    Friend WithEvents tabPNDe As TabPage
    Friend WithEvents lbl150 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt150 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl151 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt151 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl152 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt152 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl153 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt153 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl154 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt154 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl155 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt155 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl156 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt156 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl157 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt157 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl158 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt158 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl159 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt159 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl160 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt160 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl161 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt161 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl162 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt162 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl163 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt163 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl164 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt164 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl165 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt165 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl166 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt166 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnMRec As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblRec As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtRec As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblPNE As B1.Forms.Adapters.StaticTextAdapter
#End Region

End Class
End Namespace
