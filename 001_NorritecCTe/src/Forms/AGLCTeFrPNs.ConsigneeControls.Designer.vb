Imports B1.Forms
Imports B1.Forms.Adapters

Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits FormAdapter

#Region " Windows Form Designer generated code "

    Friend WithEvents lbl162 As StaticTextAdapter
    Friend WithEvents txt162 As EditTextAdapter
    Friend WithEvents lbl163 As StaticTextAdapter
    Friend WithEvents txt163 As EditTextAdapter
    Friend WithEvents lbl164 As StaticTextAdapter
    Friend WithEvents txt164 As EditTextAdapter
    Friend WithEvents lbl165 As StaticTextAdapter
    Friend WithEvents txt165 As EditTextAdapter
    Friend WithEvents lbl166 As StaticTextAdapter
    Friend WithEvents txt166 As EditTextAdapter
    Friend WithEvents btnMRec As ButtonAdapter
    Friend WithEvents lblRec As StaticTextAdapter
    Friend WithEvents txtRec As ComboBoxAdapter
    Friend WithEvents tabPNDe As TabPage
    Friend WithEvents btnEndDes As ButtonAdapter
    Friend WithEvents btnMDes As ButtonAdapter
    Friend WithEvents lbl178 As StaticTextAdapter
    Friend WithEvents txt178 As EditTextAdapter
    Friend WithEvents lbl179 As StaticTextAdapter
    Friend WithEvents txt179 As EditTextAdapter
    Friend WithEvents lbl180 As StaticTextAdapter
    Friend WithEvents txt180 As EditTextAdapter
    Friend WithEvents lbl181 As StaticTextAdapter
    Friend WithEvents txt181 As EditTextAdapter
    Friend WithEvents lbl182 As StaticTextAdapter
    Friend WithEvents txt182 As EditTextAdapter
    Friend WithEvents lbl183 As StaticTextAdapter
    Friend WithEvents txt183 As EditTextAdapter
    Friend WithEvents lbl184 As StaticTextAdapter
    Friend WithEvents txt184 As EditTextAdapter
    Friend WithEvents lbl185 As StaticTextAdapter
    Friend WithEvents txt185 As EditTextAdapter
    Friend WithEvents lbl186 As StaticTextAdapter
    Friend WithEvents txt186 As EditTextAdapter
    Friend WithEvents lbl177 As StaticTextAdapter
    Friend WithEvents txt177 As EditTextAdapter
    Friend WithEvents lblDes As StaticTextAdapter
    Friend WithEvents txtDes As ComboBoxAdapter
    Friend WithEvents lbl170 As StaticTextAdapter
    Friend WithEvents txt170 As EditTextAdapter
    Friend WithEvents lbl171 As StaticTextAdapter
    Friend WithEvents txt171 As EditTextAdapter
    Friend WithEvents lbl172 As StaticTextAdapter
    Friend WithEvents txt172 As EditTextAdapter
    Friend WithEvents lbl173 As StaticTextAdapter
    Friend WithEvents txt173 As EditTextAdapter
    Friend WithEvents lbl174 As StaticTextAdapter
    Friend WithEvents txt174 As EditTextAdapter
    Friend WithEvents lbl175 As StaticTextAdapter
    Friend WithEvents txt175 As EditTextAdapter
    Friend WithEvents lbl176 As StaticTextAdapter
    Friend WithEvents txt176 As EditTextAdapter
    Friend WithEvents lbl187 As StaticTextAdapter
    Friend WithEvents txt187 As EditTextAdapter
    Friend WithEvents btnLTom As ButtonAdapter
    Friend WithEvents btnLRem As ButtonAdapter
    Friend WithEvents btnLExp As ButtonAdapter
    Friend WithEvents btnLRec As ButtonAdapter
    Friend WithEvents btnLDes As ButtonAdapter
    Friend WithEvents btnCancel As ButtonAdapter

#End Region

End Class
End Namespace
