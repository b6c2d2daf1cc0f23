' Declares the completion handler types for the asynchronous GetLicencas and GetCodigoAtivacao
' calls.
Option Strict Off
Option Explicit On

Namespace WS
    ''' <summary>
    ''' Each delegate is paired with its own event-args type, so the two kinds of handlers are not
    ''' interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")> _
    Public Delegate Sub GetLicencasCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicencasCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")> _
    Public Delegate Sub GetCodigoAtivacaoCompletedEventHandler(ByVal sender As Object, ByVal e As GetCodigoAtivacaoCompletedEventArgs)

End Namespace
