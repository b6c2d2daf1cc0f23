Imports Microsoft.VisualBasic
Imports ToSleepFramework.Maps

''' <summary>
''' Lista de cláusulas usadas ao executar Fill e GetDataReader  
''' </summary>
''' <remarks></remarks>
Public Class Predicate
    Inherits List(Of Predicate.PredicateParameter)
    ''' <summary>
    ''' Enumera os tipos de CommandText
    ''' </summary>
    ''' <remarks></remarks>
    Private _commandType As CommandType = CommandType.Text
    ''' <summary>
    ''' CommandType defaults to Text, so CommandText is run as a SQL script unless the caller sets
    ''' another CommandType.
    ''' </summary>
    Public Property CommandType() As CommandType
        Get
            Return _commandType
        End Get
        Set(ByVal value As CommandType)
            _commandType = value
        End Set
    End Property
    Private _commandText As String
    ''' <summary>
    ''' Script SQL a ser executado
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CommandText() As String
        Get
            Return _commandText
        End Get
        Set(ByVal value As String)
            _commandText = value
        End Set
    End Property
    ''' <summary>
    ''' EntityIterator creates instances of ObjectType with Activator.CreateInstance and casts them
    ''' to AbstractEntity, so the type needs a public parameterless constructor and must derive from
    ''' AbstractEntity.
    ''' </summary>
    Private _ObjectType As Type
    ''' <summary>
    ''' Tipo do ojeto a ser carregado com os dados da consulta
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ObjectType() As Type
        Get
            Return _ObjectType
        End Get
        Set(ByVal value As Type)
            _ObjectType = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to 30 unless the caller assigns another value.
    ''' </summary>
    Private _CommandAccessTimeout As Integer = 30
    Public Property CommandAccessTimeout() As Integer
        Get
            Return _CommandAccessTimeout
        End Get
        Set(ByVal value As Integer)
            _CommandAccessTimeout = value
        End Set
    End Property
    ''' <summary>
    ''' Define as cláusulas dos comandos CRUD executados pelo ToSleep Framework  
    ''' </summary>
    ''' <remarks></remarks>
    Public Class PredicateParameter


        ''' <summary>
        ''' Construtor Default
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Construtor de Parâmetro de acordo com uma Coluna
        ''' </summary>
        ''' <param name="parameterName">Nome do parâmetro</param>
        ''' <param name="value">Valor do parâmetro</param>
        ''' <remarks>
        ''' Usa como default a o tipo de parãmetro "Input" 
        ''' </remarks>
        Public Sub New(ByVal parameterName As String, ByVal value As Object)
            ' With this overload, Direction is Input and Type is Normal.
            _parameterName = parameterName
            _value = value
            _direction = ParameterDirection.Input
            _type = ColumnMap.ColumnType.Normal
        End Sub

        ''' <summary>
        ''' Construtor de Parâmetro de acordo com uma Coluna
        ''' </summary>
        ''' <param name="parameterName">Nome do parâmetro</param>
        ''' <param name="value">Valor do parâmetro</param>
        ''' <param name="direction">Tipo de parâmetro </param>
        ''' <remarks>
        ''' Usar os valores que não sejam Normal para compor a parte referente a procedure
        ''' que são: RelateInsert, RelateDelete, RelateUpdate, PostCreate, PostUpdate, PosDelete
        ''' </remarks>
        Public Sub New(ByVal parameterName As String, ByVal value As Object, ByVal direction As ParameterDirection)
            ' Type stays Normal. Only the four-argument overload sets another ColumnType.
            _parameterName = parameterName
            _value = value
            _direction = direction
            _type = ColumnMap.ColumnType.Normal
        End Sub




        ''' <summary>
        ''' Usado para passar um conjunto de paramêtros para a execução de Procedures   
        ''' </summary>
        ''' <remarks></remarks>
        ''' <param name="parameterName">Nome do parâmetro</param>
        ''' <param name="value">Valor do parâmetro</param>
        ''' <param name="direction">Tipo de Parâmetro</param>
        ''' <param name="Type">Tipo de Coluna</param>
        ''' 
        Public Sub New(ByVal parameterName As String, ByVal value As Object, ByVal direction As ParameterDirection, ByVal type As ColumnMap.ColumnType)
            ' All four fields are taken as given, with no checks on name, value or combination.
            _parameterName = parameterName
            _value = value
            _direction = direction
            _type = type
        End Sub
        ''' <summary>
        ''' Propriedade com o Nome do Parâmetro  
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ParameterName() As String
            Get
                Return _parameterName
            End Get
            Set(ByVal value As String)
                _parameterName = value
            End Set
        End Property
        Private _parameterName As String
        ''' <summary>
        ''' Propriedade com o valor do parâmetro 
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Value() As Object
            Get
                ' A value that is Nothing is reported as DBNull.Value, the ADO.NET null marker.
                ' The stored field itself stays Nothing.
                If _value Is Nothing Then
                    Return DBNull.Value
                End If
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property
        Private _value As Object
        ''' <summary>
        ''' Propriedade contendo a Diretiva dos parâmetros  
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Direction() As ParameterDirection
            Get
                Return _direction
            End Get
            Set(ByVal value As ParameterDirection)
                _direction = value
            End Set
        End Property
        Private _direction As ParameterDirection
        ''' <summary>
        ''' Informação do tipo de parâmetro.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Type() As ColumnMap.ColumnType
            Get
                Return _type
            End Get
            Set(ByVal value As ColumnMap.ColumnType)
                _type = value
            End Set
        End Property

        ''' <summary>
        ''' The parameterless constructor leaves Type at Normal through this initializer. Direction
        ''' stays at the enum's zero value.
        ''' </summary>
        Private _type As ColumnMap.ColumnType = ColumnMap.ColumnType.Normal


        ''' <summary>
        ''' Tipo de dados da base de dados. 
        ''' </summary>
        ''' <remarks>Se não for colocado o valor, o framework tentará ajuistar  
        ''' o melhor formato sendo que, isto pode resultar em alguma diferença
        ''' dos valores persistidos e lidos entre a base de dados e o crud.</remarks>
        ''' <value>Por padrão, são definidos todos os tamanhos de Fields, para DbTypes, pois este é o 
        ''' maior padrão existente utilizado pelo framework, porém se for necessário é possível 
        ''' realizar o ajuste diretamente no programa.</value>
        Private _dataType As DbType
        ''' <summary>
        ''' Until DataType is assigned, it holds DbType's zero value, which was never chosen by the
        ''' caller. Check ExplicitDataType before relying on it.
        ''' </summary>
        Public Property DataType() As DbType
            Get
                Return _dataType
            End Get
            Set(ByVal value As DbType)
                ' Any assignment marks the type as explicit, even one that assigns the zero value.
                ' Nothing in this class clears the flag again.
                _explicitDbType = True
                _dataType = value
            End Set
        End Property

        ''' <summary>
        ''' Lets callers tell a DbType that was never set apart from one set on purpose.
        ''' </summary>
        Private _explicitDbType As Boolean = False
        Public ReadOnly Property ExplicitDataType() As Boolean
            Get
                Return _explicitDbType
            End Get
        End Property

        ''' <summary>
        ''' Tamanho do Buffer que será passado para a DataBase 
        ''' </summary>
        ''' <remarks></remarks>
        Private _size As Integer
        ''' <summary>
        ''' Defaults to 0 when it is never assigned.
        ''' </summary>
        Public Property Size() As Integer
            Get
                Return _size
            End Get
            Set(ByVal value As Integer)
                _size = value
            End Set
        End Property
    End Class
End Class
