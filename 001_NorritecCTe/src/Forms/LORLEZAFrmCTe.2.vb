Imports B1.Forms.Adapters

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits FormAdapter

End Class
End Namespace
