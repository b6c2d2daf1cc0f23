' Extracts the PropertyInfo from a lambda such as Function(x) x.Name, so the fluent mapping can
' name a property without using a string.
Imports System.Linq.Expressions
Imports System.Reflection

Namespace Extensions
Public Module ReflectionExt

    <System.Runtime.CompilerServices.Extension> _
    Public Function GetPropertyInfoFromExpressionBody(Of T)(ex As Expression(Of Func(Of T, Object))) As PropertyInfo
        Dim curEx As MemberExpression
        ' In a Func(Of T, Object) lambda, a value-type property is wrapped in a boxing Convert
        ' node whose operand holds the member access. A reference-type property appears directly
        ' as a MemberExpression.
        If ex.Body.NodeType = ExpressionType.Convert Then
            Dim cEx = TryCast(ex.Body, UnaryExpression)
            If cEx IsNot Nothing Then
                curEx = CType(cEx.Operand, MemberExpression)
            End If
        End If

        If curEx Is Nothing Then
            curEx = TryCast(ex.Body, MemberExpression)
            If curEx Is Nothing Then
                Throw New Exception("Param 'ex' is not a Empression.MemberExpression")
            End If
        End If

        ' Returns Nothing when the member is a field rather than a property.
        Return TryCast(curEx.Member, PropertyInfo)
    End Function

End Module
End Namespace
