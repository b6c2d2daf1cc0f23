Imports System.Xml
Imports Norritec.CTe.Models

Namespace Controllers
''' <summary>
''' Controller cuida de customizações para armazenar dados, lidar e abstrair coisas como arquivos e strings. cuidará
''' da montagem de models.
''' Indicação: WEb Services.
''' </summary>
''' <remarks></remarks>
Public Class WSSEFAZController

    ''' <summary>
    ''' The constructor is private, so the class is used only through its shared members.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Obtém as informações dos WebServices do SEFAZ
    ''' </summary>
    ''' <param name="TypeStr">CTeRecepcao, CTeRetRecepcao, CTeStatusServico, CTeRecepcaoSincrona, ...</param>
    ''' <param name="Environment">1-Produção, 2-Homologação</param>
    ''' <param name="State">AP,PE,RR,AC,AL,AM,BA,CE,DF,ES,GO,MA,PA,PB,PI,RJ,RN,RO,SC,SE,TO</param>
    ''' <param name="SendType">1-Normal, 5-Contingência FS-DA, 7-Contingência SVCRS, 8-Contingência SVCSP</param>
    ''' <returns></returns>
    ''' <remarks>http://www.cte.fazenda.gov.br/portal/listaConteudo.aspx?tipoConteudo=Bas8+zD2DYE=</remarks>
    Public Shared Function GetWSSefaz(ByVal TypeStr As String, ByVal Environment As String, ByVal State As String, ByVal SendType As String) As WSSefazModel

        Dim wss As New WSSefazModel

        ' Only modes 1 and 5 depend on the state. Modes 7 and 8 always use a fixed contingency
        ' service, and any other mode throws before a URL is looked up.
        If SendType = "1" Or
            SendType = "5" Then
            Dim Estados As String = "AP,PE,RR"
            Dim Estados1 As String = "AC,AL,AM,BA,CE,DF,ES,GO,MA,PA,PB,PI,RJ,RN,RO,SC,SE,TO"

            ' States are matched by substring search in the comma-joined lists. The first list is
            ' checked first. A state in neither list uses its own code as the initials.
            If Estados.IndexOf(State) <> -1 Then
                wss.Initials = "SVSP"
            ElseIf Estados1.IndexOf(State) <> -1 Then
                wss.Initials = "SVRS"
            Else
                wss.Initials = State
            End If
        ElseIf SendType = "7" Then
            wss.Initials = "SVCRS"
        ElseIf SendType = "8" Then
            wss.Initials = "SVCSP"
        Else
            Throw New Exception(String.Format("Tipo de emissão de CT-e '{0}' não tratada por este add-on.", SendType))
        End If

        'Ambiente
        wss.TypeStr = TypeStr
        wss.Environment = Environment
        ' This runs last because GetURL reads Initials, Environment and TypeStr.
        wss.URL = GetURL(wss)

        Return wss
    End Function

    ''' <summary>
    ''' Filtra a URL do Web Service
    ''' </summary>
    ''' <param name="WSSefaz"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetURL(ByVal WSSefaz As WSSefazModel) As String

        Try
            ' Schemas\WS.xml is read from the folder of the running application.
            Dim FileName As String = String.Format("{0}\Schemas\WS.xml", My.Application.Info.DirectoryPath)
            If My.Computer.FileSystem.FileExists((FileName)) Then
                Dim oDoc As New XmlDocument
                oDoc.Load(FileName)

                Dim vNode As XmlNode = Nothing
                Dim xNodes As XmlNodeList = oDoc.GetElementsByTagName("UF")
                ' The first UF node whose SIGLA equals the initials is used, and any later
                ' duplicates are ignored.
                For i As Integer = 0 To xNodes.Count - 1 Step 1
                    If xNodes(i)("SIGLA").InnerText = WSSefaz.Initials Then
                        vNode = xNodes(i)
                        Exit For
                    End If
                Next

                If vNode IsNot Nothing Then
                    Dim vAmbiente As XmlNode = Nothing
                    ' Environment must be "1" or "2"; only those values select an environment
                    ' node.
                    If WSSefaz.Environment = "1" Then
                        vAmbiente = vNode("PRODUCAO")
                    ElseIf WSSefaz.Environment = "2" Then
                        vAmbiente = vNode("HOMOLOGACAO")
                    End If

                    If vAmbiente(WSSefaz.TypeStr) IsNot Nothing Then
                        Return vAmbiente(WSSefaz.TypeStr).InnerText
                    Else
                        Return String.Empty
                    End If
                Else
                    Return String.Empty
                End If
            End If
            ' An empty string means no URL: the file is missing, no UF matches, or the service is
            ' not listed for that environment.
            Return String.Empty

        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
End Namespace
