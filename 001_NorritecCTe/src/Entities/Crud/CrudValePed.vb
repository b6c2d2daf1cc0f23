' Validates toll voucher rows held in a screen data source before CrudUserTable saves them.
' Validate rejects an empty source, then checks each row field by field and throws on the first
' blank value, so a caller sees one problem at a time in row order.
Option Explicit On

Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud

    Public Class CrudValePed

#Region "Constructors"

        Inherits CrudUserTable

        ''' <summary>
        ''' Passes the data source, field map and company straight to the base class, which keeps
        ''' them for Save, Remove and key lookups.
        ''' </summary>
        Public Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource,
                        ByRef FieldsMap As List(Of FieldType),
                        ByRef SBOcompany As SAPbobsCOM.Company)

            MyBase.New(DBUSer, FieldsMap, SBOcompany)

        End Sub

#End Region

#Region "Public"

        ''' <summary>
        ''' Every row must have the supplier CNPJ, the purchase receipt number, the voucher value,
        ''' the document entry and the document object type, checked in that order.
        ''' </summary>
        Public Sub Validate()

            If Me.DBUSer.Size = 0 Then

                Throw New Exception("Nenhum registro informado para 'Vales Pedágio'.")

            End If

            For i = 0 To Me.DBUSer.Size - 1

                Dim CNPJForn = Me.DBUSer.GetValue("U_CNPJForn", i).Trim

                If String.IsNullOrEmpty(CNPJForn) Then

                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'CNPJ fornecedor Vale-Pedágio' na linha {0} deve ser preenchido.", i + 1))
                    Else
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'CNPJ fornecedor Vale-Pedágio' deve ser preenchido."))
                    End If

                End If

                Dim nCompra = Me.DBUSer.GetValue("U_nCompra", i).Trim

                If String.IsNullOrEmpty(nCompra) Then

                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'Nº do comprovante de compra' na linha {0} deve ser preenchido.", i + 1))
                    Else
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'Nº do comprovante de compra' deve ser preenchido."))
                    End If

                End If

                ' The value is only tested for being blank after trimming; its number format is
                ' not checked here, and any conversion is left to the base class field map during
                ' Save.
                Dim vVale = Me.DBUSer.GetValue("U_vValePed", i).Trim

                If String.IsNullOrEmpty(vVale) Then

                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'Valor do Vale-Pedágio' na linha {0} deve ser preenchido.", i + 1))
                    Else
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'Valor do Vale-Pedágio' deve ser preenchido."))
                    End If

                End If

                Dim DocEntry = Me.DBUSer.GetValue("U_DocEntry", i).Trim

                If String.IsNullOrEmpty(DocEntry) Then

                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'Numerador NF' na linha {0} deve ser preenchido.", i + 1))
                    Else
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'Numerador NF' deve ser preenchido."))
                    End If

                End If

                Dim ObjType = Me.DBUSer.GetValue("U_ObjType", i).Trim

                If String.IsNullOrEmpty(ObjType) Then

                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'Tipo NF' na linha {0} deve ser preenchido.", i + 1))
                    Else
                        Throw New Exception(String.Format("Campo do cadastro de 'Vales Pedágio', 'Tipo NF' deve ser preenchido."))
                    End If

                End If

            Next

        End Sub

#End Region

    End Class

End Namespace
