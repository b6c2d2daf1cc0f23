Namespace Controllers
Partial Public Class VersionController

    ''' <summary>Table names used through NameOf(Table.X) in the version steps.</summary>
    Private Enum Table
        LORLEZA_IBPT
        LORLEZA_CTE_COMP
        LORLEZA_CTE_ICMS
        LORLEZA_CTE_INFNFE
        OITM
    End Enum

    ''' <summary>
    ''' Field names used through NameOf(Field.X) in the version steps. Nested here, it wins over
    ''' SAPbobsCOM.Field, which those files import.
    ''' </summary>
    Private Enum Field
        AliqEst
        AliqImp
        AliqMun
        AliqNac
        CST
        DocEntry
        EX
        Fonte
        NCM_NBS
        ObjType
        PIN
        Tabela
        UF
        Vs
        XML
        dPrev
        nComp
        pICMS
        pRedBC
        tpUT
        vBC
        vComp
        vCred
        vICMS
        xNome
    End Enum

End Class
End Namespace
