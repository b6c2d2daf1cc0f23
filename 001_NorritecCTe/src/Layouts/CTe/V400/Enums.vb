Imports System.Xml.Serialization

Namespace Layouts.CTe.V400

    ' Lists of the CT-e 4.00 layout that CTe400.vb does not hold. The XML text is the XmlEnum.

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TUF
        ''' <summary>
        ''' None of these members has an XmlEnum, so the serializer writes and reads each member's
        ''' own name as the text: AC goes out as AC, and renaming a member changes the XML.
        ''' </summary>
        AC
        AL
        AM
        AP
        BA
        CE
        DF
        ES
        GO
        MA
        MG
        MS
        MT
        PA
        PB
        PE
        PI
        PR
        RJ
        RN
        RO
        RR
        RS
        SC
        SE
        SP
        ''' <summary>
        ''' The brackets only escape the Visual Basic keyword To; the member is still named TO, and
        ''' that is the text written and expected on reading.
        ''' </summary>
        [TO]
        EX
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModCT
        ''' <summary>
        ''' The member names are not the codes: Item57 has the value 0 and Item67 the value 1, so a
        ''' property of this type that was never set serializes as 57.
        ''' </summary>
        <XmlEnum("57")> Item57
        <XmlEnum("67")> Item67
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMS00CST
        ''' <summary>
        ''' With only one member, every value of this type serializes as 00; whether the element
        ''' appears at all is left to the class that holds it.
        ''' </summary>
        <XmlEnum("00")> Item00
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMS20CST
        <XmlEnum("20")> Item20
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMS60CST
        <XmlEnum("60")> Item60
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMS90CST
        <XmlEnum("90")> Item90
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMSOutraUFCST
        ''' <summary>
        ''' It writes the same text 90 as TImpICMS90CST but is a separate type, so each ICMS group
        ''' keeps its own anonymous enum.
        ''' </summary>
        <XmlEnum("90")> Item90
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMSSNCST
        <XmlEnum("90")> Item90
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMSSNIndSN
        ''' <summary>
        ''' The only value is 1, so holding this type fixes the indicator; nothing else can be
        ''' written through it.
        ''' </summary>
        <XmlEnum("1")> Item1
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeIndGlobalizado
        <XmlEnum("1")> Item1
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeToma4Toma
        <XmlEnum("4")> Item4
    End Enum

    ' Same codes and order as TAmb; the code compares ide.tpAmb with it.
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeTpAmb
        <XmlEnum("1")> Item1
        ''' <summary>
        ''' The numeric values follow position, not the code: Item1 is 0 and Item2 is 1, so
        ''' CInt(Item2) gives 1, not 2.
        ''' </summary>
        <XmlEnum("2")> Item2
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaSemDataTpPer
        <XmlEnum("0")> Item0
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaNoPeriodoTpPer
        ''' <summary>
        ''' noPeriodo can carry only tpPer 4, and semData (above) only 0, so the chosen class
        ''' already fixes the period code.
        ''' </summary>
        <XmlEnum("4")> Item4
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaSemHoraTpHor
        <XmlEnum("0")> Item0
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaNoInterTpHor
        ''' <summary>
        ''' Likewise noInter can carry only tpHor 4, and semHora only 0.
        ''' </summary>
        <XmlEnum("4")> Item4
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteInfCTeNormInfCteSubIndAlteraToma
        <XmlEnum("1")> Item1
    End Enum

End Namespace
