' Validates an XML string against one XSD file and turns validation failures into shorter
' messages. The constructor stores the document, the target namespace and the schema path.
' Validate loads the schema, reads the whole document through a validating reader, and throws any
' failure again as a plain Exception. That exception's text comes from GetCleanMsg or from the
' parser position.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Schema

Namespace Helpers
Public Class SchemaHelper
    Private _XML As String
    Private _NamespaceSchema As String
    Private _PathSchemaXSD As String

    Public Sub New(XML As String, NamespaceSchema As String, PathSchemaXSD As String)
        _XML = XML
        _NamespaceSchema = NamespaceSchema
        _PathSchemaXSD = PathSchemaXSD
    End Sub

    Public Sub Validate()
        Try
            If Not My.Computer.FileSystem.FileExists(_PathSchemaXSD) Then
                Throw New Exception("Schema não encontrado")
            End If

            Dim settings As New XmlReaderSettings
            settings.ValidationType = ValidationType.Schema
            Using schemaReader As XmlReader = XmlReader.Create(_PathSchemaXSD)
                settings.Schemas.Add(_NamespaceSchema, schemaReader)
            End Using

            ' For a CTeOS document, the outer CTe element and its namespace declaration are
            ' removed, so validation starts at the inner root.
            If _XML.Contains("CTeOS versao") Then
                _XML = _XML.Replace("<CTe xmlns=""http://www.portalfiscal.inf.br/cte"">", "").Replace("</CTe>", "")
            End If

            Using stream As Stream = New MemoryStream(Encoding.UTF8.GetBytes(_XML))
                Using reader As XmlReader = XmlReader.Create(stream, settings)
                    ' Reading to the end drives validation. With no ValidationEventHandler set,
                    ' the first schema error surfaces as XmlSchemaValidationException.
                    While reader.Read()

                    End While
                End Using
            End Using
        Catch ex As XmlSchemaValidationException
            Throw New Exception(String.Format("Mensagem: {2}.", ex.LineNumber, ex.LinePosition, GetCleanMsg(ex.Message)))
        Catch ex As XmlException
            Throw New Exception($"XML inválido na linha: '{ex.LineNumber}' coluna: '{ex.LinePosition}'. Mensagem: '{ex.Message}'.")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Scans the validator text for the element name after the CTe namespace prefix and for the
    ''' quoted value, each taken up to the next quote. A message naming element CNPJ with value '12'
    ''' becomes "Valor '12' do Campo 'CNPJ' é inválido". If no value is found it says NULO; if no
    ''' field is found, or anything fails, the original text is returned.
    ''' </summary>
    Private Function GetCleanMsg(ex As String) As String
        Try
            Dim campo = String.Empty
            Dim valor = String.Empty

            'Procura o 'Campo' com erro
            Dim campoPos = ex.IndexOf("The 'http://www.portalfiscal.inf.br/cte:")
            If campoPos <> -1 Then
                For pos = campoPos + "The 'http://www.portalfiscal.inf.br/cte:".Length To ex.Length - 1
                    If ex.Chars(pos) = "'" Then
                        Exit For
                    End If

                    campo += ex.Chars(pos)
                Next
            End If

            'Procura o 'Valor'
            Dim valorPos = ex.IndexOf("The value '")
            If valorPos <> -1 Then
                For pos = valorPos + "The value '".Length To ex.Length - 1
                    If ex.Chars(pos) = "'" Then
                        Exit For
                    End If

                    valor += ex.Chars(pos)
                Next
            End If

            If valor = "" Then
                valor = "NULO"
            End If

            If campo <> "" Then
                Return String.Format("Valor '{0}' do Campo '{1}' é inválido", valor, campo)
            Else
                Return ex
            End If
        Catch
            Return ex
        End Try
    End Function
End Class
End Namespace
