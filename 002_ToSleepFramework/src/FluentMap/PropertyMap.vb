' Describes how one entity property maps to a column: its column name, description, length, flags
' and settings typed with the B1 enums. Each setter method stores one value and returns the same
' PropertyMap, so calls chain after EntityMap.Map, and each read-only property exposes what was
' set. Two setters also set MaxLen as a side effect, so the final MaxLen depends on the order of
' calls. FieldType and FieldSubType carry the numeric values of the SAPbobsCOM field enums, so a
' direct cast converts between them.
Namespace FluentMap

    Public Class PropertyMap

        Private _PropertyInfo As Reflection.PropertyInfo
        Private _Key As Boolean
        ''' <summary>
        ''' Stays Nothing until ToColumn or UsePropertyNameAsColumnName is called.
        ''' </summary>
        Private _ColumnName As String
        Private _Description As String
        Private _MaxLen As Integer
        Private _Mandatory As Boolean
        ''' <summary>
        ''' Starts as an empty string rather than Nothing.
        ''' </summary>
        Private _DefaultValue As String = String.Empty
        Private _IgnoreOnCreatingDB As Boolean
        Private _IgnoreOnSetValue As Boolean

        Private _B1Type As FieldType
        Private _B1SubType As FieldSubType = FieldSubType.None
        Private _B1ValidValues As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Private _B1ConvertHandler As Object

        Public Sub New(pro As Reflection.PropertyInfo)
            _PropertyInfo = pro
        End Sub

        Public ReadOnly Property PropertyInfo() As Reflection.PropertyInfo
            Get
                Return _PropertyInfo
            End Get
        End Property

        Public ReadOnly Property Key() As Boolean
            Get
                Return _Key
            End Get
        End Property

        ''' <summary>
        ''' Key, Mandatory and the two Ignore flags can only be switched to True. No method clears
        ''' them.
        ''' </summary>
        Public Function IsKey() As PropertyMap
            _Key = True
            Return Me
        End Function

        Public ReadOnly Property ColumnName() As String
            Get
                Return _ColumnName
            End Get
        End Property

        ''' <summary>
        ''' Follows the same rule as EntityMap.ToTable: names over 17 characters throw unless the
        ''' flag is True.
        ''' </summary>
        Public Function ToColumn(Name As String, Optional EnforceTableNameLengthGreaterThan17 As Boolean = False) As PropertyMap
            If String.IsNullOrEmpty(Name) Then
                Throw New ArgumentNullException(NameOf(Name))
            End If

            Dim maxlen As Integer = 17
            If Not EnforceTableNameLengthGreaterThan17 AndAlso Name.Length > maxlen Then
                Throw New Exception(String.Format("{0} maxlength cannot exceed {1}, current maxlength is {2}.", NameOf(Name), maxlen, Name.Length))
            End If

            _ColumnName = Name
            Return Me
        End Function

        ''' <summary>
        ''' Goes through ToColumn with the default flag, so a property name longer than 17
        ''' characters throws here.
        ''' </summary>
        Public Function UsePropertyNameAsColumnName() As PropertyMap
            Return ToColumn(_PropertyInfo.Name)
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return _Description
            End Get
        End Property

        Public Function HasDescription(Value As String) As PropertyMap
            If String.IsNullOrEmpty(Value) Then
                Throw New ArgumentNullException(NameOf(Value))
            End If

            Dim maxlen As Integer = 30
            If Value.Length > maxlen Then
                Throw New Exception(String.Format("{0} maxlength cannot exceed {1}, current maxlength is {2}.", NameOf(Description), maxlen, Value.Length))
            End If

            _Description = Value
            Return Me
        End Function

        Public ReadOnly Property MaxLen() As Integer
            Get
                Return _MaxLen
            End Get
        End Property

        ''' <summary>
        ''' There is no range check. MaxLen is also zero when it was never set.
        ''' </summary>
        Public Function HasMaxLen(Value As Integer) As PropertyMap
            _MaxLen = Value
            Return Me
        End Function

        Public ReadOnly Property Mandatory() As Boolean
            Get
                Return _Mandatory
            End Get
        End Property

        Public Function IsMandatory() As PropertyMap
            _Mandatory = True
            Return Me
        End Function

        Public ReadOnly Property DefaultValue() As String
            Get
                Return _DefaultValue
            End Get
        End Property

        Public Function HasDefaultValue(Value As String) As PropertyMap
            _DefaultValue = Value
            Return Me
        End Function

        Public ReadOnly Property IgnoreOnCreatingDB() As Boolean
            Get
                Return _IgnoreOnCreatingDB
            End Get
        End Property

        Public Function HaveToIgnoreOnCreatingDB() As PropertyMap
            _IgnoreOnCreatingDB = True
            Return Me
        End Function

        Public ReadOnly Property IgnoreOnSetValue() As Boolean
            Get
                Return _IgnoreOnSetValue
            End Get
        End Property

        ''' <summary>
        ''' When this is set, DataReaderConverter.GetMapListFromFluentMap leaves the property out,
        ''' so it is never filled from a reader.
        ''' </summary>
        Public Function HaveToIgnoreOnSetValue() As PropertyMap
            _IgnoreOnSetValue = True
            Return Me
        End Function

        Public ReadOnly Property B1Type() As FieldType
            Get
                Return _B1Type
            End Get
        End Property

        ''' <summary>
        ''' Choosing Date also sets MaxLen to 8, overwriting an earlier HasMaxLen. A HasMaxLen
        ''' called afterwards wins instead.
        ''' </summary>
        Public Function HasB1Type(Value As FieldType) As PropertyMap
            _B1Type = Value
            If _B1Type = FieldType.Date Then
                HasMaxLen(8)
            End If
            Return Me
        End Function

        Public ReadOnly Property B1SubType() As FieldSubType
            Get
                Return _B1SubType
            End Get
        End Property

        ''' <summary>
        ''' Choosing Time sets MaxLen to 6, with the same order rule as HasB1Type.
        ''' </summary>
        Public Function HasB1SubType(Value As FieldSubType) As PropertyMap
            _B1SubType = Value
            If _B1SubType = FieldSubType.Time Then
                HasMaxLen(6)
            End If
            Return Me
        End Function

        Public ReadOnly Property B1ValidValues() As Dictionary(Of String, String)
            Get
                Return _B1ValidValues
            End Get
        End Property

        ''' <summary>
        ''' Both the value and its description must be new for this column. For example, adding
        ''' ("A","Open") after ("A","Active") throws, and so does adding it after ("B","Open").
        ''' </summary>
        Public Function HasB1ValidValue(Value As String, Description As String) As PropertyMap
            If B1ValidValues.Any(Function(x) x.Key = Value OrElse x.Value = Description) Then
                Throw New Exception(String.Format("Duplicate mapping detected. Value '{0}' or Description '{1}' is already mapped to column '{2}'.", Value, Description, ColumnName))
            End If

            B1ValidValues.Add(Value, Description)

            Return Me
        End Function

        Public ReadOnly Property B1ConvertHandler() As Object
            Get
                Return _B1ConvertHandler
            End Get
        End Property

        ''' <summary>
        ''' The delegate is stored as Object, so TFrom and TTo are not kept. A reader must cast it
        ''' back to the matching Func(Of TFrom, TTo).
        ''' </summary>
        Public Function HasB1ConvertHandler(Of TFrom, TTo)(Handler As Func(Of TFrom, TTo)) As PropertyMap
            _B1ConvertHandler = Handler
            Return Me
        End Function

        Public Enum FieldType
            Alpha = SAPbobsCOM.BoFieldTypes.db_Alpha
            Memo = SAPbobsCOM.BoFieldTypes.db_Memo
            Numeric = SAPbobsCOM.BoFieldTypes.db_Numeric
            [Date] = SAPbobsCOM.BoFieldTypes.db_Date
            Float = SAPbobsCOM.BoFieldTypes.db_Float
        End Enum

        Public Enum FieldSubType
            None = SAPbobsCOM.BoFldSubTypes.st_None
            Percentage = SAPbobsCOM.BoFldSubTypes.st_Percentage
            Measurement = SAPbobsCOM.BoFldSubTypes.st_Measurement
            Price = SAPbobsCOM.BoFldSubTypes.st_Price
            Quantity = SAPbobsCOM.BoFldSubTypes.st_Quantity
            Rate = SAPbobsCOM.BoFldSubTypes.st_Rate
            Sum = SAPbobsCOM.BoFldSubTypes.st_Sum
            Time = SAPbobsCOM.BoFldSubTypes.st_Time
        End Enum

    End Class

End Namespace
