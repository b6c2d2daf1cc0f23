' Declares the controls and private state for one part of a partial form class built on
' FormAdapter. Controls are WithEvents adapter fields, so methods of the class can handle their
' events through Handles clauses. The other fields hold configuration, an SAPbobsCOM Documents
' object, UI data sources, a grid with its data table, and an ADO.NET DataTable, all shared across
' the class's methods.
Imports B1.Forms.Adapters
Imports System.Data
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Data.SqlClient

Imports Norritec
Imports Norritec.CTe.Models
Imports Norritec.CTe.Helpers

Namespace Forms
    Partial Public Class AGLCTeOsFrSerImp
        Inherits B1.Forms.Adapters.FormAdapter

#Region "Campos do Formulário"

        ''' <summary>
        ''' Friend access lets any code in the same assembly reach these controls, not only this
        ''' class.
        ''' </summary>
        Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents lblVFCP As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txtVFCP As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lblPFCP As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txtPFCP As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lblVPUFD As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txtVPUFD As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lblVPUFR As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txtVPUFR As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lblAliqInt As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txtAliqInt As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lblAliqUFD As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txtAliqUFD As B1.Forms.Adapters.EditTextAdapter
        ''' <summary>
        ''' Short type names resolve through the B1.Forms.Adapters import, so these are the same
        ''' adapter types as the fully qualified fields.
        ''' </summary>
        Friend WithEvents lblBCUFD As StaticTextAdapter
        Friend WithEvents txtBCUFD As EditTextAdapter
        Friend WithEvents btnZIMP2 As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents lblUFDest As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents btnZIMP As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents lbl290 As B1.Forms.Adapters.StaticTextAdapter
        ''' <summary>
        ''' This field wraps a combo box, while the other text fields wrap edit texts.
        ''' </summary>
        Friend WithEvents txt290 As B1.Forms.Adapters.ComboBoxAdapter
        Friend WithEvents lbl291 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt291 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents lbl292 As B1.Forms.Adapters.StaticTextAdapter

#End Region

        Private _Config As Norritec.CTe.Models.ConfigCTeModel
        Private _CTeVersion As enCTeVersion
        Private _Doc As SAPbobsCOM.Documents
        Private _DocFormType As Integer
        Private _FrmCteOS As LORLEZAFrmCTeOSIde
        Private _ConditionsDoc As SAPbouiCOM.Conditions
        Private _DsIde As SAPbouiCOM.DBDataSource
        Private _DsICMS As SAPbouiCOM.DBDataSource
        Private _DsICMS_UFDEST As SAPbouiCOM.DBDataSource
        Private _DsImpFed As SAPbouiCOM.DBDataSource

        ''' <summary>
        ''' These fields lack WithEvents, so no Handles clause can bind to their events.
        ''' </summary>
        Private txtCodigoZoom As EditTextAdapter
        Private txtNomeZoom As EditTextAdapter
        Private txtUFZoom As EditTextAdapter
        Private txtPaisZoom As EditTextAdapter
        Private txtNmPaisZoom As EditTextAdapter
        Private txtCodigoAdicionalZoom As EditTextAdapter

        ''' <summary>
        ''' Both System.Data and SAPbouiCOM are imported and each defines a DataTable type, so the
        ''' bare name would be ambiguous and must be qualified.
        ''' </summary>
        Private _DtMunicipios As System.Data.DataTable

        Private _DtComp As SAPbouiCOM.DataTable
        ''' <summary>
        ''' In the SAP Business One UI API, a Grid is taken from an Item's Specific property, so the
        ''' item and its grid are kept side by side.
        ''' </summary>
        Private _ItemGridComp As SAPbouiCOM.Item
        Private _GridComp As SAPbouiCOM.Grid

    End Class
End Namespace
