' Holds the instance state of a partial form class built on the B1 FormAdapter: configuration and
' CT-e version, a SAPbobsCOM Documents object, a set of DBDataSource fields, and two groups of
' edit-text adapters, each group followed by a System.Data.DataTable. No member here reads or
' writes this state, and every field starts as Nothing, or zero for the Integer and enum fields,
' until it is assigned.
#Region " Imports "

Imports System.Windows.Forms
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

#End Region

Namespace Forms

    Partial Public Class AGLCTeFrPNs
        Inherits B1.Forms.Adapters.FormAdapter

#Region " System Components "

#End Region

#Region " Properties "

        Private _Config As ConfigCTeModel
        Private _CTeVersion As enCTeVersion

        'Objeto do documento para pegar informações preenchidas
        Dim _Doc As SAPbobsCOM.Documents
        ''' <summary>
        ''' Dim at class level declares a Private field, so these have the same access as the
        ''' Private fields around them.
        ''' </summary>
        Dim _DocFormType As Integer
        Dim _FrmCte As LORLEZAFrmCTeIde

        Dim _ConditionsDoc As SAPbouiCOM.Conditions
        ''' <summary>
        ''' There is one DBDataSource field per section. None is bound here, so each one must be
        ''' assigned before it is read.
        ''' </summary>
        Private _DsIde As SAPbouiCOM.DBDataSource
        Private _DsToma4 As SAPbouiCOM.DBDataSource
        Private _DsEnderToma As SAPbouiCOM.DBDataSource
        Private _DsRem As SAPbouiCOM.DBDataSource
        Private _DsExped As SAPbouiCOM.DBDataSource
        Private _DsReceb As SAPbouiCOM.DBDataSource
        Private _DsDest As SAPbouiCOM.DBDataSource
        Private _DsCompl As SAPbouiCOM.DBDataSource

        ''' <summary>
        ''' This first adapter group is declared together with _DtMunicipios, which closes the
        ''' group.
        ''' </summary>
        Private txtCodigoZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtNomeZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtUFZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtPaisZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtNmPaisZoom As B1.Forms.Adapters.EditTextAdapter
        Private txtCodigoAdicionalZoom As B1.Forms.Adapters.EditTextAdapter
        Private _DtMunicipios As System.Data.DataTable
        ''' <summary>
        ''' This second adapter group uses the En suffix and is declared together with _DtEndereco
        ''' at the end of the region.
        ''' </summary>
        Dim txtCodigoZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtTipoZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtLogradouroZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtNumeroZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtComplementoZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtBairroZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtCEPZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtIBGEZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtCidadeZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtUFZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtPaisZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtcPaisZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtCNPJZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtIEZoomEn As B1.Forms.Adapters.EditTextAdapter
        Dim txtcCPFZoomEn As B1.Forms.Adapters.EditTextAdapter
        Private _DtEndereco As System.Data.DataTable

#End Region

    End Class

End Namespace
