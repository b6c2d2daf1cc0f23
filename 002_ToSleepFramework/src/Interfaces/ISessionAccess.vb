Imports System.Collections.Generic
Namespace Interfaces
''' <summary>
''' Abstração do objeto de sessão.
''' </summary>
''' <remarks></remarks>
Public Interface ISessionAccess

    ''' <summary>
    ''' Abre uma conexão com a base de dados.
    ''' </summary>
    ''' <remarks></remarks>
    Function Open() As Boolean
    ''' <summary>
    ''' Fecha a conexão com a base de dados. 
    ''' </summary>
    ''' <remarks></remarks>
    Function [Close]() As Boolean
    ''' <summary>
    ''' Propridade do estado da sessão.
    ''' </summary>
    ''' <remarks></remarks>
    ReadOnly Property State() As StateSessionAccess
    ''' <summary>
    ''' Confirma as alterações realizadas durante a sessão. 
    ''' </summary>
    ''' <remarks></remarks>
    Function Commit() As Boolean
    ''' <summary>
    ''' Desfaz as alterações realizadas.
    ''' </summary>
    ''' <remarks></remarks>
    Function Rollback() As Boolean
    ''' <summary>
    ''' Nível de Isolamento da transação de acordo com
    ''' System.Data.IsolationLevel
    ''' </summary>
    ''' <remarks></remarks>
    Property IsolationLevelCRUD() As System.Data.IsolationLevel
    ''' <summary>
    ''' Todas as manipulações de dados do ToSleep podem ser realizadas sob 
    ''' transação pelas contantes de status Commit e Rollback, 
    ''' porém caso seja definida a propriedade AutoCommit, cada operação
    ''' de manipulação de dados envolverá uma transação. 
    ''' </summary>
    ''' <remarks></remarks>
    Property AutoCommit() As Boolean
    ''' <summary>
    ''' Último erro verificado.
    ''' </summary>
    ''' <remarks></remarks>
    ReadOnly Property LastError() As String
    ''' <summary>
    ''' Cria uma entidade do tipo especificado. 
    ''' </summary>
    ''' <param name="typeObject">Tipo da Entidade a ser criada.</param>
    ''' <remarks></remarks>
    Function CreateEntity(ByVal typeObject As System.Type) As AbstractEntity


    ''' <summary>
    ''' Cria um Iteratod de entidade. 
    ''' </summary>
    ''' <param name="p">Predicate.</param>
    ''' <remarks></remarks>
    Function CreateEntityIterator(ByVal p As Predicate) As AbstractIterator
    ''' <summary>
    ''' Executa o comando INSERT para a entidade em questão.
    ''' </summary>
    ''' <remarks></remarks>
    Function Add(ByVal p As Predicate) As Integer
    ''' <summary>
    ''' Executa o comando UPDATE para a entidade em questão.
    ''' </summary>
    ''' <remarks></remarks>
    Function Update(ByVal p As Predicate) As Integer
    ''' <summary>
    ''' Executa o comando DELETE para a entidade em questão.
    ''' </summary>
    ''' <remarks></remarks>
    Function Delete(ByVal p As Predicate) As Integer
    ''' <summary>
    ''' Retorna um Script com o comando CRUD
    ''' </summary>
    ''' <param name="p">Where para delete e update</param>
    ''' <param name="tableName">Nome da Tabela</param>
    ''' <param name="type">Tipo do CRUD</param>
    ''' <remarks></remarks>
    Function GetCRUDScript(ByRef p As Predicate, ByVal type As AbstractEntity.CRUDType, ByVal tableName As System.String) As System.String

    ''' <summary>
    ''' Preenche uma DataTable com dados advinados de uma Consulta.
    ''' </summary>
    ''' <param name="DataTable">Tabela Temporal</param> 
    ''' <param name="p">Clausuras do comando select.</param>
    ''' <remarks></remarks>
    Sub Fill(ByRef dataTable As DataTable, ByVal p As Predicate)
    ''' <summary>
    ''' Preeenche uma DataTable em um DataSet 
    ''' </summary>
    ''' <param name="dataSet">Dataset</param>
    ''' <param name="tableName">Nome da Tabela Temporária</param>
    ''' <param name="p"></param>
    ''' <remarks></remarks>
    Sub Fill(ByRef dataSet As Object, ByVal tableName As String, ByVal p As Predicate)
    ''' <summary>
    ''' Retorna o Valor 
    ''' </summary>
    ''' <remarks></remarks>
    Function GetDataReader(ByVal p As Predicate) As IDataReader
    ''' <summary>
    ''' EntityIterator calls GetDataReader each time it starts a pass and closes the reader itself.
    ''' An implementation must therefore return a new, open reader on every call.
    ''' </summary>
    Function GetValue(ByVal p As Predicate) As Object
    ''' <summary>
    ''' Each call takes a Predicate describing the query, as the other read methods do.
    ''' </summary>
    Function GetList(Of T)(ByVal p As Predicate) As List(Of T)


End Interface
''' <summary>
''' Identifica a situação da sessão.
''' </summary>
''' <remarks></remarks>
Public Enum StateSessionAccess As Integer
    ''' <summary>
    ''' Close is zero, so a StateSessionAccess variable that is never assigned reads as Close.
    ''' </summary>
    [Close] = 0
    ''' <summary>
    ''' The session is Open only after a successful Open call. Close and Open are the only states.
    ''' </summary>
    Open = 1
End Enum
End Namespace
