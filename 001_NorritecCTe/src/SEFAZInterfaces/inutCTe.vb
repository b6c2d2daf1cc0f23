Imports System.Net
Imports Norritec.CTe.Models
Imports Norritec.CTe.Layouts

Namespace SEFAZInterfaces
    ''' <summary>
    ''' Builds a version 3.00 inutilization request for a single CT-e number from the constructor
    ''' arguments and the issuer in the configuration. evInutCTe then records the request as events
    ''' against both the document and its base document.
    ''' </summary>
    Public Class inutCTe

        ''' <summary>
        ''' Filled completely by the constructor; GetID and evInutCTe read their values from it.
        ''' </summary>
        Private _TInutCTe As Layouts.InutCTe.v300.TInutCTe
        Private _Config As ConfigCTeModel
        Private _DocEntry As Integer
        Private _ObjType As String
        Private _BaseEntry As Integer
        Private _BaseType As String
        Private _Modelo As String
#Region " Construtor "

        Public Sub New(ByVal DocEntry As Integer, ByVal ObjType As String, ByVal BaseEntry As Integer, ByVal BaseType As String, ByVal tpAmb As String,
                       ByVal cUF As Integer, ByVal ano As Int16, ByVal serie As String, ByVal nCT As Integer, ByVal xJust As String,
                       ByVal modelo As String, ByRef Config As ConfigCTeModel)
            ' This setting is process-wide, so it also applies to every later connection made in
            ' the same process.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            ' The license check runs only when the environment code is "1"; any other value skips
            ' it.
            If tpAmb = "1" Then
                If Not Config.ChaveAddOnValida Then Throw New Exception(String.Format("Licença chave do {0} inválida.", My.Resources.Resources.AddonName))
            End If

            _DocEntry = DocEntry
            _ObjType = ObjType
            _BaseEntry = BaseEntry
            _BaseType = BaseType
            ' Model "57" becomes "0" and any other value, including empty, becomes "1".
            If modelo = "57" Then
                _Modelo = CStr(0)
            Else
                _Modelo = CStr(1)
            End If
            _Config = Config
            _TInutCTe = New Layouts.InutCTe.v300.TInutCTe
            With _TInutCTe
                .versao = "3.00"
                .infInut = New Layouts.InutCTe.v300.TInutCTeInfInut
                With .infInut
                    .xServ = "INUTILIZAR"
                    .CNPJ = Helpers.StringHelper.RemoveSpecialChars(_Config.Issuer.CNPJ)
                    enviadorCTev300.ConvertEnum(.tpAmb, tpAmb, Nothing, 1)
                    enviadorCTev300.ConvertEnum(.cUF, cUF, Nothing, 2)
                    .mod = _Modelo
                    .ano = ano
                    .serie = serie
                    ' Start and end are the same number, so the range covers exactly one CT-e.
                    .nCTIni = CStr(nCT)
                    .nCTFin = CStr(nCT)
                    .xJust = xJust
                    ' Must be assigned last, because GetID reads cUF, CNPJ, mod, serie and both
                    ' numbers from infInut.
                    .Id = GetID()
                End With
            End With
        End Sub

#End Region

        ''' <summary>
        ''' Joins "ID", the cUF and mod enum names with their "Item" prefix removed, the CNPJ, the
        ''' series padded to 3 digits and both numbers padded to 9. For example, series "1" and nCT
        ''' 45 give "001", "000000045" and "000000045". PadLeft never truncates, so longer values go
        ''' in whole.
        ''' </summary>
        Private Function GetID() As String
            Dim IDELements As New List(Of String)
            IDELements.Add(_TInutCTe.infInut.cUF.ToString.Replace("Item", ""))
            IDELements.Add(_TInutCTe.infInut.CNPJ)
            IDELements.Add(_TInutCTe.infInut.mod.ToString.Replace("Item", ""))
            IDELements.Add(_TInutCTe.infInut.serie.PadLeft(3, "0"c))
            IDELements.Add(_TInutCTe.infInut.nCTIni.PadLeft(9, "0"c))
            IDELements.Add(_TInutCTe.infInut.nCTFin.PadLeft(9, "0"c))
            Return String.Format("ID{0}{1}{2}{3}{4}{5}", IDELements.ToArray)
        End Function

        ''' <summary>
        ''' Saves the same event twice with the fixed status "102" and message: once keyed by the
        ''' document and once by its base document. Now is read separately for each call, so the two
        ''' timestamps can differ.
        ''' </summary>
        Public Sub evInutCTe()
            enviadorCTev300.SaveEvent("CteInutilizacao", _TInutCTe.versao, 1, _TInutCTe.infInut.tpAmb.ToString.Replace("Item", ""),
                            "102", "Inutilizacao de numero", "SERVIÇO DE INUTILIZAÇÃO DESATIVADO PELA SEFAZ",
                            Now.ToString("yyyy-MM-ddTHH:mm:ss"), "", "", _DocEntry, _ObjType, SubMain.SBOCompany)
            enviadorCTev300.SaveEvent("CteInutilizacao", _TInutCTe.versao, 1, _TInutCTe.infInut.tpAmb.ToString.Replace("Item", ""),
                "102", "Inutilizacao de numero", "SERVIÇO DE INUTILIZAÇÃO DESATIVADO PELA SEFAZ",
                Now.ToString("yyyy-MM-ddTHH:mm:ss"), "", "", _BaseEntry, _BaseType, SubMain.SBOCompany)
        End Sub
    End Class
End Namespace
