Option Strict Off
Option Explicit On

Imports System.Web.Services.Protocols

Imports Norritec.CTe.WS.RecepcaoOS
Imports Norritec.CTe.Layouts.v300


Namespace WS.RecepcaoOS

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")> _
    Public Delegate Sub cteRecepcaoOSCompletedEventHandler(ByVal sender As Object, ByVal e As cteRecepcaoOSCompletedEventArgs)

End Namespace
