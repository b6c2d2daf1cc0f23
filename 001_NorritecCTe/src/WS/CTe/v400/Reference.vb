' SOAP 1.2 client of SEFAZ's CTeConsultaV4 web service.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WS.CTe.v400

    ''' <summary>
    ''' Sends the signed XML element as cteDadosMsg and returns the SEFAZ return element.
    ''' </summary>
    <WebServiceBinding(Name:="CTeConsultaV4Soap12", [Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CTeConsultaV4")>
    Partial Public Class CTeConsultaV4
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' Only the SOAP version is set here, so Url comes from the caller.
        ''' </summary>
        Public Sub New()
            ' SOAP 1.2 to match the Soap12 binding; SoapHttpClientProtocol would otherwise send
            ' SOAP 1.1.
            Me.SoapVersion = SoapProtocolVersion.Soap12
        End Sub

        ''' <summary>
        ''' No SoapHeader is bound on this method, so the request carries no cteCabecMsg header and
        ''' only the body element is sent.
        ''' </summary>
        <SoapDocumentMethod("http://www.portalfiscal.inf.br/cte/wsdl/CTeConsultaV4/cteConsultaCT", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Bare)>
        Public Function cteConsultaCT(<XmlElement([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CTeConsultaV4")> ByVal cteDadosMsg As System.Xml.XmlNode) As <XmlElement([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CTeConsultaV4")> System.Xml.XmlNode
            ' The node goes out bare as the body element in the CTeConsultaV4 namespace; faults
            ' and transport errors are raised as exceptions by Invoke.
            Dim results() As Object = Me.Invoke("cteConsultaCT", New Object() {cteDadosMsg})
            ' results(0) is the return element of the reply.
            Return CType(results(0), System.Xml.XmlNode)
        End Function
    End Class

    Public Class cteConsultaCTCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        ''' <summary>
        ''' Only index 0 of this array is used.
        ''' </summary>
        Private ReadOnly _results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            _results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws the stored error, or throws if cancelled, so Result never hands back a
                ' value from a failed call.
                Me.RaiseExceptionIfNecessary()
                Return CType(_results(0), System.Xml.XmlNode)
            End Get
        End Property
    End Class

End Namespace
