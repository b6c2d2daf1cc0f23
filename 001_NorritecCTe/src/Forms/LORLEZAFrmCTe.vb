' Holds the field declarations of a form class built on B1.Forms.Adapters.FormAdapter, with no
' methods of its own. Screen controls appear as label and input pairs wrapped in B1 adapter types.
' Alongside them sit SAP Business One UI API data sources, grids and data tables, and one DI API
' document object. Controls and zoom helpers declared WithEvents let handler methods attach
' through Handles clauses, so their events reach the class as soon as each field is assigned.
' Every field starts as Nothing, False, 0 or its enum's zero value, so any code that reads one has
' to run after it has been set.
Imports Microsoft.VisualBasic.FileIO
Imports System.Reflection.Emit
Imports System.Security.Cryptography
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Norritec.CTe.Forms.LORLEZAFrmCTeACBrMonitorPLUS
Imports Norritec.CTe.Forms.LORLEZAFrmCTeConselho
Imports Norritec.CTe.Models

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' WithEvents on these adapter fields wires any method with a matching Handles clause to the
    ''' control when the field is assigned. If the field is later set to another control or to
    ''' Nothing, the handlers are unwired from the old control.
    ''' </summary>
    Friend WithEvents txtPNE As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnMEXP As B1.Forms.Adapters.ButtonAdapter
    ''' <summary>
    ''' From here on, controls mostly come in pairs that share a numeric suffix: an lbl
    ''' StaticTextAdapter for the caption, followed by a txt input adapter. The suffixes are used as
    ''' they stand, and nothing declared here gives them a meaning.
    ''' </summary>
    Friend WithEvents lbl126 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt126 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl127 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt127 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl128 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt128 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl129 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt129 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl130 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt130 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl140 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt140 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl141 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt141 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl142 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt142 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl143 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt143 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl144 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt144 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl120 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt120 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl121 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt121 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl122 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt122 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl123 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt123 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl124 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt124 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl125 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt125 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblExp As B1.Forms.Adapters.StaticTextAdapter
    ''' <summary>
    ''' Despite its txt prefix, this field is a ComboBoxAdapter, not an EditTextAdapter, so code
    ''' that treats every txt field as an edit text would fail on it. txt33, txtSRem and txtDes are
    ''' combo boxes in the same way.
    ''' </summary>
    Friend WithEvents txtExp As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblPNT As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPNT As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblObsTom As B1.Forms.Adapters.StaticTextAdapter
    ''' <summary>
    ''' btnMET, like btnMEXP, btnMRem and btnMDes, is a ButtonAdapter whose click can be handled
    ''' through its WithEvents declaration.
    ''' </summary>
    Friend WithEvents btnMET As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl43 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt43 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl44 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt44 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl45 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt45 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl46 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt46 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl47 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt47 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl48 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt48 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl49 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt49 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl50 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt50 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl51 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt51 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl52 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt52 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl36 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt36 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl37 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt37 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl38 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt38 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl39 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt39 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl40 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt40 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl41 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt41 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl42 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt42 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl33 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt33 As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lblPNR As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtPNR As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnMRem As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lblSRem As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtSRem As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl80 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt80 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl81 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt81 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl82 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt82 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl83 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt83 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl84 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt84 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl85 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt85 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl86 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt86 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl87 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt87 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl88 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt88 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl89 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt89 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl90 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt90 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl91 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt91 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl92 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt92 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl93 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt93 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl94 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt94 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl95 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt95 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl96 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt96 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents btnMDes As B1.Forms.Adapters.ButtonAdapter
    Friend WithEvents lbl178 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt178 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl179 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt179 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl180 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt180 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl181 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt181 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl182 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt182 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl183 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt183 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl184 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt184 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl185 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt185 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl186 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt186 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl177 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt177 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lblDes As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txtDes As B1.Forms.Adapters.ComboBoxAdapter
    Friend WithEvents lbl170 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt170 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl171 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt171 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl172 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt172 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl173 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt173 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl174 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt174 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl175 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt175 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl176 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt176 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl187 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt187 As B1.Forms.Adapters.EditTextAdapter
    Friend WithEvents lbl250 As B1.Forms.Adapters.StaticTextAdapter
    Friend WithEvents txt250 As B1.Forms.Adapters.EditTextAdapter
    ''' <summary>
    ''' Configuration model typed from Norritec.CTe.Models; it stays Nothing until assigned, so
    ''' reading its members before then throws.
    ''' </summary>
    Private _Config As ConfigCTeModel
    ''' <summary>
    ''' Enum-typed field; until assigned it holds whichever enCTeVersion member has the value zero.
    ''' </summary>
    Private _CTeVersion As enCTeVersion

    ''' <summary>
    ''' Fields declared with Dim at class level are Private, the same as the two Private fields
    ''' above. This one holds a DI API Documents object, which works on business documents through
    ''' the company connection rather than through the screen.
    ''' </summary>
    Dim _Doc As SAPbobsCOM.Documents
    ''' <summary>
    ''' Integer form type, which reads 0 until something assigns it.
    ''' </summary>
    Dim _DocFormType As Integer
    ''' <summary>
    ''' UI API Conditions collection, the type passed to DBDataSource.Query or to a ChooseFromList
    ''' to restrict which rows come back.
    ''' </summary>
    Dim _ConditionsDoc As SAPbouiCOM.Conditions

    ''' <summary>
    ''' Each DBDataSource here is bound to one database table registered on the form. Values are
    ''' read and written with GetValue and SetValue at a row offset, and the form's bound items show
    ''' whatever row the source currently holds.
    ''' </summary>
    Dim _DsIde As SAPbouiCOM.DBDataSource
    Dim _DsToma4 As SAPbouiCOM.DBDataSource
    Dim _DsEnderToma As SAPbouiCOM.DBDataSource
    Dim _DsCompl As SAPbouiCOM.DBDataSource
    Dim _DsPrevEnt As SAPbouiCOM.DBDataSource
    Dim _DsRem As SAPbouiCOM.DBDataSource
    Dim _DsLocColeta As SAPbouiCOM.DBDataSource
    Dim _DsExped As SAPbouiCOM.DBDataSource
    Dim _DsReceb As SAPbouiCOM.DBDataSource
    Dim _DsDest As SAPbouiCOM.DBDataSource
    Dim _DsLocEnt As SAPbouiCOM.DBDataSource

    Dim _DsICMS As SAPbouiCOM.DBDataSource
    Dim _DsInfCteSub As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' ZoomHelper instance declared WithEvents so its events can be handled with Handles clauses.
    ''' _ZoomPortos, _ZoomImp, _ZoomImpUFDest and _ZoomMunicipios are declared the same way.
    ''' </summary>
    Dim WithEvents _ZoomMSCte As Helpers.ZoomHelper


    Dim _DsICMS_UFDEST As SAPbouiCOM.DBDataSource

    ''' <summary>
    ''' One DBDataSource per field in this group, used in the same GetValue and SetValue arrangement
    ''' as the sources above.
    ''' </summary>
    Dim _DsAereo As SAPbouiCOM.DBDataSource
    Dim _DsRodo As SAPbouiCOM.DBDataSource
    Dim _DsAquav As SAPbouiCOM.DBDataSource
    Dim _DsFerrov As SAPbouiCOM.DBDataSource
    Dim _DsDuto As SAPbouiCOM.DBDataSource
    Dim _DsMultimodal As SAPbouiCOM.DBDataSource


    ''' <summary>
    ''' Holding the Application WithEvents subscribes the class to application-wide UI API events
    ''' such as ItemEvent and MenuEvent. These fire for every open form, so a handler here has to
    ''' check the form identifier before acting.
    ''' </summary>
    Dim WithEvents _Application As SAPbouiCOM.Application
    Dim WithEvents _ZoomPortos As Helpers.ZoomHelper
    ''' <summary>
    ''' Unlike the surrounding controls, this is a raw SAPbouiCOM.EditText with no adapter wrapper
    ''' and no WithEvents, so no Handles clause can target it.
    ''' </summary>
    Dim txtPortos As SAPbouiCOM.EditText
    ''' <summary>
    ''' Boolean flag that stays False until set.
    ''' </summary>
    Dim _carregarPn As Boolean
    Dim WithEvents _ZoomImp As Helpers.ZoomHelper
    Dim WithEvents _ZoomImpUFDest As Helpers.ZoomHelper
    Dim WithEvents _ZoomMunicipios As Helpers.ZoomHelper
    ''' <summary>
    ''' These zoom-related adapters are declared without WithEvents, so Handles clauses cannot
    ''' target them, and any event handling for them must be attached some other way.
    ''' </summary>
    Dim txtCodigoZoom As B1.Forms.Adapters.EditTextAdapter
    Dim txtNomeZoom As B1.Forms.Adapters.EditTextAdapter
    Dim txtUFZoom As B1.Forms.Adapters.EditTextAdapter
    Dim txtPaisZoom As B1.Forms.Adapters.EditTextAdapter
    Dim txtNmPaisZoom As B1.Forms.Adapters.EditTextAdapter
    Dim txtCodigoAdicionalZoom As B1.Forms.Adapters.EditTextAdapter
    ''' <summary>
    ''' Unlike the other data tables, this one has no SAPbouiCOM qualifier. Its type is therefore
    ''' whichever DataTable the project's imports resolve to, not the UI API form data table.
    ''' </summary>
    Dim _DtMunicipios As DataTable
    ''' <summary>
    ''' Each grid from here on is described by a trio of fields. A SAPbouiCOM.DataTable holds the
    ''' rows, an Item positions and shows the control, and the Grid taken from that Item displays
    ''' whatever DataTable is assigned to it.
    ''' </summary>
    Dim _DtPass As SAPbouiCOM.DataTable
    Dim _ItemGridPass As SAPbouiCOM.Item
    Dim _GridPass As SAPbouiCOM.Grid

    ''' <summary>
    ''' Same DataTable, Item and Grid trio as _DtPass.
    ''' </summary>
    Dim _DtObsC As SAPbouiCOM.DataTable
    Dim _ItemGridObsC As SAPbouiCOM.Item
    Dim _GridObsC As SAPbouiCOM.Grid

    ''' <summary>
    ''' Same DataTable, Item and Grid trio as _DtPass.
    ''' </summary>
    Dim _DtObsFisco As SAPbouiCOM.DataTable
    Dim _ItemGridObsFisco As SAPbouiCOM.Item
    Dim _GridObsFisco As SAPbouiCOM.Grid

    ''' <summary>
    ''' Same DataTable, Item and Grid trio as _DtPass.
    ''' </summary>
    Dim _DtComp As SAPbouiCOM.DataTable
    Dim _ItemGridComp As SAPbouiCOM.Item
    Dim _GridComp As SAPbouiCOM.Grid

    Dim _DtEmiDocAnt As SAPbouiCOM.DataTable
    Dim _ItemGridEmiDocAnt As SAPbouiCOM.Item
    Dim _GridEmiDocAnt As SAPbouiCOM.Grid

    Dim _DtPeriAereo As SAPbouiCOM.DataTable
    Dim _ItemGridPeriAereo As SAPbouiCOM.Item
    Dim _GridPeriAereo As SAPbouiCOM.Grid

    Dim _DtVeicNovos As SAPbouiCOM.DataTable
    Dim _ItemGridVeicNovos As SAPbouiCOM.Item
    Dim _GridVeicNovos As SAPbouiCOM.Grid

    Dim _DtInfq As SAPbouiCOM.DataTable
    Dim _ItemGridInfq As SAPbouiCOM.Item
    Dim _GridInfq As SAPbouiCOM.Grid
    ''' <summary>
    ''' This group carries a DBDataSource alongside its DataTable, Item and Grid. It is the only
    ''' grid group in this class with both kinds of source, so its rows can live in either one.
    ''' </summary>
    Dim _DsInfq As SAPbouiCOM.DBDataSource

    ''' <summary>
    ''' Same DataTable, Item and Grid trio as _DtPass.
    ''' </summary>
    Dim _DtAutXMl As SAPbouiCOM.DataTable
    Dim _ItemGridAutXMl As SAPbouiCOM.Item
    Dim _GridAutXMl As SAPbouiCOM.Grid

    Dim _DtInfManu As SAPbouiCOM.DataTable
    Dim _ItemGridInfManu As SAPbouiCOM.Item
    Dim _GridInfManu As SAPbouiCOM.Grid

    Dim _DtOcc As SAPbouiCOM.DataTable
    Dim _ItemGridOcc As SAPbouiCOM.Item
    Dim _GridOcc As SAPbouiCOM.Grid

    Dim _DtBalsa As SAPbouiCOM.DataTable
    Dim _ItemGridBalsa As SAPbouiCOM.Item
    Dim _GridBalsa As SAPbouiCOM.Grid

    Dim _DtDetCont As SAPbouiCOM.DataTable
    Dim _ItemGridDetCont As SAPbouiCOM.Item
    Dim _GridDetCont As SAPbouiCOM.Grid

    Dim _DtFerroEnv As SAPbouiCOM.DataTable
    Dim _ItemGridFerroEnv As SAPbouiCOM.Item
    Dim _GridFerroEnv As SAPbouiCOM.Grid

    ''' <summary>
    ''' Same DataTable, Item and Grid trio as _DtPass.
    ''' </summary>
    Dim _DtInfNFe As SAPbouiCOM.DataTable
    Dim _ItemGridInfNFe As SAPbouiCOM.Item
    Dim _GridInfNFe As SAPbouiCOM.Grid

    Dim _DtInfNf As SAPbouiCOM.DataTable
    Dim _ItemGridInfNf As SAPbouiCOM.Item
    Dim _GridInfNf As SAPbouiCOM.Grid

    Dim _DtInfOutros As SAPbouiCOM.DataTable
    Dim _ItemGridInfOutros As SAPbouiCOM.Item
    Dim _GridInfOutros As SAPbouiCOM.Grid

    ''' <summary>
    ''' Same DataTable, Item and Grid trio as _DtPass.
    ''' </summary>
    Dim _DtEventos As SAPbouiCOM.DataTable
    Dim _ItemGridEventos As SAPbouiCOM.Item
    Dim _GridEventos As SAPbouiCOM.Grid

    ''' <summary>
    ''' Last grid trio, following the same DataTable, Item and Grid arrangement as the groups above.
    ''' </summary>
    Dim _DtEvCCeCTe As SAPbouiCOM.DataTable
    Dim _ItemGridEvCCeCTe As SAPbouiCOM.Item
    Dim _GridEvCCeCTe As SAPbouiCOM.Grid


End Class
End Namespace
