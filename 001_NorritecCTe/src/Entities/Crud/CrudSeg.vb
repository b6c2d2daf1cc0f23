' Checks the cargo insurance rows held in a screen data source before CrudUserTable stores them.
' Validate walks every row and stops at the first problem by throwing an exception whose message
' names the missing field.
Option Explicit On
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud

    Public Class CrudSeg

#Region "Constructors"

        Inherits CrudUserTable

        Sub New(ByRef DBUSer As SAPbouiCOM.DBDataSource, _
                        ByRef FieldsMap As List(Of CrudUserTable.FieldType), _
                        ByRef SBOcompany As SAPbobsCOM.Company)

            MyBase.New(DBUSer, FieldsMap, SBOcompany)

        End Sub

#End Region

#Region "Public"

        ''' <summary>
        ''' At least one row is required. Each row must carry a responsible party, a document entry
        ''' and a document object type, checked in that order, so a row lacking several fields
        ''' reports only the first.
        ''' </summary>
        Public Sub Validate()

            If Me.DBUSer.Size = 0 Then

                Throw New Exception("Nenhum registro informado para 'Informações de Seguro da Carga'.")

            End If

            For i = 0 To Me.DBUSer.Size - 1

                Dim respSeg = Me.DBUSer.GetValue("U_respSeg", i).Trim

                If String.IsNullOrEmpty(respSeg) Then

                    ' The line number is only mentioned when there is more than one row, since a
                    ' lone row needs no position.
                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception(String.Format("Campo do cadastro de 'Informações de Seguro da Carga', 'Responsável pelo seguro' na linha {0} deve ser preenchido.", i + 1))
                    Else
                        Throw New Exception(String.Format("Campo do cadastro de 'Informações de Seguro da Carga', 'Responsável pelo seguro' deve ser preenchido."))
                    End If

                End If

                Dim DocEntry = Me.DBUSer.GetValue("U_DocEntry", i).Trim

                If String.IsNullOrEmpty(DocEntry) Then

                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception(String.Format("Campo do cadastro de 'Informações de Seguro da Carga', 'Numerador NF' na linha {0} deve ser preenchido.", i + 1))
                    Else
                        Throw New Exception(String.Format("Campo do cadastro de 'Informações de Seguro da Carga', 'Numerador NF' deve ser preenchido."))
                    End If

                End If

                Dim ObjType = Me.DBUSer.GetValue("U_ObjType", i).Trim

                If String.IsNullOrEmpty(ObjType) Then

                    If Me.DBUSer.Size > 1 Then
                        Throw New Exception(String.Format("Campo do cadastro de 'Informações de Seguro da Carga', 'Tipo NF' na linha {0} deve ser preenchido.", i + 1))
                    Else
                        Throw New Exception(String.Format("Campo do cadastro de 'Informações de Seguro da Carga', 'Tipo NF' deve ser preenchido."))
                    End If

                End If

            Next

        End Sub

#End Region

    End Class

End Namespace
