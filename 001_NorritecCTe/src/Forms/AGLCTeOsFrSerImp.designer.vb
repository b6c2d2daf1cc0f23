Imports B1.Forms
Imports B1.Forms.Adapters

Namespace Forms
Partial Public Class AGLCTeOsFrSerImp
    Inherits FormAdapter

    Friend WithEvents txt292 As EditTextAdapter
    Friend WithEvents lbl293 As StaticTextAdapter
    Friend WithEvents txt293 As EditTextAdapter
    Friend WithEvents lbl294 As StaticTextAdapter
    Friend WithEvents txt294 As EditTextAdapter
    Friend WithEvents lbl295 As StaticTextAdapter
    Friend WithEvents txt295 As EditTextAdapter
    Friend WithEvents lblOImp As StaticTextAdapter
    Friend WithEvents lbl270 As StaticTextAdapter
    Friend WithEvents txt270 As EditTextAdapter
    Friend WithEvents lbl271 As StaticTextAdapter
    Friend WithEvents txt271 As EditTextAdapter
    Friend WithEvents lblOPS As StaticTextAdapter
    Friend WithEvents lbl250 As StaticTextAdapter
    Friend WithEvents txt250 As EditTextAdapter
    Friend WithEvents lbl251 As StaticTextAdapter
    Friend WithEvents txt251 As EditTextAdapter
    Friend WithEvents lblCSLL As StaticTextAdapter
    Friend WithEvents txtCSLL As EditTextAdapter
    Friend WithEvents lblINSS As StaticTextAdapter
    Friend WithEvents txtINSS As EditTextAdapter
    Friend WithEvents lblIR As StaticTextAdapter
    Friend WithEvents txtIR As EditTextAdapter
    Friend WithEvents lblPIS As StaticTextAdapter
    Friend WithEvents txtPIS As EditTextAdapter
    Friend WithEvents lblCOF As StaticTextAdapter
    Friend WithEvents txtCOF As EditTextAdapter
    Friend WithEvents btnZIMP3 As ButtonAdapter
    Friend WithEvents lbl300 As StaticTextAdapter
    Friend WithEvents btnCancel As ButtonAdapter

End Class
End Namespace
