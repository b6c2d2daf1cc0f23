' Result of SEFAZ's CteInutilizacao call, named by the delegate beside it (the add-on never calls that service).
Imports System.ComponentModel

Namespace WS.Inutilizacao

    Public Class cteInutilizacaoCTCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Private ReadOnly _results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            _results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(_results(0), System.Xml.XmlNode)
            End Get
        End Property
    End Class

End Namespace
