Imports Microsoft.VisualBasic
Imports System.Reflection
Imports ToSleepFramework.Maps
Imports ToSleepFramework.Interfaces

''' <summary>
''' Classe responsável por converter os itens de uma entidade mapeada em
''' um DataTable.
'''<example> 
'''  Exemplo de conversão de Entidades em DataTable, preparando estrutura 
'''  para o preenchimento de DataSets tipados 
'''  <code>
'''     Dim dtClassificacaoCliente As DataTable
'''     dtClassificacaoCliente = DataTableConverter.GetDataTable(GetType(ClassificacaoCliente), 
'''                             ClassificacaoCliente.GetAll())
'''     ds.Tables.Add(dtClassificacaoCliente)
'''  </code>
'''</example>
''' </summary>
''' <remarks></remarks>
Public Class DataTableConverter

    ''' <summary>
    ''' All members are Shared, so no instances are created.
    ''' </summary>
    Private Sub New()

    End Sub
    ''' <summary>
    ''' Retorna um DataTable preenchido com as entidades retornadas pelo iterador.
    ''' </summary>
    ''' <param name="t">Tipo da Entidade</param>
    ''' <param name="i">Iterador</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDataTable(ByVal t As Type, ByVal i As AbstractIterator) As DataTable
        Dim dt As DataTable = New DataTable()
        Dim dr As DataRow

        ' cria as colunas da tabela
        For Each myPA As PropertyInfo In t.GetProperties()
            ' Only properties carrying ColumnMap, searched with inherit set to True, become
            ' columns. The column is named after the property, not after ColumnMap.ColumnName.
            Dim attMap As Array = myPA.GetCustomAttributes(GetType(ColumnMap), True)

            If Not attMap Is Nothing AndAlso attMap.Length > 0 Then
                ' The column type is the property type, so it must be a type DataColumn accepts.
                ' DataTable does not support Nullable(Of T) columns.
                dt.Columns.Add(New DataColumn(myPA.Name, myPA.PropertyType))

            End If
        Next

        ' Calls Next until it returns False. An empty result gives a table that has columns but no
        ' rows.
        Do While i.Next()
            dr = dt.NewRow
            ' The filter must match the column loop above, so that every name assigned here exists
            ' as a column.
            For Each myPA As PropertyInfo In t.GetProperties()
                Dim attMap As Array = myPA.GetCustomAttributes(GetType(ColumnMap), True)
                If Not attMap Is Nothing AndAlso attMap.Length > 0 Then
                    dr(myPA.Name) = myPA.GetValue(i.CurrentItem(), Nothing)
                End If
            Next
            dt.Rows.Add(dr)
        Loop
        Return dt

    End Function

End Class
