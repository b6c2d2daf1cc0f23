Imports B1.Forms.Adapters

Namespace Forms
Partial Class LORLEZAFrmCTeIde
    Inherits FormAdapter

End Class
End Namespace
