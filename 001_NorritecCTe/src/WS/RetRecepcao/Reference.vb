' SOAP 1.2 client of SEFAZ's CteRetRecepcao web service.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WS.RetRecepcao

    ''' <summary>
    ''' Sends the signed XML element as cteDadosMsg and returns the SEFAZ return element.
    ''' </summary>
    <WebServiceBinding(Name:="CteRetRecepcaoSoap12", [Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRetRecepcao")>
    Partial Public Class CteRetRecepcao
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' Header for cteRetRecepcao, bound through the SoapHeader attribute that names this field;
        ''' the caller sets cUF and versaoDados before each call.
        ''' </summary>
        Public cteCabecMsgValue As cteCabecMsg

        Public Sub New()
            ' A SOAP 1.2 envelope matches the Soap12 binding, in place of the SOAP 1.1 default.
            Me.SoapVersion = SoapProtocolVersion.Soap12
        End Sub

        ''' <summary>
        ''' The name must equal the field's name, because the framework looks the header up by it.
        ''' </summary>
        <SoapHeader("cteCabecMsgValue")>
        <SoapDocumentMethod("http://www.portalfiscal.inf.br/cte/wsdl/CteRetRecepcao/cteRetRecepcao", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Bare)>
        Public Function cteRetRecepcao(<XmlElement([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRetRecepcao")> ByVal cteDadosMsg As System.Xml.XmlNode) As <XmlElement([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRetRecepcao")> System.Xml.XmlNode
            ' The query node is posted bare as the body element in the CteRetRecepcao namespace,
            ' with the header; SOAP faults and HTTP errors are thrown as exceptions.
            Dim results() As Object = Me.Invoke("cteRetRecepcao", New Object() {cteDadosMsg})
            ' The single body element of the reply is results(0).
            Return CType(results(0), System.Xml.XmlNode)
        End Function
    End Class

    ''' <summary>The SOAP header of the 3.00 services: the state code and the layout version.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRetRecepcao"), XmlRoot([Namespace]:="http://www.portalfiscal.inf.br/cte/wsdl/CteRetRecepcao", IsNullable:=False)>
    Public Class cteCabecMsg
        Inherits SoapHeader
        ''' <summary>
        ''' cUF and versaoDados are written as child elements of the header, in the CteRetRecepcao
        ''' namespace.
        ''' </summary>
        Public cUF As String
        Public versaoDados As String
    End Class

    Public Class cteRetRecepcaoCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        ''' <summary>
        ''' Results of an asynchronous call; Result reads only the first entry.
        ''' </summary>
        Private ReadOnly _results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            _results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Raises the stored exception, or the cancellation, so a failed call never yields
                ' a node.
                Me.RaiseExceptionIfNecessary()
                Return CType(_results(0), System.Xml.XmlNode)
            End Get
        End Property
    End Class

End Namespace
