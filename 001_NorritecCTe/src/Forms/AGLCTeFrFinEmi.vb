' Declares the state of a partial form class built on the B1 form adapter. It holds button, folder
' and tab page controls, SAP Business One document objects, database data sources and zoom
' helpers. It also holds several groups of a data table, an item and a grid. Fields declared
' WithEvents let the class's methods handle their events through Handles clauses.
Imports B1.Forms

Namespace Forms
    Partial Public Class AGLCTeFrFinEmi
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' These controls are Friend, so any code in the same assembly can reach them, not just
        ''' this class.
        ''' </summary>
        Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents fldFin As B1.Forms.Adapters.FolderAdapter
        Friend WithEvents tabF1 As System.Windows.Forms.TabPage
        Friend WithEvents btnRemove As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnDocSAP As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnXmlNFe As B1.Forms.Adapters.ButtonAdapter

        Private _Config As Models.ConfigCTeModel
        Private _CTeVersion As Models.enCTeVersion
        Private _Doc As SAPbobsCOM.Documents
        Private _DocFormType As Integer
        Private _DocOri As SAPbobsCOM.Documents
        Private _SBOCompany As SAPbouiCOM.Company
        Private _FrmCte As LORLEZAFrmCTeIde
        Private _ConditionsDoc As SAPbouiCOM.Conditions
        Private _DsIde As SAPbouiCOM.DBDataSource
        Private _DsInfCteSub As SAPbouiCOM.DBDataSource
        ''' <summary>
        ''' The zoom helper fields are WithEvents, so events they raise can be handled by methods of
        ''' this class.
        ''' </summary>
        Private WithEvents _ZoomMSCte As Helpers.ZoomHelper
        Private _DsICMS_UFDEST As SAPbouiCOM.DBDataSource
        ''' <summary>
        ''' Declaring _Application WithEvents lets the class handle application-level events of the
        ''' SAP UI API.
        ''' </summary>
        Private WithEvents _Application As SAPbouiCOM.Application
        Private WithEvents _ZoomImpUFDest As Helpers.ZoomHelper
        Private WithEvents _ZoomMunicipios As Helpers.ZoomHelper
        Private txtCodigoZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtNomeZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtUFZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtPaisZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtNmPaisZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtCodigoAdicionalZoom As B1.Forms.Adapters.EditTextAdapter
        ''' <summary>
        ''' _DtMunicipios is a System.Data.DataTable, unlike the SAPbouiCOM.DataTable fields below,
        ''' so it cannot serve directly as the DataTable of a SAPbouiCOM.Grid.
        ''' </summary>
        Private _DtMunicipios As System.Data.DataTable
        ''' <summary>
        ''' Each grid is kept as a triple: the SAPbouiCOM.DataTable holding its rows, the form Item
        ''' that places it, and the Grid object itself.
        ''' </summary>
        Private _DtEmiDocAnt As SAPbouiCOM.DataTable
        Private _ItemGridEmiDocAnt As SAPbouiCOM.Item
        Private _GridEmiDocAnt As SAPbouiCOM.Grid
        Private _DtVeicNovos As SAPbouiCOM.DataTable
        Private _ItemGridVeicNovos As SAPbouiCOM.Item
        Private _GridVeicNovos As SAPbouiCOM.Grid
        Private _DtInfq As SAPbouiCOM.DataTable
        Private _ItemGridInfq As SAPbouiCOM.Item
        Private _GridInfq As SAPbouiCOM.Grid
        ''' <summary>
        ''' A DBDataSource reads rows of a database table, while the grid's DataTable holds
        ''' form-side data.
        ''' </summary>
        Private _DsInfq As SAPbouiCOM.DBDataSource
        Private _DtInfNFe As SAPbouiCOM.DataTable
        Private _ItemGridInfNFe As SAPbouiCOM.Item
        Private _GridInfNFe As SAPbouiCOM.Grid
        Private _DtInfNf As SAPbouiCOM.DataTable
        Private _ItemGridInfNf As SAPbouiCOM.Item
        Private _GridInfNf As SAPbouiCOM.Grid
        Private _DtInfOutros As SAPbouiCOM.DataTable
        Private _ItemGridInfOutros As SAPbouiCOM.Item
        Private _GridInfOutros As SAPbouiCOM.Grid
        Private _DtInfNFF As SAPbouiCOM.DataTable
        Private _ItemGridInfNFF As SAPbouiCOM.Item
        Private _GridInfNFF As SAPbouiCOM.Grid
    End Class
End Namespace
