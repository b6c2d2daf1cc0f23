' Defines the completion handler type for asynchronous cteRecepcaoEvento calls in the
' WS.CTeRecepcaoEventoV4 namespace.
Option Strict Off
Option Explicit On

Imports System.Web.Services.Protocols

Imports Norritec.CTe.Layouts.v400

Namespace WS.CTeRecepcaoEventoV4

    ''' <summary>
    ''' This is a different type from the same-named delegate in WS.RecepcaoEvento.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")> _
    Public Delegate Sub cteRecepcaoEventoCompletedEventHandler(ByVal sender As Object, ByVal e As cteRecepcaoEventoCompletedEventArgs)
End Namespace
