Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel

Namespace WS
    ''' <summary>
    ''' SOAP client of the activation service (GetLicencas). Its address is set by the caller from
    ''' My.Resources.CompanyActivationURL.
    ''' </summary>
    <WebServiceBinding(Name:="SvAtivSoap", [Namespace]:="http://tempuri.org/")>
    Partial Public Class SvAtiv
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' The Wrapped style puts pack inside a GetLicencas element in the tempuri.org namespace
        ''' and reads the answer from GetLicencasResponse; SoapVersion is not set anywhere in this
        ''' class, so the SOAP 1.1 default is used.
        ''' </summary>
        <SoapDocumentMethod("http://tempuri.org/GetLicencas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>
        Public Function GetLicencas(ByVal pack As String) As String
            ' Posts to Url, which the caller must set first, and throws on a SOAP fault or an HTTP
            ' failure.
            Dim results() As Object = Me.Invoke("GetLicencas", New Object() {pack})
            ' The unwrapped return value comes back as a string in results(0).
            Return CType(results(0), String)
        End Function
    End Class

    Public Class GetLicencasCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        ''' <summary>
        ''' Only the first entry, a string, is read.
        ''' </summary>
        Private ReadOnly _results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            _results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws the stored error, or throws on cancellation, before the string is
                ' returned.
                Me.RaiseExceptionIfNecessary()
                Return CType(_results(0), String)
            End Get
        End Property
    End Class

    Public Class GetCodigoAtivacaoCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        ''' <summary>
        ''' Asynchronous results, read only at index 0.
        ''' </summary>
        Private ReadOnly _results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            _results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws the call's error, or throws if the call was cancelled, instead of
                ' returning a string.
                Me.RaiseExceptionIfNecessary()
                Return CType(_results(0), String)
            End Get
        End Property
    End Class
End Namespace
