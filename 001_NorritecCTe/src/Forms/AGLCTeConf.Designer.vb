Namespace Forms
Partial Class AGLCTeConf
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents txtPassoI As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblTpEnd As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ddlTpEnd As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents btnDirCCu As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblDirCCu As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDirCCu As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnDirOSCU As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbDirOSCU As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDirOSCU As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblVCte As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ddlVCte As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblVCteO As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ddlVCteO As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents pgConfig2 As TabPage
    Friend WithEvents ckSemRem As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckSemExRc As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckImpFedOS As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckVlAveAut As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ckSVal As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents AbaConf As B1.Forms.Adapters.FolderAdapter

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
End Namespace
