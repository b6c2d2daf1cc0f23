Imports System.Xml.Serialization

Namespace Layouts.ProcCTe.v300

    ' Code lists of the CT-e 3.00 layout that ENUMs.vb does not hold. Member ItemNN is written
    ' as "NN"; the send code picks members by building "Item" & value (or the UF letters).

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TUF
        ''' <summary>
        ''' State codes are written by member name, e.g. SP is written as "SP". AC is member zero,
        ''' so any TUF property left unset is written as AC.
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
        ''' TO is a Visual Basic keyword, so the member is bracketed; it is still written as "TO".
        ''' </summary>
        [TO]
        EX
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModCT
        ''' <summary>
        ''' This is the only member, so a field of this type is always written as "57", whether or
        ''' not it was set.
        ''' </summary>
        <XmlEnum("57")> Item57
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TProcEmi
        ''' <summary>
        ''' Item0 is the default value, so a procEmi left unset is written as "0".
        ''' </summary>
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModTransp
        ''' <summary>
        ''' Two-digit codes keep their leading zero in the XML because the text comes from XmlEnum,
        ''' not from the member's number.
        ''' </summary>
        <XmlEnum("01")> Item01
        <XmlEnum("02")> Item02
        <XmlEnum("03")> Item03
        <XmlEnum("04")> Item04
        <XmlEnum("05")> Item05
        <XmlEnum("06")> Item06
    End Enum

    ''' <summary>Type of CT-e (tpCTe) as the modal check compares it; the same codes as TFinCTe.</summary>
    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TTpcte
        <XmlEnum("0")> Item0
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModNF
        ''' <summary>
        ''' Only codes 01 and 04 have members, so no other model code has a matching ItemNN.
        ''' </summary>
        <XmlEnum("01")> Item01
        <XmlEnum("04")> Item04
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModDoc
        <XmlEnum("01")> Item01
        ''' <summary>
        ''' Codes that mix digits and letters still follow the ItemNN pattern, so Item1B is written
        ''' as "1B" and Item8B as "8B".
        ''' </summary>
        <XmlEnum("1B")> Item1B
        <XmlEnum("02")> Item02
        <XmlEnum("2D")> Item2D
        <XmlEnum("2E")> Item2E
        <XmlEnum("04")> Item04
        <XmlEnum("06")> Item06
        <XmlEnum("07")> Item07
        <XmlEnum("08")> Item08
        <XmlEnum("8B")> Item8B
        <XmlEnum("09")> Item09
        <XmlEnum("10")> Item10
        <XmlEnum("11")> Item11
        <XmlEnum("13")> Item13
        <XmlEnum("14")> Item14
        <XmlEnum("15")> Item15
        <XmlEnum("16")> Item16
        <XmlEnum("17")> Item17
        <XmlEnum("18")> Item18
        <XmlEnum("20")> Item20
        <XmlEnum("21")> Item21
        <XmlEnum("22")> Item22
        <XmlEnum("23")> Item23
        <XmlEnum("24")> Item24
        <XmlEnum("25")> Item25
        <XmlEnum("26")> Item26
        <XmlEnum("27")> Item27
        <XmlEnum("28")> Item28
        <XmlEnum("55")> Item55
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TTipoUnidTransp
        ''' <summary>
        ''' Item1 is member zero, so an unset tpUnidTransp is written as "1". TtipoUnidCarga below
        ''' follows the same rule for tpUnidCarga.
        ''' </summary>
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
        <XmlEnum("5")> Item5
        <XmlEnum("6")> Item6
        <XmlEnum("7")> Item7
    End Enum

    <XmlType([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TtipoUnidCarga
        <XmlEnum("1")> Item1
        <XmlEnum("2")> Item2
        <XmlEnum("3")> Item3
        <XmlEnum("4")> Item4
    End Enum

    ''' <summary>
    ''' AnonymousType marks each of these one-code lists as local to its element rather than a named
    ''' schema type. Each list has a single member, which is also its default.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeIndGlobalizado
        ''' <summary>
        ''' The only member is also the default, so only the Specified flag of the ide group decides
        ''' anything about this element.
        ''' </summary>
        <XmlEnum("1")> Item1
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteIdeToma4Toma
        <XmlEnum("4")> Item4
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaSemDataTpPer
        <XmlEnum("0")> Item0
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaNoPeriodoTpPer
        <XmlEnum("4")> Item4
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaSemHoraTpHor
        <XmlEnum("0")> Item0
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteComplEntregaNoInterTpHor
        <XmlEnum("4")> Item4
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TCTeInfCteInfCTeNormInfCteSubIndAlteraToma
        <XmlEnum("1")> Item1
    End Enum

    ''' <summary>
    ''' Each CST list holds only the code of its own ICMS group, so that group's CST element always
    ''' carries it; e.g. ICMS00 always writes &lt;CST&gt;00&lt;/CST&gt;.
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMS00CST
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

    ''' <summary>
    ''' ICMS90, ICMSOutraUF and ICMSSN each have a separate enum, one per element, and all of them
    ''' write "90".
    ''' </summary>
    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMSOutraUFCST
        <XmlEnum("90")> Item90
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMSSNCST
        <XmlEnum("90")> Item90
    End Enum

    <XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMSSNIndSN
        <XmlEnum("1")> Item1
    End Enum

End Namespace
