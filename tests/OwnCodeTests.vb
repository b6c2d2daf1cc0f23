Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Xml
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Extensions
Imports Xunit

''' <summary>
''' The add-on's own helpers: the access key, the hash of
''' the delivery-failure event, the gzip of the 4.00 synchronous send, and the menu XML.
''' </summary>
Public Class OwnCodeTests

    ' As the CT-e form's SaveIde builds it: U_cUF, yyMM of U_dEmi, the issuer's CNPJ as configured,
    ' U_mod, U_serie, U_nCT, U_tpEmis, U_cCT; the check digit comes back in cDV for U_cDV.
    <Fact>
    Public Sub AccessKey_IsTheFortyFourDigitKeyWithItsModulo11CheckDigit()
        Dim cDV As String = String.Empty
        Dim key = AccessKeyController.GetCTeAccessKey("35", "2403", "12.345.678/0001-95", "57", "1", "123", "1", "12345678", cDV)
        Assert.Equal("35240312345678000195570010000001231123456786", key)
        Assert.Equal(44, key.Length)
        Assert.Equal("6", cDV)
        Assert.Equal(cDV, key.Substring(43))
    End Sub

    ' Remainder 1 (and 0) of the weighted sum gives check digit 0, not 10 or 11.
    <Fact>
    Public Sub AccessKey_RemainderZeroOrOneGivesCheckDigitZero()
        Dim cDV As String = Nothing
        Dim key = AccessKeyController.GetCTeAccessKey("35", "2403", "12345678000195", "57", "001", "000000123", "1", "12345693", cDV)
        Assert.Equal("0", cDV)
        Assert.Equal("35240312345678000195570010000001231123456930", key)
        Assert.Equal(0, AccessKeyController.GetCheckDigit("3524031234567800019557001000000123112345684"))
    End Sub

    ' A part longer than its field would shift every later digit: it is refused.
    <Fact>
    Public Sub AccessKey_PartLongerThanItsFieldIsRefused()
        Dim cDV As String = String.Empty
        Assert.Throws(Of ArgumentException)(Function() AccessKeyController.GetCTeAccessKey("35", "2403", "12345678000195", "57", "1", "1234567890", "1", "12345678", cDV))
    End Sub

    ' hashTentativaEntrega: Base64 of SHA-1 over the access key followed by the Base64 image.
    <Fact>
    Public Sub InsucessoHash_IsBase64OfSha1OfKeyAndImage()
        Dim key = "35240312345678000195570010000001231123456786"
        Dim hash = SHA1Controller.GetSHA1(key, "")
        Assert.Equal("Q3FsRkLsC5/LWB7UFt+IcXxMW4U=", hash)
        Assert.Equal(20, Convert.FromBase64String(hash).Length)
        Assert.Equal("xO/V8wI8u62SQ/VrRUNBuJ3Lp0A=", SHA1Controller.GetSHA1(key, "aW1n"))
    End Sub

    ' enviadorCTev400 sends OuterXml.GZip(): Base64 of the gzip of the UTF-8 text.
    <Fact>
    Public Sub GZip_RoundTripsTheXml()
        Dim xml = "<CTe xmlns=""http://www.portalfiscal.inf.br/cte""><infCte><xObs>Prestação de serviço</xObs></infCte></CTe>"
        Dim packed = xml.GZip()
        Using input As New MemoryStream(Convert.FromBase64String(packed)),
              gz As New GZipStream(input, CompressionMode.Decompress),
              reader As New StreamReader(gz, Encoding.UTF8)
            Assert.Equal(xml, reader.ReadToEnd())
        End Using
    End Sub

    ' The menu XML as SubMain.LoadMenusFromXML reads it, with every id its MenuEvent handler knows
    ' under the root LORLEZA_MN_CTE in the Modules menu (43520). Loading it into the UI stand-in
    ' through LoadBatchActions is tested with the add-on's start.
    <Fact>
    Public Sub MenuXml_HasEveryMenuTheHandlerKnows()
        Dim text = New Resources.ResourceManager("Norritec.CTe.Resources", GetType(AccessKeyController).Assembly).GetString("MyMenus")
        Dim doc As New XmlDocument()
        doc.LoadXml(text)
        Dim root = CType(doc.SelectSingleNode("//Menu[@UniqueID='LORLEZA_MN_CTE']"), XmlElement)
        Assert.Equal("43520", root.GetAttribute("FatherUID"))
        Assert.Equal("2", root.GetAttribute("Type"))
        For Each id In {"MN_LORLEZA_CTE_CONFIG_BD", "MN_LORLEZA_CTE_CD", "MN_LORLEZA_CTE_IBPT", "MN_LORLEZA_CTE_PROXY",
                        "MN_LORLEZA_CTE_VEIC", "MN_LORLEZA_CTE_PORTOS", "MN_LORLEZA_CTE_CONFIG_INI", "MN_LORLEZA_CTE_CTRL",
                        "MN_LORLEZA_CTE_Manual", "MN_LORLEZA_CTE_LORLEZA_Noticias", "MN_LORLEZA_CTE_AB_TBL",
                        "MN_LORLEZA_CTE_CR_C", "MN_LORLEZA_CTE_REST_XML"}
            Dim item = CType(root.SelectSingleNode(".//Menu[@UniqueID='" & id & "']"), XmlElement)
            Assert.True(item IsNot Nothing, id)
            Assert.Equal("1", item.GetAttribute("Type"))
            Assert.False(String.IsNullOrWhiteSpace(item.GetAttribute("String")), id)
        Next
    End Sub

End Class
