Imports System.Runtime.CompilerServices
Imports B1.Forms

Namespace Forms
Partial Public Class AGLCTeConf
    Inherits B1.Forms.Adapters.FormAdapter

    Friend WithEvents lblCertDig As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtCertDig As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents txtHost As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblHost As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPorta As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblPorta As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtEmail As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblEmail As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtSEmail As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblSEmail As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents pgEmail As System.Windows.Forms.TabPage

    Friend WithEvents lblAmb As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtKey As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblKey As B1.Forms.Adapters.StaticTextAdapter

    Friend WithEvents pgConfig As System.Windows.Forms.TabPage
    Friend WithEvents ddlAmb As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents EditTextAdapter1 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents ButtonAdapter1 As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents StaticTextAdapter1 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents EditTextAdapter2 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents StaticTextAdapter2 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ComboBoxAdapter1 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents StaticTextAdapter3 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents EditTextAdapter3 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents ButtonAdapter2 As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents StaticTextAdapter4 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents EditTextAdapter4 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents StaticTextAdapter5 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents ComboBoxAdapter2 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents StaticTextAdapter6 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblUsr As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtUsr As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents ckSsl As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents ddlFil As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblFil As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents btnUsrDed As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblUsrDed As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtUsrDed As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents ddlMod As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblMod As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lblDtIni As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDtIni As B1.Forms.Adapters.EditTextAdapter

    Friend WithEvents ckPdf As Adapters.CheckBoxAdapter

    Friend WithEvents btnlgDNFe As Adapters.ButtonAdapter
    Friend WithEvents lbllgDNFe As Adapters.StaticTextAdapter
    Friend WithEvents txtlgDNFe As Adapters.EditTextAdapter

    Friend WithEvents btnDirD As Adapters.ButtonAdapter
    Friend WithEvents lblDirD As Adapters.StaticTextAdapter
    Friend WithEvents txtDirD As Adapters.EditTextAdapter

    Friend WithEvents lblDsCpl As Adapters.StaticTextAdapter
    Friend WithEvents txtDsCpl As Adapters.EditTextAdapter

    Friend WithEvents btnDirCU As Adapters.ButtonAdapter
    Friend WithEvents lblDirCU As Adapters.StaticTextAdapter
    Friend WithEvents txtDirCU As Adapters.EditTextAdapter

    Friend WithEvents lblFuso As Adapters.StaticTextAdapter
    Friend WithEvents txtFuso As Adapters.EditTextAdapter

    Friend WithEvents btnLCte As Adapters.ButtonAdapter
    Friend WithEvents lblCodFuso As Adapters.StaticTextAdapter
    Friend WithEvents txtCodFuso As Adapters.EditTextAdapter

    Friend WithEvents btnCodFuso As Adapters.ButtonAdapter
    Friend WithEvents ddlTel As Adapters.ComboBoxAdapter
    Friend WithEvents lblTel As Adapters.StaticTextAdapter

    Friend WithEvents btnEmailT As Adapters.ButtonAdapter
    Friend WithEvents lblEmailT As Adapters.StaticTextAdapter
End Class
End Namespace
