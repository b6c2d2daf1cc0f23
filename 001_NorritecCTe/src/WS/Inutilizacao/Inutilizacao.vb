Option Strict Off
Option Explicit On

Imports System.Web.Services.Protocols

Imports Norritec.CTe.Layouts.v300

Namespace WS.Inutilizacao

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")> _
    Public Delegate Sub cteInutilizacaoCTCompletedEventHandler(ByVal sender As Object, ByVal e As cteInutilizacaoCTCompletedEventArgs)

End Namespace
