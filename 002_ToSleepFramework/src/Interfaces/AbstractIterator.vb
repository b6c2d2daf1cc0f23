Imports ToSleepFramework.Interfaces

Namespace Interfaces
''' <summary>
''' Define propriedades e métodos básicos para obter coleções de dados
''' </summary>
''' <remarks>Implemente esta interface para adicionar novos SGBD</remarks>
Public MustInherit Class AbstractIterator
    Implements IAbstractIterator, IDisposable
    ''' <summary>
    ''' Avança o iterador para o prox. item
    ''' </summary>
    ''' <returns>True se avançou para o próximo item, false caso esteja no final da coleção.</returns>
    Public Overridable Function [Next]() As Boolean Implements IAbstractIterator.Next
    End Function
    ''' <summary>
    ''' Retorna o item atual da coleção.
    ''' </summary>
    ''' <returns>Item atual da coleção.</returns>
    ''' <remarks>Referencia a entidade de dados.</remarks>
    Public Overridable Function CurrentItem() As Object Implements IAbstractIterator.CurrentItem
    End Function

    ''' <summary>
    ''' Retorna um DataTable representando a coleção
    ''' </summary>
    ''' <returns>DataTable</returns>
    Public Overridable Function GetDataTable() As DataTable Implements IAbstractIterator.GetDataTable
    End Function
#Region "Destructors"
    ''' <summary>
    ''' Destrói a instância.
    ''' </summary>
    ''' <remarks>Inclui destruição de objetos não gerenciados.</remarks>
    Public Overridable Overloads Sub Dispose() Implements IAbstractIterator.Dispose, IDisposable.Dispose
    End Sub
#End Region

End Class
End Namespace
