' SOAP 1.2 client of SEFAZ's CteRecepcao web service.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WS.Recepcao

    ''' <summary>
    ''' Sends the signed XML element as cteDadosMsg and returns the SEFAZ return element.
    ''' </summary>
    <WebServiceBinding(Name:="CteRecepcaoSoap12", [Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcao")>
    Partial Public Class CteRecepcao
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' Header sent with cteRecepcaoLote, bound by name through the SoapHeader attribute below;
        ''' the caller fills cUF and versaoDados before each call.
        ''' </summary>
        Public cteCabecMsgValue As cteCabecMsg

        Public Sub New()
            ' SOAP 1.2 to match the Soap12 binding, instead of the SOAP 1.1 default.
            Me.SoapVersion = SoapProtocolVersion.Soap12
        End Sub

        ''' <summary>
        ''' The name must match the field above, because the framework finds the header by that
        ''' name.
        ''' </summary>
        <SoapHeader("cteCabecMsgValue")>
        <SoapDocumentMethod("http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcao/cteRecepcaoLote", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Bare)>
        Public Function cteRecepcaoLote(<XmlElement([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcao")> ByVal cteDadosMsg As System.Xml.XmlNode) As <XmlElement([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcao")> System.Xml.XmlNode
            ' The batch node is posted bare as the body element in the CteRecepcao namespace,
            ' along with the header; any fault or HTTP error is thrown by Invoke.
            Dim results() As Object = Me.Invoke("cteRecepcaoLote", New Object() {cteDadosMsg})
            ' The reply's only body element is results(0).
            Return CType(results(0), System.Xml.XmlNode)
        End Function
    End Class

    ''' <summary>The SOAP header of the 3.00 services: the state code and the layout version.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcao"), XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRecepcao", IsNullable:=False)>
    Public Class cteCabecMsg
        Inherits SoapHeader
        ''' <summary>
        ''' Both values go out as child elements of the cteCabecMsg header in the CteRecepcao
        ''' namespace.
        ''' </summary>
        Public cUF As String
        Public versaoDados As String
    End Class

    Public Class cteRecepcaoLoteCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the results of an asynchronous call; only index 0 matters.
        ''' </summary>
        Private ReadOnly _results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            _results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws the call's error, or a cancellation error, so a failed call never returns
                ' a node.
                Me.RaiseExceptionIfNecessary()
                Return CType(_results(0), System.Xml.XmlNode)
            End Get
        End Property
    End Class

End Namespace
