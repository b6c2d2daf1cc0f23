' Defines the handler type that is raised when an asynchronous cteConsultaCT call completes in the
' v300 namespace.
Option Strict Off
Option Explicit On

Imports System.Web.Services.Protocols

Imports Norritec.CTe.Layouts.v300

Namespace WS.CTe.v300

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")> _
    Public Delegate Sub cteConsultaCTCompletedEventHandler(ByVal sender As Object, ByVal e As cteConsultaCTCompletedEventArgs)

End Namespace
