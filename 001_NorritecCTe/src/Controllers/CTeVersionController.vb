' Decides which CT-e layout version a stored document uses, mapping the version text read by a
' named query to enCTeVersion. GetCTeVersion reads it through a DI API recordset and
' GetCTeVersionBySa through DirectAccessController. Both treat a missing or unknown value as
' Vs300, the same value GetCurrentCTeVersion returns.
Imports Norritec.CTe.Models

Namespace Controllers
    Public Class CTeVersionController
#Region "Construtor"
        ''' <summary>
        ''' Private constructor: the class is used only through its shared methods.
        ''' </summary>
        Private Sub New()

        End Sub
#End Region

#Region "Métodos"
        ''' <summary>
        ''' DocEntry and ObjType fill the query's placeholders; only the first column of the first
        ''' row is read.
        ''' </summary>
        Public Shared Function GetCTeVersion(ByVal DocEntry As Integer, ByVal ObjType As String) As Models.enCTeVersion
            Dim vVerCte As String = ""

            Dim oCompany As SAPbobsCOM.Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            Dim vRSt As SAPbobsCOM.Recordset = oCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            Dim vQueryVal As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.LoadDataSourceIde.R"), DocEntry, ObjType)
            vRSt.DoQuery(vQueryVal)

            If vRSt.EoF = False Then

                vVerCte = vRSt.Fields.Item(0).Value

            End If

            ' Dots are stripped so "2.00" and "200" both match; with no row the string stays empty
            ' and falls to Case Else.
            Select Case vVerCte.Replace(".", "")

                Case "200"

                    Return Norritec.CTe.Models.enCTeVersion.Vs200

                Case "300"

                    Return Norritec.CTe.Models.enCTeVersion.Vs300

                Case Else

                    Return Norritec.CTe.Models.enCTeVersion.Vs300

            End Select
        End Function
        Public Shared Function GetCTeVersionBySa(ByVal DocEntry As Integer, ByVal ObjType As String) As Models.enCTeVersion
            Dim vVerCte As String = ""

            Dim vQueryVal As String = QueryController.GetQuery("LORLEZAFrmCTe.LoadDataSourceIde.R", DocEntry, ObjType)
            Dim obj As Object = Norritec.CTe.Controllers.DirectAccessController.GetValue(vQueryVal)
            ' A null or DBNull result keeps the empty string and so yields Vs300.
            If obj IsNot Nothing AndAlso obj IsNot DBNull.Value Then
                vVerCte = obj
            End If

            Select Case vVerCte.Replace(".", "")

                Case "200"

                    Return Norritec.CTe.Models.enCTeVersion.Vs200

                Case "300"

                    Return Norritec.CTe.Models.enCTeVersion.Vs300

                Case Else

                    Return Norritec.CTe.Models.enCTeVersion.Vs300

            End Select
        End Function
        Public Shared Function GetCurrentCTeVersion() As Models.enCTeVersion
            'Atualmente só temos versão 3.00
            Return Norritec.CTe.Models.enCTeVersion.Vs300
        End Function
#End Region
    End Class
End Namespace
