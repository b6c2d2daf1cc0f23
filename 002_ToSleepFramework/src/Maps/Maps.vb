Imports System.Reflection
Imports System.Attribute

Namespace Maps
''' <summary>
''' Mapeia uma classe n tabela
''' </summary>
<AttributeUsage(AttributeTargets.Class, Inherited:=True, AllowMultiple:=False)>
Public Class EntityMap
    Inherits System.Attribute
    ''' <summary>
    ''' Defaults to True, so the stored procedure names are read only when a class sets this to
    ''' False. In that case all four names are needed for the four operations.
    ''' </summary>
    Private _autoGeneratorScriptCRUD As Boolean = True

    ''' <summary>
    ''' Used only for generated SQL and ignored when stored procedures are used.
    ''' </summary>
    Private _tableName As String
    Private _spLoadByKey As String
    Private _spAdd As String
    Private _spUpdate As String
    Private _spDelete As String

    ''' <summary>
    ''' Informa se scripts CRUD para SGBD deverão ser gerados automaticamente.
    ''' Se false, spLoadByKey, spAdd, spUpdate and spDelete deverão ser informados
    ''' </summary>
    ''' <value>Verdadeiro para que script seja gerado e outros argum faltando falso se contrário</value>
    ''' <returns>Gerar scripts automaticamente?</returns>
    Public Property AutoGeneratorScriptCRUD As Boolean
        Set(value As Boolean)
            _autoGeneratorScriptCRUD = value
        End Set
        Get
            Return _autoGeneratorScriptCRUD
        End Get
    End Property


    Public Property TableName As String
        Get
            Return _tableName
        End Get
        Set(value As String)
            _tableName = value
        End Set
    End Property

    Public Property StoredProcedureNameLoadByKey As String
        Get
            Return _spLoadByKey
        End Get
        Set(value As String)
            _spLoadByKey = value
        End Set
    End Property

    Public Property StoredProcedureNameAdd As String
        Get
            Return _spAdd
        End Get
        Set(value As String)
            _spAdd = value
        End Set
    End Property

    Public Property StoredProcedureNameUpdate As String
        Get
            Return _spUpdate
        End Get
        Set(value As String)
            _spUpdate = value
        End Set
    End Property

    Public Property StoredProcedureNameDelete As String
        Get
            Return _spDelete
        End Get
        Set(value As String)
            _spDelete = value
        End Set
    End Property

    ''' <summary>
    ''' Searches inherited attributes as well, so a subclass without its own EntityMap uses its base
    ''' class mapping. Returns Nothing when no EntityMap is found.
    ''' </summary>
    Public Shared Function GetEntityMap(ByRef obj As Object) As EntityMap
        Dim tag = obj.GetType().GetCustomAttributes(GetType(EntityMap), True)
        If tag Is Nothing Then
            Return Nothing
        Else
            If tag.Length > 0 Then
                Return tag(0)
            Else
                Return Nothing
            End If

        End If
    End Function

End Class
''' <summary>
''' Mapeia uma coluna n banco de dados com uma propriedade na classe
''' </summary>
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)>
Public Class ColumnMap
    Inherits System.Attribute

#Region "Declaração de variáveis"
    ''' <summary>Nome da coluna n banco de dados</summary>
    Private _ColumnName As String
    ''' <summary>
    ''' Tipo de coluna
    ''' Normal : Dado que pode ser alterado
    ''' PrimaryKey : Coluna que identifica o registro no banco de dados
    ''' AutoPrimaryKey : Coluna que identifica o registro no banco de dados e cujo valor é determinado pelo SGBD
    ''' </summary>
    Private _type As ColumnType = ColumnType.Normal
    ''' <summary>
    ''' Not initialised, so an unset DataType is DbType.AnsiString, value 0, and the property is
    ''' validated as a string.
    ''' </summary>
    Private _dataType As System.Data.DbType
    Private _isNullable As Boolean = True
    ''' <summary>
    ''' Left at 0, any non-empty value in a string column fails validation.
    ''' </summary>
    Private _characterMaxLength As Integer = 0
    ''' <summary>
    ''' Compared with the printed length of Int32 values, sign included. Left at 0, every value
    ''' fails.
    ''' </summary>
    Private _numericPrecision As Integer = 0
#End Region

#Region "Enumeradores"
    ''' <summary>
    ''' PrimaryKey and AutoPrimaryKey select the columns sent by Delete. AutoPrimaryKey also becomes
    ''' an output parameter on Add. AbstractEntity treats ForeignKey like Normal.
    ''' </summary>
    Public Enum ColumnType
        Normal
        PrimaryKey
        AutoPrimaryKey
        ForeignKey
    End Enum
#End Region

    Public Property ColumnName As String
        Get
            Return _ColumnName
        End Get
        Set(value As String)
            _ColumnName = value
        End Set
    End Property

    Public Property Type As ColumnType
        Get
            Return _type
        End Get
        Set(value As ColumnType)
            _type = value
        End Set
    End Property

    Public Property DataType As System.Data.DbType
        Get
            Return _dataType
        End Get
        Set(value As System.Data.DbType)
            _dataType = value
        End Set
    End Property

    Public Property IsNullable As Boolean
        Get
            Return _isNullable
        End Get
        Set(value As Boolean)
            _isNullable = value
        End Set
    End Property

    Public Property CharacterMaxLength As Integer
        Get
            Return _characterMaxLength
        End Get
        Set(value As Integer)
            _characterMaxLength = value
        End Set
    End Property

    Public Property NumericPrecision As Integer
        Get
            Return _numericPrecision
        End Get
        Set(value As Integer)
            _numericPrecision = value
        End Set
    End Property

End Class
End Namespace
