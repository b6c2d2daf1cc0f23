' Binds a Crystal Reports layout, stored as the embedded resource DACTeOS-R.rpt, to a strongly
' typed ReportClass that CachedDACTeOS_R instantiates. Its section and parameter accessors use
' exactly the same indices as DACTe300a_R; only the resource names differ. Because each lookup is
' positional, the .rpt must keep its sections and parameters in the order assumed here. The
' resource-name setters discard assignments.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

''' <summary>
''' ReportClass loads the layout from the embedded resource identified by FullResourceName, so no
''' file path is involved at run time.
''' </summary>
Public Class DACTeOS_R
    Inherits ReportClass

    ''' <summary>
    ''' The constant must be edited if the .rpt is renamed, because assigning to this property does
    ''' nothing.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "DACTeOS-R.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always True, and the setter is inert.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The namespace-qualified name must equal the manifest name the build gives the embedded .rpt.
    ''' A mismatch leaves the report unable to load its layout.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Norritec.CTe.DACTeOS-R.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

#Region "Designer Sections and Areas Definition"


    ''' <summary>
    ''' These accessors are excluded from the property grid and from designer serialization. Each
    ''' call reads straight from ReportDefinition, so the result always reflects the loaded layout.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property rhsOutros() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 0 is the first section of the loaded layout, whatever it is called.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property rsAereo() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property phs1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Positions and names diverge: PageHeaderSection2 maps to index 3 and
            ' PageHeaderSection1 to index 6. Moving any section in the .rpt silently redirects the
            ' accessors after it.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property d1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property d2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property dtRodoLot() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The five dt properties take consecutive indices 10 through 14, matching the same
            ' slots in DACTe300a_R.
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property dtAereo() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property dtAqua() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property dtFerr() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property dtMultimodal() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property r1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 16 is the last one read, so at least 17 sections must exist in the layout.
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Parameter fields are also fetched by position, so renaming a parameter in the .rpt does not
    ''' break this accessor but reordering does.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DocEntry() As CrystalDecisions.Shared.IParameterField
        Get
            ' Returns the first parameter field, index 0, of the data definition.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
   Public ReadOnly Property Parameter_ObjType() As CrystalDecisions.Shared.IParameterField
        Get
            ' Returns index 1, which requires the layout to declare at least two parameters.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

End Class
