Imports B1.Forms
Imports SAPbobsCOM
Imports SAPbouiCOM

Namespace Forms
Partial Public Class LORLEZAFrmCTeIde
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' WithEvents binds handlers declared with Handles to whatever adapter is currently in the
    ''' field. Assigning a new adapter or Nothing detaches those handlers from the old one.
    ''' </summary>
    Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
    ''' <summary>
    ''' Each adapter field below is declared WithEvents like btnUP, so the same handler binding
    ''' applies to every one of them; replacing a field's adapter moves any Handles-bound handlers
    ''' to the new instance.
    ''' </summary>
    Friend WithEvents btnDup As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblChvMM As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtChvMM As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblObsG As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtObsG As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents ckCTeGl As B1.Forms.Adapters.CheckBoxAdapter
    Friend WithEvents btnXml As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnEnvPN As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnDACTe As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnEnv As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblOSZ As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl14 As B1.Forms.Adapters.StaticTextAdapter
    ''' <summary>
    ''' Some fields with the txt prefix hold ComboBoxAdapter rather than EditTextAdapter, so code
    ''' that reads or writes them must use combo box members; check the declared type before
    ''' changing a control's value.
    ''' </summary>
    Friend WithEvents txt14 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl11 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt11 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl55 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt55 As B1.Forms.Adapters.EditTextAdapter
    ''' <summary>
    ''' txt21 has no label declared beside it; its label, lbl21, is declared further down next to
    ''' lbl22, so the label and input pairs are not kept in strict order.
    ''' </summary>
    Friend WithEvents txt21 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl15 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt15 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl13 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt13 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblCA As B1.Forms.Adapters.StaticTextAdapter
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
    ''' <summary>
    ''' This is the label for txt21, declared apart from that input.
    ''' </summary>
    Friend WithEvents lbl21 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents lbl22 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt22 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents btnDadComp As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnParNeg As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnEntRet As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnServImp As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnFinEmi As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnObsCCe As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnAutori As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnModal As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents btnCont As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblCrt As B1.Forms.Adapters.StaticTextAdapter
    ''' <summary>
    ''' txtCrt and txtVer are both combo box adapters, so their values come from a fixed list rather
    ''' than free text.
    ''' </summary>
    Friend WithEvents txtCrt As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblVer As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtVer As B1.Forms.Adapters.ComboBoxAdapter
    ''' <summary>
    ''' btnCancel is the last adapter field; the fields after it hold configuration, document and
    ''' data-source state rather than controls.
    ''' </summary>
    Friend WithEvents btnCancel As B1.Forms.Adapters.ButtonAdapter


    ''' <summary>
    ''' An object field, so it stays Nothing until something assigns it; code that reads its members
    ''' before then will raise a NullReferenceException.
    ''' </summary>
    Private _Config As Models.ConfigCTeModel
    ''' <summary>
    ''' An enum field starts at the enum's zero value, not at a chosen version, until it is
    ''' assigned.
    ''' </summary>
    Private _CTeVersion As Models.enCTeVersion

    ''' <summary>
    ''' A DI API business object, separate from the form's UI data sources; edits made through the
    ''' data sources do not reach this object unless code copies them across.
    ''' </summary>
    Private _Doc As SAPbobsCOM.Documents
    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Private _DocFormType As Integer
    ''' <summary>
    ''' A UI API Conditions collection; passing it to a DBDataSource Query limits which rows that
    ''' source loads, and Nothing loads without filtering.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    Private _DsIde As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' A Boolean field starts as False, so this reads False until something sets it.
    ''' </summary>
    Private existeIde As Boolean

    ''' <summary>
    ''' Each DBDataSource is bound to a single table, so a second table on the same form needs its
    ''' own data source field.
    ''' </summary>
    Private _DsCompl As SAPbouiCOM.DBDataSource

    ''' <summary>
    ''' Because this field is WithEvents, it receives application-wide UI API events. Those events
    ''' are raised for every open form, not only this one, so any handler tied to this field must
    ''' check which form raised the event before acting.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' A Grid shows the rows of the DataTable assigned to its DataTable property, so the table must
    ''' be filled and bound before any rows appear.
    ''' </summary>
    Private _DtEventos As SAPbouiCOM.DataTable
    ''' <summary>
    ''' The form item that hosts the grid; its Specific property yields the Grid object held in the
    ''' next field.
    ''' </summary>
    Private _ItemGridEventos As SAPbouiCOM.Item
    Private _GridEventos As SAPbouiCOM.Grid

End Class
End Namespace
