' Declares the event-bound controls and the private state of a form class built on FormAdapter:
' buttons, labels, combo boxes, a text field, database-bound data sources, an SDK document object
' and an events grid.
#Region "Imports"

Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

#End Region

Namespace Forms
    Partial Public Class LORLEZAFrmCTeOSIde
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' Declared WithEvents so that procedures marked Handles on these fields receive their
        ''' events, and Friend so the rest of the assembly can reach them.
        ''' </summary>
        Friend WithEvents btnUP As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnDup As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnXml As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnEnvPN As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnDACTe As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents btnEnv As B1.Forms.Adapters.ButtonAdapter
        Friend WithEvents lblOSZ As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents lbl14 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt14 As B1.Forms.Adapters.ComboBoxAdapter
        Friend WithEvents lbl11 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt11 As B1.Forms.Adapters.ComboBoxAdapter
        Friend WithEvents lbl55 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt55 As B1.Forms.Adapters.EditTextAdapter
        Friend WithEvents txt21 As B1.Forms.Adapters.ComboBoxAdapter
        Friend WithEvents lbl15 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt15 As B1.Forms.Adapters.ComboBoxAdapter
        Friend WithEvents lbl13 As B1.Forms.Adapters.StaticTextAdapter
        Friend WithEvents txt13 As B1.Forms.Adapters.ComboBoxAdapter
        Friend WithEvents lblCA As B1.Forms.Adapters.StaticTextAdapter

#Region "Variáveis"

        Private _Config As ConfigCTeModel
        Private _CTeVersion As enCTeVersion
        Private _Doc As SAPbobsCOM.Documents
        Private _DocFormType As Integer
        ''' <summary>
        ''' Conditions is the UI API filter object that DBDataSource.Query accepts to restrict the
        ''' rows it loads.
        ''' </summary>
        Private _ConditionsDoc As SAPbouiCOM.Conditions
        Private _DsIde As SAPbouiCOM.DBDataSource

        Private existeIde As Boolean
        Private _DsCompl As SAPbouiCOM.DBDataSource

        Private _carregarPn As Boolean

        ''' <summary>
        ''' The events Grid, its Item and a DataTable are kept together because a UI API grid
        ''' displays the rows of a DataTable.
        ''' </summary>
        Private _DtEventos As SAPbouiCOM.DataTable
        Private _ItemGridEventos As SAPbouiCOM.Item
        Private _GridEventos As SAPbouiCOM.Grid

#End Region

    End Class


End Namespace
