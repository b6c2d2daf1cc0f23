' Replacement for the B1.Forms form library: the border names the form designers use, numbered as SAP's form border styles.
Namespace B1.Forms

    Public Enum BorderTypeEnum
        Sizable = 0
        Fixed = 4
    End Enum

    Public Enum FormBorderStyle
        MaxSize = 0
        Fixed = 4
    End Enum

    Public NotInheritable Class Constants
        Private Sub New()
        End Sub

        Public Enum BorderType
            Sizable = 0
            Fixed = 4
        End Enum
    End Class

    Public NotInheritable Class Enums
        Private Sub New()
        End Sub

        Public Enum BorderType
            bt_Sizable = 0
            bt_Single = 4
        End Enum
    End Class

End Namespace
