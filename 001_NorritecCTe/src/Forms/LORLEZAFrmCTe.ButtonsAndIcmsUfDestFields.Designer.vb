Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents lblOSZ As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents btnEnv As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents lblOCCe As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents btnDACTe As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnXml As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnEnvPN As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents ckCTeGl As B1.Forms.Adapters.CheckBoxAdapter

    Friend WithEvents lblIEToma As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents ddlIEToma As B1.Forms.Adapters.ComboBoxAdapter

    Friend WithEvents lblCgAv As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtCgAv As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblPeriAe As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents lblSegMM As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents lblNumAv As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtNumAv As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblNumAp As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtNumAp As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblCNPJSeg As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtCNPJSeg As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblNmSeg As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtNmSeg As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblDetCont As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents ddlPpUFD As B1.Forms.Adapters.ComboBoxAdapter

    Friend WithEvents lblVFCP As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtVFCP As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblPFCP As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtPFCP As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblVPUFD As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtVPUFD As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblVPUFR As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtVPUFR As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblPpUFD As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents lblAliqInt As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtAliqInt As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblAliqUFD As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtAliqUFD As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblBCUFD As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtBCUFD As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents btnZIMP2 As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents lblUFDest As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents lblObsG As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtObsG As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents lblChvMM As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents txtChvMM As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents btnDup As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents lblLDesc1 As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents lblLDesc2 As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents btnXmlNFe As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnDocSAP As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnRemove As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnEndTom As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnEndRem As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnEndExp As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnEndRec As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents btnEndDes As B1.Forms.Adapters.ButtonAdapter

    Friend WithEvents tabObs As System.Windows.Forms.TabPage

End Class
End Namespace
