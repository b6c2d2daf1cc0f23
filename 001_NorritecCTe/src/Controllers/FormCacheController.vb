' Keeps a database-backed cache of form definitions for the B1.Forms ApplicationAdapter. Init
' reads every stored row and rebuilds each form's base64 XML from three column chunks. It hands
' the list to the adapter, then registers AddFormToCache as the adapter's persistence delegate, so
' forms the adapter caches later are written back to the user table. GetCode is the lookup that
' keeps the same name, namespace and version from being stored twice. When no rows exist,
' EnforceAddFormToCache seeds the cache with Forms.AGLCTeConf.
Imports B1.Forms.Adapters
Imports Norritec.CTe.Controllers
Imports B1Tax.Utils.Abstractions.Extensions
Imports System.Windows.Forms
Imports SAPbouiCOM

Namespace Controllers
Public Class FormCacheController
    Public Shared Sub Init()
        Dim lFormCacheCollection As New List(Of ApplicationAdapter.FormCacheItem)
        Dim lQueryCache = Controllers.QueryController.GetQuery("Controllers.FormCacheController.LoadCache.R", GetType(SubMain).Namespace, My.Application.Info.Version.ToString())
        Dim lCompany = ApplicationAdapter.GetCompany
        Dim lRecordset = CType(lCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        lRecordset.DoQuery(lQueryCache)

        While Not lRecordset.EoF
            Dim lForm As New ApplicationAdapter.FormCacheItem
            lForm.Name = CType(lRecordset.Fields.Item("U_FormName").Value, String)
            lForm.Namespace = CType(lRecordset.Fields.Item("U_Namespace").Value, String)
            lForm.Version = CType(lRecordset.Fields.Item("U_Version").Value, String)
            ' AddFormToCache saves the XML split across U_Xml, U_Xml2 and U_Xml3, so joining them
            ' in that order restores the full base64 string.
            lForm.XmlBase64 = String.Format("{0}{1}{2}", lRecordset.Fields.Item("U_Xml").Value, lRecordset.Fields.Item("U_Xml2").Value, lRecordset.Fields.Item("U_Xml3").Value)
            lFormCacheCollection.Add(lForm)
            lRecordset.MoveNext()
        End While

        ApplicationAdapter.InitFormCache(lFormCacheCollection)
        ' The delegate is set before the seeding below, so any save the adapter makes during
        ' EnforceAddFormToCache can reach AddFormToCache.
        ApplicationAdapter.PersistenceFormCacheDelegate = AddressOf AddFormToCache

        If lFormCacheCollection.Count = 0 Then
            EnforceAddFormToCache()
        End If
    End Sub

    ''' <summary>
    ''' Returns True both when the form is already stored and when a new row is added, and an
    ''' existing row is left as it is, not updated. False means the DI API Add failed, and the error
    ''' is only written to the console.
    ''' </summary>
    Private Shared Function AddFormToCache(f As ApplicationAdapter.FormCacheItem) As Boolean
        Dim lCode = GetCode(f)

        If String.IsNullOrEmpty(lCode) Then
            Dim lBarCodeTag = "LORLEZA_FRM_CACHE"
            Dim lUsertable = UserTableController.GetUserTable(lBarCodeTag, Nothing)
            lUsertable.Code = Guid.NewGuid().ToUserTableCode
            lUsertable.Name = lUsertable.Code
            lUsertable.UserFields.Fields.Item("U_FormName").Value = f.Name
            lUsertable.UserFields.Fields.Item("U_Namespace").Value = f.Namespace
            lUsertable.UserFields.Fields.Item("U_Version").Value = f.Version

            ' Mid is 1-based and returns an empty string past the end, so a 300,000-character
            ' string gives 256,000 characters here, 44,000 in lXml2 and an empty lXml3. Characters
            ' after position 768,000 are not stored.
            Dim lXml1 = Mid(f.XmlBase64, 1, 256000)
            Dim lXml2 = Mid(f.XmlBase64, 256001, 256000)
            Dim lXml3 = Mid(f.XmlBase64, 512001, 256000)

            lUsertable.UserFields.Fields.Item("U_Xml").Value = lXml1
            lUsertable.UserFields.Fields.Item("U_Xml2").Value = If(String.IsNullOrEmpty(lXml2), "", lXml2)
            lUsertable.UserFields.Fields.Item("U_Xml3").Value = If(String.IsNullOrEmpty(lXml3), "", lXml3)
            If lUsertable.Add() = 0 Then
                Return True
            Else
                Console.WriteLine("Erro ao salvar FRM em cache: {0}.", ApplicationAdapter.GetCompany.GetLastErrorDescription())
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Private Shared Function GetCode(f As ApplicationAdapter.FormCacheItem) As String
        Dim lQueryCode = Controllers.QueryController.GetQuery("Controllers.FormCacheController.GetCode.R", f.Name, f.Namespace, f.Version)
        Dim lCompany = ApplicationAdapter.GetCompany
        Dim lRecordset = CType(lCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        lRecordset.DoQuery(lQueryCode)

        If Not lRecordset.EoF Then
            Return CType(lRecordset.Fields.Item("Code").Value, String)
        End If

        Return Nothing
    End Function

    Private Shared Sub EnforceAddFormToCache()
        Try
            'Atualiza texto inicializando cache para formulários mais usados
            ApplicationAdapter.GetApplication.StatusBar.SetText("Inicializando cache para formulários mais usados. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)

            ApplicationAdapter.EnforceAddFormToCache(GetType(Forms.AGLCTeConf))
        Catch ex As Exception
            Throw ex
        Finally
            ApplicationAdapter.GetApplication.StatusBar.SetText(Nothing)
        End Try
    End Sub

End Class
End Namespace
