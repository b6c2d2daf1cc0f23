' Binds a Crystal Reports layout, stored as the embedded resource DACTe300a-R.rpt, to a strongly
' typed ReportClass that gives code named access to its sections and its two parameter fields.
' CachedDACTe300a_R creates instances of it. Every accessor reads the loaded definition by
' position, so the order of sections and parameters in the layout must match the indices used
' here. The resource-name properties are constants whose setters ignore assignments.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel

''' <summary>
''' Deriving from ReportClass lets the engine load the layout from the embedded resource named below
''' rather than from a path on disk.
''' </summary>
Public Class DACTe300a_R
    Inherits ReportClass

    ''' <summary>
    ''' The short resource name is fixed because the setter discards assigned values, so a renamed
    ''' .rpt needs this string changed by hand.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "DACTe300a-R.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True, and writes are ignored.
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
    ''' This name is qualified with the assembly's root namespace. It must match the embedded
    ''' resource's manifest name exactly, or the layout cannot be found when the report loads.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Norritec.CTe.DACTe300a-R.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

#Region "Designer Sections and Areas Definition"


    ''' <summary>
    ''' The section accessors below are hidden from the property grid and from designer
    ''' serialization, so generated designer code never persists them. They are views onto the
    ''' loaded definition, not stored state.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property rhsOutros() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Positional lookup: index 0 is whatever section comes first in the layout, regardless
            ' of its name.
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
            ' Names do not follow positions: PageHeaderSection2 is index 3 while
            ' PageHeaderSection5 is index 4. Reordering or inserting sections in the .rpt shifts
            ' every later accessor onto a different section.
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
            ' Indices 10 to 14 hold the dt sections, one per property, in the order dtRodoLot,
            ' dtAereo, dtAqua, dtFerr, dtMultimodal.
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
            ' This is the highest index used, 16, so the layout needs at least 17 sections for
            ' every accessor to resolve.
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Parameter accessors also go by position. The property name is not matched against the
    ''' report's own parameter names.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DocEntry() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 0 of the parameter fields. If the layout lists its parameters in another
            ' order, this returns whichever parameter comes first.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
   Public ReadOnly Property Parameter_ObjType() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 1, so the layout must define at least two parameters.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

End Class
