' Stand-in for the SAP Business One DI API: business partners on SAP's tables OCRD (header), CRD1
' (addresses), OCPR (contact employees) and CRD7 (fiscal tax IDs), read by GetByKey(CardCode).

Public Class BusinessPartners
    Inherits BusinessObject

    Private ReadOnly _addresses As New RowSet("CRD1", "CardCode", "Address", "AdresType")
    Private ReadOnly _contacts As New RowSet("OCPR", "CardCode", "CntctCode")
    Private ReadOnly _taxIds As New RowSet("CRD7", "CardCode", "Address", "AddrType")

    Friend Sub New(company As Company)
        MyBase.New(company, New RowSet("OCRD", "CardCode"))
        Children.AddRange({_addresses, _contacts, _taxIds})
    End Sub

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

    Public Property EmailAddress As String
        Get
            Return CStr(Header.GetValue("E_Mail"))
        End Get
        Set(value As String)
            Header.SetValue("E_Mail", value)
        End Set
    End Property

    Public Property Phone1 As String
        Get
            Return CStr(Header.GetValue("Phone1"))
        End Get
        Set(value As String)
            Header.SetValue("Phone1", value)
        End Set
    End Property

    Public Property Phone2 As String
        Get
            Return CStr(Header.GetValue("Phone2"))
        End Get
        Set(value As String)
            Header.SetValue("Phone2", value)
        End Set
    End Property

    ''' <summary>The name of the default bill-to address.</summary>
    Public ReadOnly Property BilltoDefault As String
        Get
            Return CStr(Header.GetValue("BillToDef"))
        End Get
    End Property

    Public ReadOnly Property ShipToDefault As String
        Get
            Return CStr(Header.GetValue("ShipToDef"))
        End Get
    End Property

    Public ReadOnly Property Addresses As BPAddresses
        Get
            Return New BPAddresses(_addresses)
        End Get
    End Property

    Public ReadOnly Property ContactEmployees As ContactEmployees
        Get
            Return New ContactEmployees(_contacts)
        End Get
    End Property

    ''' <summary>The partner's own tax IDs: the CRD7 row without an address comes first.</summary>
    Public ReadOnly Property FiscalTaxID As FiscalTaxID
        Get
            Return New FiscalTaxID(_taxIds)
        End Get
    End Property
End Class

''' <summary>
''' Every address field here has only a getter and there is no Add, whereas the DI API's BPAddresses
''' can add new addresses and set their fields.
''' </summary>
Public Class BPAddresses
    Inherits BusinessObjectLines

    Friend Sub New(rows As RowSet)
        MyBase.New(rows)
    End Sub

    Public ReadOnly Property AddressName As String
        Get
            Return CStr(Rows.GetValue("Address"))
        End Get
    End Property
    ''' <summary>AdresType "B" is a bill-to address, "S" a ship-to one.</summary>
    Public ReadOnly Property AddressType As BoAddressType
        Get
            Return If(CStr(Rows.GetValue("AdresType")) = "B", BoAddressType.bo_BillTo, BoAddressType.bo_ShipTo)
        End Get
    End Property
    Public ReadOnly Property TypeOfAddress As String
        Get
            Return CStr(Rows.GetValue("AddrType"))
        End Get
    End Property
    Public ReadOnly Property Street As String
        Get
            Return CStr(Rows.GetValue("Street"))
        End Get
    End Property
    Public ReadOnly Property StreetNo As String
        Get
            Return CStr(Rows.GetValue("StreetNo"))
        End Get
    End Property
    Public ReadOnly Property Block As String
        Get
            Return CStr(Rows.GetValue("Block"))
        End Get
    End Property
    Public ReadOnly Property BuildingFloorRoom As String
        Get
            Return CStr(Rows.GetValue("Building"))
        End Get
    End Property
    Public ReadOnly Property ZipCode As String
        Get
            Return CStr(Rows.GetValue("ZipCode"))
        End Get
    End Property
    Public ReadOnly Property County As String
        Get
            Return CStr(Rows.GetValue("County"))
        End Get
    End Property
    Public ReadOnly Property State As String
        Get
            Return CStr(Rows.GetValue("State"))
        End Get
    End Property
    Public ReadOnly Property Country As String
        Get
            Return CStr(Rows.GetValue("Country"))
        End Get
    End Property
End Class

Public Class ContactEmployees
    Inherits BusinessObjectLines

    Friend Sub New(rows As RowSet)
        MyBase.New(rows)
    End Sub

    Public ReadOnly Property E_Mail As String
        Get
            Return CStr(Rows.GetValue("E_MailL"))
        End Get
    End Property
End Class

Public Class FiscalTaxID
    Inherits BusinessObjectLines

    Friend Sub New(rows As RowSet)
        MyBase.New(rows)
    End Sub

    Public ReadOnly Property TaxId0 As String
        Get
            Return CStr(Rows.GetValue("TaxId0"))
        End Get
    End Property
    Public ReadOnly Property TaxId1 As String
        Get
            Return CStr(Rows.GetValue("TaxId1"))
        End Get
    End Property
    Public ReadOnly Property TaxId4 As String
        Get
            Return CStr(Rows.GetValue("TaxId4"))
        End Get
    End Property
    Public ReadOnly Property TaxId8 As String
        Get
            Return CStr(Rows.GetValue("TaxId8"))
        End Get
    End Property
End Class
