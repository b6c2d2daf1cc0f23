' Checks an entity's property values against the ColumnMap attributes on its properties before
' they are used with a database. The constructor runs the check once; Validate reads each public
' property by reflection and passes its value to a tester chosen by the column's DbType. Each
' tester tries a conversion or a length check and, on failure, clears _IsValid and writes a
' Portuguese message to _error. Callers read IsValid and ErrorDescription after construction, and
' later changes to the object are not rechecked.
Imports System.Reflection

Public Class EntityValidator

    Private _error As String
    Private _IsValid As Boolean
    Private _obj As Object

    ''' <summary>
    ''' Validation happens only here, so the result reflects the object's state at construction
    ''' time.
    ''' </summary>
    Public Sub New(ByRef obj As Object)
        _obj = obj
        _error = String.Empty
        _IsValid = True
        Validate()
    End Sub

    Private Sub Validate()
        Dim Properties As PropertyInfo() = _obj.GetType().GetProperties()
        For Each p As PropertyInfo In Properties
            ' Properties without a ColumnMap return an empty array and are skipped.
            Dim tags() = p.GetCustomAttributes(GetType(Maps.ColumnMap), True)
            For i As Integer = 0 To tags.Length - 1
                Dim tag = tags(i)
                Dim colMap As Maps.ColumnMap = tag
                Dim v As Object
                ' Any DbType not listed below, such as Int64 or Guid, leaves the property
                ' unchecked.
                Select Case colMap.DataType
                    Case DbType.Int32
                        v = p.GetValue(_obj, Nothing)
                        IntegerTester(v, colMap)
                    Case DbType.String
                        v = p.GetValue(_obj, Nothing)
                        StringTester(v, colMap)
                    Case DbType.AnsiString
                        v = p.GetValue(_obj, Nothing)
                        StringTester(v, colMap)
                    Case DbType.AnsiStringFixedLength
                        v = p.GetValue(_obj, Nothing)
                        StringTester(v, colMap)
                    Case DbType.StringFixedLength
                        v = p.GetValue(_obj, Nothing)
                        StringTester(v, colMap)
                    Case DbType.Double
                        v = p.GetValue(_obj, Nothing)
                        DoubleTester(v, colMap)
                    Case DbType.Decimal
                        v = p.GetValue(_obj, Nothing)
                        DecimalTester(v, colMap)
                    Case DbType.Boolean
                        v = p.GetValue(_obj, Nothing)
                        BoolTester(v, colMap)
                    Case DbType.DateTime
                        v = p.GetValue(_obj, Nothing)
                        DateTimeTester(v, colMap)
                    Case DbType.Date
                        v = p.GetValue(_obj, Nothing)
                        DateTester(v, colMap)
                    Case DbType.Single
                        v = p.GetValue(_obj, Nothing)
                        SingleTester(v, colMap)
                    Case DbType.Binary
                        v = p.GetValue(_obj, Nothing)
                        ByteTester(v, colMap)
                    Case DbType.Byte
                        v = p.GetValue(_obj, Nothing)
                        ByteTester(v, colMap)
                    ' Currency columns are only tested for conversion to Double, with no scale or
                    ' range check.
                    Case DbType.Currency
                        v = p.GetValue(_obj, Nothing)
                        DoubleTester(v, colMap)
                End Select


                ' The first failure jumps out of both loops, so later properties go unchecked and
                ' _error keeps only that first message.
                If _IsValid = False Then GoTo saida_teste
            Next
        Next

saida_teste:

    End Sub

    Private Sub StringTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Try

            If colMap.IsNullable = False Then
                ' An empty string counts as missing, so non-nullable columns reject "" as well as
                ' Nothing.
                If String.IsNullOrEmpty(Value) Then
                    _IsValid = False
                    _error = "Coluna " & colMap.ColumnName & " não aceita valor nulo"
                    Exit Sub
                Else
                    ' CharacterMaxLength defaults to 0, so a column that never sets it rejects
                    ' every non-empty string; with a limit of 10, an 11-character value fails.
                    If Value.ToString().Length > colMap.CharacterMaxLength Then
                        _IsValid = False
                        _error = "Coluna " & colMap.ColumnName & " excedeu o limite de caracteres (" & colMap.CharacterMaxLength & ")"
                        Exit Sub
                    End If
                End If
            Else
                If Not String.IsNullOrEmpty(Value) Then
                    If Value.ToString().Length > colMap.CharacterMaxLength Then
                        _IsValid = False
                        _error = "Coluna " & colMap.ColumnName & " excedeu o limite de caracteres (" & colMap.CharacterMaxLength & ")"
                        Exit Sub
                    End If
                End If
            End If


        Catch
            ' Any exception in the checks, such as a value that cannot be read as a string,
            ' becomes a generic invalid-value error.
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " contém um valor inválido"
        End Try
    End Sub
    Private Sub IntegerTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Try
            ' Nothing converts to 0, while a non-numeric string throws and lands in the Catch.
            Dim IntValue As Integer = Value
            ' The length counts the minus sign: with NumericPrecision 3, -123 has length 4 and
            ' fails. An unset precision of 0 fails every integer, even 0.
            If IntValue.ToString.Length > colMap.NumericPrecision Then
                _IsValid = False
                _error = "Coluna " & colMap.ColumnName & " ultrapassou o limite de " & colMap.NumericPrecision & " posições"
            End If
        Catch
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " deve conter um número inteiro valido"
        End Try
    End Sub


    Private Sub DateTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Dim t = Nothing
        Try
            ' Only convertibility is tested; Nothing converts to the default date and passes, so
            ' nullability is not enforced.
            t = CDate(Value)

        Catch
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " deve conter uma data valida"
        End Try
    End Sub
    Private Sub DateTimeTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Dim t = Nothing
        Try
            ' Same check as DateTester: the time part is not examined separately.
            t = CDate(Value)

        Catch
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " deve conter uma data valida"
        End Try
    End Sub
    Private Sub DoubleTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Dim t As Double
        Try
            ' Only convertibility to Double is tested; there is no precision or nullability check.
            t = CDbl(Value)

        Catch
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " deve conter um número valido"
        End Try
    End Sub
    Private Sub DecimalTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Dim t As Decimal
        Try
            ' Only convertibility to Decimal is tested; NumericPrecision is not applied here.
            t = CDec(Value)

        Catch
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " deve conter um número valido"
        End Try
    End Sub
    Private Sub BoolTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Try
            ' CBool accepts numbers (zero is False) and the strings "True" and "False"; other text
            ' throws.
            Dim tmp As Boolean = CBool(Value)
        Catch
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " deve conter um valor verdadeiro ou falso"
        End Try
    End Sub
    Private Sub SingleTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Dim t As Single
        Try
            ' Only convertibility to Single is tested.
            t = CSng(Value)
        Catch
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " deve conter um número valido"
        End Try
    End Sub

    Private Sub ByteTester(ByRef Value As Object, ByRef colMap As Maps.ColumnMap)
        Try
            If colMap.IsNullable = False Then
                ' The cast only confirms the value is a byte array; its length is not checked.
                Dim bytes As Byte() = CType(Value, Byte())
            Else
                If Not Value Is Nothing Then
                    Dim bytes As Byte() = CType(Value, Byte())
                End If
            End If

        Catch
            _IsValid = False
            _error = "Coluna " & colMap.ColumnName & " contém valores inválidos"
        End Try
    End Sub

    ''' <summary>
    ''' The Boolean converts to Integer on return, so a valid entity yields -1 and an invalid one 0;
    ''' test against zero.
    ''' </summary>
    Public ReadOnly Property IsValid As Integer
        Get
            Return _IsValid
        End Get
    End Property

    ''' <summary>
    ''' Empty when validation passed; otherwise it holds the Portuguese message of the first failed
    ''' column.
    ''' </summary>
    Public ReadOnly Property ErrorDescription As String
        Get
            Return _error
        End Get
    End Property


End Class
