' SOAP 1.2 client of SEFAZ's CTeRecepcaoSincV4 web service.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WS.CTeRecepcaoSincV4

    ''' <summary>
    ''' Sends the XML gzip-compressed in base64 (the GZip extension) as cteDadosMsg text and returns
    ''' the SEFAZ return element.
    ''' </summary>
    <WebServiceBinding(Name:="CTeRecepcaoSincV4Soap12", [Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CTeRecepcaoSincV4")>
    Partial Public Class CTeRecepcaoSincV4
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' Sets only the protocol version, leaving Url to the caller.
        ''' </summary>
        Public Sub New()
            ' SOAP 1.2 is needed to match the Soap12 binding.
            Me.SoapVersion = SoapProtocolVersion.Soap12
        End Sub

        ''' <summary>
        ''' No SoapHeader is bound here, so no cteCabecMsg header goes with the request.
        ''' </summary>
        <SoapDocumentMethod("http://www.portalfiscal.inf.br/cte/wsdl/CTeRecepcaoSincV4/cteRecepcao", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Bare)>
        Public Function cteRecepcao(<XmlElement([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CTeRecepcaoSincV4")> ByVal cteDadosMsg As String) As <XmlElement([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CTeRecepcaoSincV4")> System.Xml.XmlNode
            ' Because the parameter is a String, XmlSerializer writes it as the escaped text of
            ' cteDadosMsg; base64 text needs no escaping and goes through as it is.
            Dim results() As Object = Me.Invoke("cteRecepcao", New Object() {cteDadosMsg})
            ' The answer comes back as an XML element, even though the request is plain text.
            Return CType(results(0), System.Xml.XmlNode)
        End Function
    End Class

    Public Class cteRecepcaoCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        ''' <summary>
        ''' Only the first entry holds the return node.
        ''' </summary>
        Private ReadOnly _results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            _results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws the stored error, or throws on cancellation, before the node is read.
                Me.RaiseExceptionIfNecessary()
                Return CType(_results(0), System.Xml.XmlNode)
            End Get
        End Property
    End Class

End Namespace
