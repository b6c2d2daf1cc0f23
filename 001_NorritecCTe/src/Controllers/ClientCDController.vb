' Signs an XML document with an enveloped XML-DSig signature, using a certificate from a function
' the host application registers. FuncGetCertificate is the only way to look up a certificate
' here, so it must be set before GetCertificate or SignXmlDocument is called. The signed result
' replaces the caller's document through the ByRef parameter.
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml

Namespace Controllers

    Public Class ClientCDController

#Region " Funções personalizadas "

        Public Shared Property FuncGetCertificate As Func(Of String, X509Certificate2)

#End Region

#Region " Certificados Digitais "

        ''' <summary>
        ''' Throws when no lookup function has been registered; otherwise the serial number goes to
        ''' that function unchanged.
        ''' </summary>
        Public Shared Function GetCertificate(SerialNumber As String) As X509Certificate2
            If ClientCDController.FuncGetCertificate Is Nothing Then
                Throw New Exception("Função FuncGetCertificate deve ser declarada no início de sua aplicação.")
            End If
            Return ClientCDController.FuncGetCertificate.Invoke(SerialNumber)
        End Function

        ''' <summary>
        ''' RefUri is a tag name that must appear exactly once. The reference URI is built from that
        ''' element's Id attribute: Id "X1" gives "#X1".
        ''' </summary>
        Public Shared Sub SignXmlDocument(ByRef doc As XmlDocument, ParentRefUri As String, RefUri As String, SeriesNumberCD As String)
            Dim Cert As X509Certificate2 = GetCertificate(SeriesNumberCD)

            Dim CountTags As Integer = doc.GetElementsByTagName(RefUri).Count
            If CountTags = 0 Then
                Throw New Exception(String.Format("A tag de assinatura {0} não existe no documento XML.", RefUri.Trim))
            ElseIf CountTags > 1 Then
                Throw New Exception(String.Format("A tag de assinatura {0} não é única", RefUri.Trim))
            End If

            Dim signedXml As New SignedXml(doc)
            signedXml.SigningKey = Cert.PrivateKey

            Dim r As New Reference()
            'Select de tags
            For Each att As XmlAttribute In doc.GetElementsByTagName(RefUri).Item(0).Attributes
                If att.Name = "Id" Then r.Uri = "#" & att.InnerText
            Next

            ' The enveloped transform leaves the signature element out of the digest, and C14N
            ' canonicalization normalizes the markup before it is hashed.
            Dim env As New XmlDsigEnvelopedSignatureTransform()
            r.AddTransform(env)

            Dim c As New XmlDsigC14NTransform()
            r.AddTransform(c)

            signedXml.AddReference(r)

            Dim keyInfo As New KeyInfo()
            ' KeyInfo embeds the certificate in the signature, so a reader can check it without
            ' looking up the key.
            keyInfo.AddClause(New KeyInfoX509Data(Cert))
            signedXml.KeyInfo = keyInfo

            signedXml.ComputeSignature()

            Dim xmlDigitalSignature As XmlElement = signedXml.GetXml()
            ' The signature goes under the document root unless ParentRefUri names a tag; then it
            ' is appended to the first element with that name.
            If String.IsNullOrEmpty(ParentRefUri) Then
                doc.DocumentElement.AppendChild(doc.ImportNode(xmlDigitalSignature, True))
            Else
                doc.GetElementsByTagName(ParentRefUri).Item(0).AppendChild(doc.ImportNode(xmlDigitalSignature, True))
            End If
            ' The document is reloaded from OuterXml with PreserveWhitespace False and assigned
            ' back to doc, so the caller receives a new instance.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.PreserveWhitespace = False
            xmlDoc.LoadXml(doc.OuterXml)
            doc = xmlDoc
        End Sub

#End Region

    End Class

End Namespace
