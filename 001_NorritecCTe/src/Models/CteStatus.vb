''' <summary>
''' Last SEFAZ status codes (cStat) that lock a CT-e OS against edits in AGLCTeOsFrDadCom: the same
''' six codes (100, 101, 102, 134, 135, 136) that the other CT-e forms compare as numbers.
''' </summary>
Public Enum CteStatus
    CTepossuiautorização = 100
    ConhecimentoEventoBrasileiro = 101
    AutorizadoEvetnoests = 102
    Encerrada_ECT = 134
    ImpressoDACTEA = 135
    ImpressoDACTE = 136
End Enum
