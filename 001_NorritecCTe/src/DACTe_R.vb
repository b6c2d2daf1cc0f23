Imports CrystalDecisions.CrystalReports.Engine

''' <summary>Typed wrapper over the embedded DACTe-R.rpt, the DACTe template of CT-e version 2.00.</summary>
Public Class DACTe_R
    Inherits ReportClass

    ''' <summary>
    ''' Each property here has an empty setter, so assignments are ignored and the getters always
    ''' return these fixed values.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "DACTe-R.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Namespace-qualified name under which the embedded report template is found among the
    ''' assembly's resources.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Norritec.CTe.DACTe-R.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
