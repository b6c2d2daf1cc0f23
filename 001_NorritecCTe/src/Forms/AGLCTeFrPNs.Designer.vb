Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Controls"

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents fldPN As B1.Forms.Adapters.FolderAdapter

    'ItensTomador
    Friend WithEvents tabPNTo As System.Windows.Forms.TabPage
    Friend WithEvents btnEndTom As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblIEToma As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ddlIEToma As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblPNT As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPNT As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblObsTom As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnMET As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl43 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt43 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl44 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt44 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl45 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt45 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl46 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt46 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl47 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt47 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl48 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt48 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl49 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt49 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl50 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt50 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl51 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt51 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl52 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt52 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl36 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt36 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl37 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt37 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl38 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt38 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl39 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt39 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl40 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt40 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl41 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt41 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl42 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt42 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl33 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt33 As B1.Forms.Adapters.ComboBoxAdapter

    'ItensRemetente
    Friend WithEvents tabPNRe As System.Windows.Forms.TabPage
    Friend WithEvents btnEndRem As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblPNR As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPNR As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnMRem As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblSRem As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtSRem As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl80 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt80 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl81 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt81 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl82 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt82 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl83 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt83 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl84 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt84 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl85 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt85 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl86 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt86 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl87 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt87 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl88 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt88 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl89 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt89 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl90 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt90 As B1.Forms.Adapters.EditTextAdapter

#End Region

End Class
End Namespace
