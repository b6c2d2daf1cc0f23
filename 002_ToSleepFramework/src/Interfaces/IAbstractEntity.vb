Namespace Interfaces
''' <summary>
''' Abstração da entidade.
''' </summary>
''' <remarks></remarks>
Public Interface IAbstractEntity
    ''' <summary>
    ''' Insere um novo registro na tabela, configurada no mapeamento, com dados contidos 
    ''' em seus campos.
    ''' </summary>
    ''' <remarks></remarks>
    Function Add() As Boolean
    ''' <summary>
    ''' Atualiza um registro existente, porém apenas os dados dos campos marcados como não-chave.
    ''' </summary>
    ''' <remarks></remarks>
    Function Update() As Boolean
    ''' <summary>
    ''' Executa a remoção de um registro, a partir dos campos chave persistidos..
    ''' </summary>
    ''' <remarks></remarks>
    Function Delete() As Boolean
    ''' <summary>
    ''' Carrega os dados de um registro, de acordo com o valor dos campos marcados como chave.
    ''' </summary>
    ''' <remarks></remarks>
    Function LoadByKey() As Boolean
    ''' <summary>
    ''' Define o estado do objeto.
    ''' </summary>
    ''' <remarks></remarks>
    Property State() As StateEntity
    ''' <summary>
    ''' Verifica se as validações definidas para os campos da entidade estão corretas.
    ''' </summary>
    ''' <remarks></remarks>
    ReadOnly Property EntityValid() As Boolean
    ''' <summary>
    ''' Descrição do erro na execução de comando.
    ''' </summary>
    ''' <remarks></remarks>
    ReadOnly Property ErrorDescription() As String
    ''' <summary>
    ''' Tempo limite de uma execução de um comando.
    ''' </summary>
    ''' <remarks></remarks>
    Property CRUDTimeout() As Integer

End Interface
End Namespace
