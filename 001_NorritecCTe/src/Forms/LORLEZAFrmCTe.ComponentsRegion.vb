Namespace Forms
    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter


#Region "Components"


#End Region

    End Class

End Namespace
