Namespace Interfaces
''' <summary>
''' Especifica o comportamento de um iterdor do framework.
''' </summary>
''' <remarks></remarks>
Public Interface IAbstractIterator
    ''' <summary>
    ''' Executa a leitura do próximo regsitro.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function [Next]() As Boolean
    ''' <summary>
    ''' In EntityIterator, this returns Nothing once Next has returned False.
    ''' </summary>
    Function CurrentItem() As Object
    Function GetDataTable() As DataTable
    Sub Dispose()
End Interface
End Namespace
