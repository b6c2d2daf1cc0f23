' Replacement for the B1.Forms form library: the border names the form designers use, numbered as SAP's form border styles (0 sizable, 4 fixed).
Namespace B1.Forms

    Public Enum BorderTypeEnum
        Fixed = 4
    End Enum

    Public Enum FormBorderStyle
        MaxSize = 0
    End Enum

    Public NotInheritable Class Constants
        Private Sub New()
        End Sub

        Public Enum BorderType
            Fixed = 4
        End Enum
    End Class

    Public NotInheritable Class Enums
        Private Sub New()
        End Sub

        Public Enum BorderType
            bt_Single = 4
        End Enum
    End Class

End Namespace
