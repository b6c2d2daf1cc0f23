' Stand-in for the SAP Business One DI API: marketing documents (invoices, credit notes, deliveries,
' returns and their purchase twins) on SAP's tables: header O<XXX>, lines <XXX>1, line expenses <XXX>2,
' expenses <XXX>3, installments <XXX>6, drawn down payments <XXX>9, tax and address extension <XXX>12.

Public Class Documents
    Inherits BusinessObject

    Private ReadOnly _type As BoObjectTypes
    Private ReadOnly _prefix As String
    Private ReadOnly _lines As RowSet
    Private ReadOnly _expenses As RowSet
    Private ReadOnly _installments As RowSet
    Private ReadOnly _drawn As RowSet
    Private ReadOnly _extension As RowSet

    Friend Shared Function TablePrefix(type As BoObjectTypes) As String
        Select Case type
            Case BoObjectTypes.oInvoices : Return "INV"
            Case BoObjectTypes.oCreditNotes : Return "RIN"
            Case BoObjectTypes.oDeliveryNotes : Return "DLN"
            Case BoObjectTypes.oReturns : Return "RDN"
            Case BoObjectTypes.oPurchaseInvoices : Return "PCH"
            Case BoObjectTypes.oPurchaseCreditNotes : Return "RPC"
            Case BoObjectTypes.oPurchaseDeliveryNotes : Return "PDN"
            Case BoObjectTypes.oPurchaseReturns : Return "RPD"
        End Select
        Throw New NotSupportedException("Object type " & CInt(type) & " is not a marketing document.")
    End Function

    Friend Sub New(company As Company, type As BoObjectTypes)
        MyBase.New(company, New RowSet("O" & TablePrefix(type), "DocEntry"))
        _type = type
        _prefix = TablePrefix(type)
        _lines = New RowSet(_prefix & "1", "DocEntry", "LineNum")
        _expenses = New RowSet(_prefix & "3", "DocEntry", "LineNum")
        _installments = New RowSet(_prefix & "6", "DocEntry", "InstlmntID")
        _drawn = New RowSet(_prefix & "9", "DocEntry", "LineNum")
        _extension = New RowSet(_prefix & "12", "DocEntry")
        Children.AddRange({_lines, _expenses, _installments, _drawn, _extension})
    End Sub

    ''' <summary>A new document gets the next DocEntry and DocNum and its object type.</summary>
    Friend Overrides Sub BeforeAdd(conn As Npgsql.NpgsqlConnection, tx As Npgsql.NpgsqlTransaction)
        ' DocEntry and DocNum are taken as one past the largest values already in the header table
        ' (1 and 1 on an empty table), and a DocNum set beforehand is kept; SAP Business One
        ' instead draws DocNum from the document's numbering series.
        Using cmd As New Npgsql.NpgsqlCommand(String.Format("SELECT COALESCE(MAX(""DocEntry""), 0) + 1, COALESCE(MAX(""DocNum""), 0) + 1 FROM {0}", RowSet.QuoteName(Header.TableName)), conn, tx)
            Using r = cmd.ExecuteReader()
                r.Read()
                Header.SetValue("DocEntry", r.GetInt32(0))
                If DocNum = 0 Then Header.SetValue("DocNum", r.GetInt32(1))
            End Using
        End Using
        Header.SetValue("ObjType", CStr(CInt(_type)))
        For i = 0 To _lines.Count - 1
            _lines.Table.Rows(i)("LineNum") = i
        Next
    End Sub

    Public ReadOnly Property DocEntry As Integer
        Get
            Return CInt(Header.GetValue("DocEntry"))
        End Get
    End Property

    Public Property DocNum As Integer
        Get
            Return CInt(Header.GetValue("DocNum"))
        End Get
        Set(value As Integer)
            Header.SetValue("DocNum", value)
        End Set
    End Property

    Public ReadOnly Property DocObjectCode As BoObjectTypes
        Get
            Return _type
        End Get
    End Property

    ''' <summary>The object type as text ("13").</summary>
    Public ReadOnly Property DocObjectCodeEx As String
        Get
            Return CStr(CInt(_type))
        End Get
    End Property

    Public Property CardCode As String
        Get
            Return CStr(Header.GetValue("CardCode"))
        End Get
        Set(value As String)
            Header.SetValue("CardCode", value)
        End Set
    End Property

    Public Property CardName As String
        Get
            Return CStr(Header.GetValue("CardName"))
        End Get
        Set(value As String)
            Header.SetValue("CardName", value)
        End Set
    End Property

    Public Property DocDate As Date
        Get
            Return CDate(Header.GetValue("DocDate"))
        End Get
        Set(value As Date)
            Header.SetValue("DocDate", value)
        End Set
    End Property

    Public Property TaxDate As Date
        Get
            Return CDate(Header.GetValue("TaxDate"))
        End Get
        Set(value As Date)
            Header.SetValue("TaxDate", value)
        End Set
    End Property

    Public Property DocTotal As Double
        Get
            Return CDbl(Header.GetValue("DocTotal"))
        End Get
        Set(value As Double)
            Header.SetValue("DocTotal", value)
        End Set
    End Property

    ''' <summary>The down payment amount of the document.</summary>
    Public ReadOnly Property DownPaymentAmount As Double
        Get
            Return CDbl(Header.GetValue("DpmAmnt"))
        End Get
    End Property

    ''' <summary>The down payments applied to the document (DocTotal + DownPayment is the total before them).</summary>
    Public ReadOnly Property DownPayment As Double
        Get
            Return CDbl(Header.GetValue("DpmAppl"))
        End Get
    End Property

    Public Property BPL_IDAssignedToInvoice As Integer
        Get
            Return CInt(Header.GetValue("BPLId"))
        End Get
        Set(value As Integer)
            Header.SetValue("BPLId", value)
        End Set
    End Property

    Public ReadOnly Property BPLName As String
        Get
            Return CStr(Header.GetValue("BPLName"))
        End Get
    End Property

    Public Property SequenceCode As Integer
        Get
            Return CInt(Header.GetValue("SeqCode"))
        End Get
        Set(value As Integer)
            Header.SetValue("SeqCode", value)
        End Set
    End Property

    Public Property SequenceSerial As Integer
        Get
            Return CInt(Header.GetValue("Serial"))
        End Get
        Set(value As Integer)
            Header.SetValue("Serial", value)
        End Set
    End Property

    Public Property SeriesString As String
        Get
            Return CStr(Header.GetValue("SeriesStr"))
        End Get
        Set(value As String)
            Header.SetValue("SeriesStr", value)
        End Set
    End Property

    Public Property PaymentGroupCode As Integer
        Get
            Return CInt(Header.GetValue("GroupNum"))
        End Get
        Set(value As Integer)
            Header.SetValue("GroupNum", value)
        End Set
    End Property

    ''' <summary>CANCELED: "Y" cancelled, "C" the cancellation document, otherwise not cancelled.</summary>
    Public ReadOnly Property CancelStatus As CancelStatusEnum
        Get
            Select Case CStr(Header.GetValue("CANCELED"))
                Case "Y" : Return CancelStatusEnum.csYes
                Case "C" : Return CancelStatusEnum.csCancellation
                Case Else : Return CancelStatusEnum.csNo
            End Select
        End Get
    End Property

    Public ReadOnly Property Lines As Document_Lines
        Get
            Return New Document_Lines(_lines, _prefix)
        End Get
    End Property

    Public ReadOnly Property Expenses As DocumentsAdditionalExpenses
        Get
            Return New DocumentsAdditionalExpenses(_expenses)
        End Get
    End Property

    Public ReadOnly Property Installments As Document_Installments
        Get
            Return New Document_Installments(_installments)
        End Get
    End Property

    Public ReadOnly Property DownPaymentsToDraw As DownPaymentsToDraw
        Get
            Return New DownPaymentsToDraw(_drawn)
        End Get
    End Property

    Public ReadOnly Property AddressExtension As AddressExtension
        Get
            Return New AddressExtension(_extension)
        End Get
    End Property

    Public ReadOnly Property TaxExtension As TaxExtension
        Get
            Return New TaxExtension(_extension)
        End Get
    End Property
End Class

Public Class Document_Lines
    Inherits BusinessObjectLines

    Private ReadOnly _prefix As String

    Friend Sub New(rows As RowSet, prefix As String)
        MyBase.New(rows)
        _prefix = prefix
    End Sub

    ''' <summary>Adds a blank line and makes it the current one (the first line needs no Add).</summary>
    Public Sub Add()
        Rows.AddRow()
    End Sub

    Public Property ItemCode As String
        Get
            Return CStr(Rows.GetValue("ItemCode"))
        End Get
        Set(value As String)
            Rows.SetValue("ItemCode", value)
        End Set
    End Property

    Public Property ItemDescription As String
        Get
            Return CStr(Rows.GetValue("Dscription"))
        End Get
        Set(value As String)
            Rows.SetValue("Dscription", value)
        End Set
    End Property

    Public Property LineTotal As Double
        Get
            Return CDbl(Rows.GetValue("LineTotal"))
        End Get
        Set(value As Double)
            Rows.SetValue("LineTotal", value)
        End Set
    End Property

    Public ReadOnly Property TaxTotal As Double
        Get
            Return CDbl(Rows.GetValue("VatSum"))
        End Get
    End Property

    Public Property TaxOnly As BoYesNoEnum
        Get
            Return Rows.YesNo("TaxOnly")
        End Get
        Set(value As BoYesNoEnum)
            Rows.SetYesNo("TaxOnly", value)
        End Set
    End Property

    Public Property CFOPCode As String
        Get
            Return CStr(Rows.GetValue("CFOPCode"))
        End Get
        Set(value As String)
            Rows.SetValue("CFOPCode", value)
        End Set
    End Property

    Public Property CSTCode As String
        Get
            Return CStr(Rows.GetValue("CSTCode"))
        End Get
        Set(value As String)
            Rows.SetValue("CSTCode", value)
        End Set
    End Property

    ''' <summary>The expenses of the current line (table <XXX>2), read.</summary>
    Public ReadOnly Property Expenses As DocumentsAdditionalExpenses
        Get
            Dim rs As New RowSet(_prefix & "2", "DocEntry", "LineNum", "GroupNum")
            If Count > 0 Then rs.Load({"DocEntry", Rows.GetValue("DocEntry"), "LineNum", Rows.GetValue("LineNum")})
            Return New DocumentsAdditionalExpenses(rs)
        End Get
    End Property
End Class

Public Class DocumentsAdditionalExpenses
    Inherits BusinessObjectLines

    Friend Sub New(rows As RowSet)
        MyBase.New(rows)
    End Sub

    Public Property ExpenseCode As Integer
        Get
            Return CInt(Rows.GetValue("ExpnsCode"))
        End Get
        Set(value As Integer)
            Rows.SetValue("ExpnsCode", value)
        End Set
    End Property

    Public Property LineTotal As Double
        Get
            Return CDbl(Rows.GetValue("LineTotal"))
        End Get
        Set(value As Double)
            Rows.SetValue("LineTotal", value)
        End Set
    End Property
End Class

Public Class Document_Installments
    Inherits BusinessObjectLines

    Friend Sub New(rows As RowSet)
        MyBase.New(rows)
    End Sub

    Public Property DueDate As Date
        Get
            Return CDate(Rows.GetValue("DueDate"))
        End Get
        Set(value As Date)
            Rows.SetValue("DueDate", value)
        End Set
    End Property

    Public Property Total As Double
        Get
            Return CDbl(Rows.GetValue("InsTotal"))
        End Get
        Set(value As Double)
            Rows.SetValue("InsTotal", value)
        End Set
    End Property
End Class

''' <summary>The down payments drawn on the document: amount drawn and the down payment's posting date.</summary>
Public Class DownPaymentsToDraw
    Inherits BusinessObjectLines

    Friend Sub New(rows As RowSet)
        MyBase.New(rows)
    End Sub

    ''' <summary>
    ''' The amount drawn is read-only in this stub, and there is no Add; the DI API lets down
    ''' payments be added to draw and AmountToDraw be set.
    ''' </summary>
    Public ReadOnly Property AmountToDraw As Double
        Get
            Return CDbl(Rows.GetValue("DrawnSum"))
        End Get
    End Property

    Public ReadOnly Property PostingDate As Date
        Get
            Return CDate(Rows.GetValue("DocDate"))
        End Get
    End Property
End Class

''' <summary>
''' The ship-to fields here have only getters, whereas in the DI API AddressExtension fields can be
''' set when a document is added or updated.
''' </summary>
Public Class AddressExtension
    Private ReadOnly _rows As RowSet

    Friend Sub New(rows As RowSet)
        _rows = rows
    End Sub

    Public ReadOnly Property ShipToStreet As String
        Get
            Return CStr(_rows.GetValue("StreetS"))
        End Get
    End Property
    Public ReadOnly Property ShipToStreetNo As String
        Get
            Return CStr(_rows.GetValue("StreetNoS"))
        End Get
    End Property
    Public ReadOnly Property ShipToBlock As String
        Get
            Return CStr(_rows.GetValue("BlockS"))
        End Get
    End Property
    Public ReadOnly Property ShipToBuilding As String
        Get
            Return CStr(_rows.GetValue("BuildingS"))
        End Get
    End Property
    Public ReadOnly Property ShipToZipCode As String
        Get
            Return CStr(_rows.GetValue("ZipCodeS"))
        End Get
    End Property
    Public ReadOnly Property ShipToCounty As String
        Get
            Return CStr(_rows.GetValue("CountyS"))
        End Get
    End Property
    Public ReadOnly Property ShipToState As String
        Get
            Return CStr(_rows.GetValue("StateS"))
        End Get
    End Property
    Public ReadOnly Property ShipToCountry As String
        Get
            Return CStr(_rows.GetValue("CountryS"))
        End Get
    End Property
    Public ReadOnly Property ShipToAddressType As String
        Get
            Return CStr(_rows.GetValue("AddrTypeS"))
        End Get
    End Property
End Class

''' <summary>
''' These fields have only getters in this stub; in the DI API TaxExtension fields such as the tax
''' IDs, weights and packing data can also be set.
''' </summary>
Public Class TaxExtension
    Private ReadOnly _rows As RowSet

    Friend Sub New(rows As RowSet)
        _rows = rows
    End Sub

    Public ReadOnly Property TaxId0 As String
        Get
            Return CStr(_rows.GetValue("TaxId0"))
        End Get
    End Property
    Public ReadOnly Property TaxId1 As String
        Get
            Return CStr(_rows.GetValue("TaxId1"))
        End Get
    End Property
    Public ReadOnly Property TaxId4 As String
        Get
            Return CStr(_rows.GetValue("TaxId4"))
        End Get
    End Property
    Public ReadOnly Property TaxId8 As String
        Get
            Return CStr(_rows.GetValue("TaxId8"))
        End Get
    End Property
    ''' <summary>The bill-to country.</summary>
    Public ReadOnly Property CountryB As String
        Get
            Return CStr(_rows.GetValue("CountryB"))
        End Get
    End Property
    Public ReadOnly Property Brand As String
        Get
            Return CStr(_rows.GetValue("Brand"))
        End Get
    End Property
    Public ReadOnly Property GrossWeight As Double
        Get
            Return CDbl(_rows.GetValue("GrsWeight"))
        End Get
    End Property
    Public ReadOnly Property NetWeight As Double
        Get
            Return CDbl(_rows.GetValue("NetWeight"))
        End Get
    End Property
    Public ReadOnly Property PackDescription As String
        Get
            Return CStr(_rows.GetValue("PackDesc"))
        End Get
    End Property
    Public ReadOnly Property PackQuantity As Integer
        Get
            Return CInt(_rows.GetValue("QoP"))
        End Get
    End Property
    Public ReadOnly Property ShipUnitNo As Integer
        Get
            Return CInt(_rows.GetValue("ShipUnitNo"))
        End Get
    End Property
End Class
