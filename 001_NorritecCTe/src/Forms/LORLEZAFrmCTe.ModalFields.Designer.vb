Imports B1.Forms.Adapters

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits FormAdapter

#Region " Windows Form Designer generated code "

    Friend WithEvents txt414 As ComboBoxAdapter
    Friend WithEvents lblSNF As StaticTextAdapter
    Friend WithEvents lblOu2 As StaticTextAdapter
    Friend WithEvents lblOu1 As StaticTextAdapter
    Friend WithEvents btnMSCte As ButtonAdapter
    Friend WithEvents lbl420 As StaticTextAdapter
    Friend WithEvents txt420 As EditTextAdapter
    Friend WithEvents lbl421 As StaticTextAdapter
    Friend WithEvents txt421 As EditTextAdapter
    Friend WithEvents lbl422 As StaticTextAdapter
    Friend WithEvents txt422 As EditTextAdapter
    Friend WithEvents tabAut As TabPage
    Friend WithEvents lblOAut As StaticTextAdapter
    Friend WithEvents tabMod As TabPage
    Friend WithEvents fldModal As FolderAdapter
    Friend WithEvents tabAer As TabPage
    Friend WithEvents tabRod As TabPage
    Friend WithEvents lblOTar As StaticTextAdapter
    Friend WithEvents lblOMA As StaticTextAdapter
    Friend WithEvents lbl450 As StaticTextAdapter
    Friend WithEvents txt450 As EditTextAdapter
    Friend WithEvents lbl451 As StaticTextAdapter
    Friend WithEvents txt451 As EditTextAdapter
    Friend WithEvents lbl452 As StaticTextAdapter
    Friend WithEvents txt452 As EditTextAdapter
    Friend WithEvents lbl455 As StaticTextAdapter
    Friend WithEvents txt455 As ComboBoxAdapter
    Friend WithEvents lbl456 As StaticTextAdapter
    Friend WithEvents txt456 As EditTextAdapter
    Friend WithEvents lbl457 As StaticTextAdapter
    Friend WithEvents txt457 As EditTextAdapter
    Friend WithEvents lbl458 As StaticTextAdapter
    Friend WithEvents txt458 As EditTextAdapter
    Friend WithEvents lblONCar As StaticTextAdapter
    Friend WithEvents tabAqu As TabPage
    Friend WithEvents tabFer As TabPage
    Friend WithEvents tabDut As TabPage
    Friend WithEvents tabMul As TabPage
    Friend WithEvents lblOIM As StaticTextAdapter
    Friend WithEvents lblORod As StaticTextAdapter
    Friend WithEvents lbl470 As StaticTextAdapter
    Friend WithEvents txt470 As EditTextAdapter
    Friend WithEvents lblOCC As StaticTextAdapter
    Friend WithEvents lblOAq As StaticTextAdapter
    Friend WithEvents lbl500 As StaticTextAdapter
    Friend WithEvents txt500 As EditTextAdapter
    Friend WithEvents lbl501 As StaticTextAdapter
    Friend WithEvents txt501 As EditTextAdapter
    Friend WithEvents lbl504 As StaticTextAdapter
    Friend WithEvents txt504 As EditTextAdapter
    Friend WithEvents lbl505 As StaticTextAdapter
    Friend WithEvents txt505 As EditTextAdapter
    Friend WithEvents lbl506 As StaticTextAdapter
    Friend WithEvents txt506 As ComboBoxAdapter
    Friend WithEvents lbl511 As StaticTextAdapter
    Friend WithEvents txt511 As EditTextAdapter
    Friend WithEvents lbl550 As StaticTextAdapter
    Friend WithEvents txt550 As ComboBoxAdapter
    Friend WithEvents lbl551 As StaticTextAdapter
    Friend WithEvents txt551 As EditTextAdapter
    Friend WithEvents lbl553 As StaticTextAdapter
    Friend WithEvents txt553 As EditTextAdapter
    Friend WithEvents lbl554 As StaticTextAdapter
    Friend WithEvents txt554 As ComboBoxAdapter
    Friend WithEvents lbl555 As StaticTextAdapter
    Friend WithEvents txt555 As ComboBoxAdapter
    Friend WithEvents lblOFE As StaticTextAdapter
    Friend WithEvents lblODV As StaticTextAdapter
    Friend WithEvents lbl600 As StaticTextAdapter
    Friend WithEvents txt600 As EditTextAdapter
    Friend WithEvents lbl601 As StaticTextAdapter
    Friend WithEvents txt601 As EditTextAdapter
    Friend WithEvents lbl602 As StaticTextAdapter
    Friend WithEvents txt602 As EditTextAdapter
    Friend WithEvents lbl610 As StaticTextAdapter
    Friend WithEvents txt610 As EditTextAdapter
    Friend WithEvents lbl611 As StaticTextAdapter
    Friend WithEvents txt611 As ComboBoxAdapter


#End Region

End Class
End Namespace
