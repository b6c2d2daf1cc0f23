Namespace Models
    ''' <summary>
    ''' Values start at 1, so an unset variable (0) matches no member.
    ''' </summary>
    Public Enum enBPPhoneConf
        Ambos = 1
        DDDNo1TelNo2 = 2
        DDDNo2TelNo1 = 3
    End Enum

    ''' <summary>
    ''' Statuses da CT-e
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enCTeStatus
        ''' <summary>
        ''' Doc. Salvo no sistema e esta gerando o xmlContent
        ''' </summary>
        ''' <remarks>1</remarks>
        WaitingSendingSefaz = 1
        ''' <summary>
        ''' Esta aguardando o retorno da SEFAZ 
        ''' </summary>
        ''' <remarks>2</remarks>
        PendingSefaz = 2
        ''' <summary>
        ''' CT-e em contingência com DACTE impresso
        ''' </summary>
        ''' <remarks>3</remarks>
        ContingencyWithPrintedDACTe = 3
        ''' <summary>
        ''' CT-e Não Autorizada e DACTE Não impresso, em contingência
        ''' </summary>
        ''' <remarks>4</remarks>
        ContingencyWithoutPrintedDACT = 4
        ''' <summary>
        ''' CT-e Autorizada sem DACTE
        ''' </summary>
        ''' <remarks>5</remarks>
        AuthorizedWithoutPrintedDACTe = 5
        ''' <summary>
        ''' CT-e Autorizada, eventos não enviados ao parceiro de negócios
        ''' </summary>
        ''' <remarks>6</remarks>
        AuthorizedEventsNotSentToBP = 6
        ''' <remarks>7</remarks>
        CanceledQtyNotSentSefaz = 7
        ''' <summary>
        ''' Rejeitada / Denegada
        ''' </summary>
        ''' <remarks>8</remarks>
        RejectedOrDenied = 8
        ''' <summary>
        ''' CT-e gerada externamente, sem chave
        ''' </summary>
        ''' <remarks>9</remarks>
        ExternalWithoutAccessKey = 9
        ' The last SEFAZ status codes (cStat) that lock a CT-e against edits, as the forms compare them.
        Autorizado = 100
        Cancelado = 101
        Inutilizado = 102
        Autorizando = 134
        Cancelando = 135
        Protocolado = 136
    End Enum

    ''' <summary>
    ''' Statuses da CTe
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enCTeStatusInternal
        ''' <summary>
        ''' Its only member is 1, so 0 is not a defined value.
        ''' </summary>
        CreatePdf = 1
    End Enum

    ''' <summary>
    ''' Versões possíveis para a CT-e
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enCTeVersion
        ''' <summary>
        ''' Vs200 is zero, so an unset enCTeVersion variable reads as Vs200, not as "no version".
        ''' </summary>
        Vs200 = 0
        Vs300 = 1
        Vs400 = 2
        v200 = Vs200
    End Enum

    ''' <summary>
    ''' Values are explicit, non-contiguous codes (100–102, then 134–136); a new member added
    ''' without a value would take 137.
    ''' </summary>
    Public Enum enLastStatus
        'Último status de processamento da CT-e
        Autorizado = 100
        Cancelamento = 101
        Inutilizacao = 102

        'status do evento do Manifesto
        RegistradoVinculadoAlerta = 134
        RegistradoVinculado = 135
        RegistradoNaoVinculado = 136
    End Enum

    ''' <summary>
    ''' Modes run from 1 to 6; the default 0 is none of them.
    ''' </summary>
    Public Enum enCTeModal
        Rodoviario = 1
        Aereo = 2
        Aquaviario = 3
        Ferroviario = 4
        Dutoviario = 5
        Multimodal = 6
    End Enum

    ''' <summary>
    ''' Paid is zero, so an unset payment type reads as Paid.
    ''' </summary>
    Public Enum enPaymentTypeCTe
        Paid = 0
        ToPay = 1
        Other = 2
    End Enum

    Public Enum enGtveComp
        Custodia = 1
        Embarque = 2
        Espera = 3
        Malote = 4
        AdValorem = 5
        Outros = 6
    End Enum
End Namespace 'end namespace Norritec.CTe.Models
