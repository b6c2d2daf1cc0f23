Imports CrystalDecisions.CrystalReports.Engine

''' <summary>Typed wrapper over the embedded CCe.rpt, the carta de correção template.</summary>
Public Class CCe1
    Inherits ReportClass

    ''' <summary>
    ''' The setter is empty, so an assigned value is dropped and the getter always returns this
    ''' fixed name.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "CCe.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns True and the setter ignores its value.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' The report engine loads the embedded template under this qualified name, so it must match
    ''' the resource's path in the assembly.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Norritec.CTe.CCe.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
