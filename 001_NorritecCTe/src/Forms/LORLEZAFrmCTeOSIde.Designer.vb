Namespace Forms
Partial Public Class LORLEZAFrmCTeOSIde
	Inherits B1.Forms.Adapters.FormAdapter

	Friend WithEvents txtCA As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl2 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt2 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl3 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt3 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl4 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt4 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl6 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt6 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl7 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt7 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl8 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt8 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbld9 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txtd9 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lblh9 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txth9 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl10 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt10 As B1.Forms.Adapters.ComboBoxAdapter
	Friend WithEvents lbl16 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt16 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl18 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt18 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl19 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt19 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl20 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt20 As B1.Forms.Adapters.EditTextAdapter
	Friend WithEvents lbl21 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents lbl22 As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txt22 As B1.Forms.Adapters.ComboBoxAdapter
	Friend WithEvents btnDadComp As B1.Forms.Adapters.ButtonAdapter
	Friend WithEvents btnParNeg As B1.Forms.Adapters.ButtonAdapter
	Friend WithEvents btnServImp As B1.Forms.Adapters.ButtonAdapter
	Friend WithEvents btnFinEmi As B1.Forms.Adapters.ButtonAdapter
	Friend WithEvents btnModal As B1.Forms.Adapters.ButtonAdapter
	Friend WithEvents btnCont As B1.Forms.Adapters.ButtonAdapter
	Friend WithEvents btnCCe As B1.Forms.Adapters.ButtonAdapter
	Friend WithEvents btnAutori As B1.Forms.Adapters.ButtonAdapter
	Friend WithEvents lblCrt As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txtCrt As B1.Forms.Adapters.ComboBoxAdapter
	Friend WithEvents lblVer As B1.Forms.Adapters.StaticTextAdapter
	Friend WithEvents txtVer As B1.Forms.Adapters.ComboBoxAdapter
	Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
End Class
End Namespace
