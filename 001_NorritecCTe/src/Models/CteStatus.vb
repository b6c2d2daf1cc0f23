''' <summary>
''' Last SEFAZ status codes (cStat) that lock a CT-e OS against edits in AGLCTeOsFrDadCom: the same
''' six codes (100, 101, 102, 134, 135, 136) that the other CT-e forms compare as numbers.
''' </summary>
Public Enum CteStatus
    Autorizado = 100
    Cancelamento = 101
    Inutilizacao = 102
    RegistradoVinculadoAlerta = 134
    RegistradoVinculado = 135
    RegistradoNaoVinculado = 136
End Enum
