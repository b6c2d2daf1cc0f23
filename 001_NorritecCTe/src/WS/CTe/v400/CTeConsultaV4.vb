' Defines the completion handler type for asynchronous cteConsultaCT calls in the v400 namespace.
Option Strict Off
Option Explicit On

Imports System.Web.Services.Protocols
Imports Norritec.CTe.Layouts.v400

Namespace WS.CTe.v400

    ''' <summary>
    ''' This is a different type from the v300 delegate of the same name, so handlers cannot be
    ''' swapped between them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")> _
    Public Delegate Sub cteConsultaCTCompletedEventHandler(ByVal sender As Object, ByVal e As cteConsultaCTCompletedEventArgs)
End Namespace
