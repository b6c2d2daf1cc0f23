Option Strict Off
Option Explicit On


Namespace WS.Recepcao

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")> _
    Public Delegate Sub cteRecepcaoLoteCompletedEventHandler(ByVal sender As Object, ByVal e As cteRecepcaoLoteCompletedEventArgs)

End Namespace
