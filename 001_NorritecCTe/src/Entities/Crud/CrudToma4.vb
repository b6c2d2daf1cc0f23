' Checks the rows that identify the service taker before the inherited CrudUserTable logic stores
' them, throwing on the first row or field that fails so the caller can show the message.
Option Explicit On

Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Entities.Crud

    Public Class CrudToma4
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
        ''' An empty data source is rejected outright. Otherwise each row needs a taker, a tax
        ''' identifier and a name, and line numbers appear in messages only when several rows exist.
        ''' </summary>
        Public Sub Validate()

            If Me.DBUSer.Size = 0 Then

                Throw New Exception("Nenhum registro informado para 'Identificação do tomador'.")

            End If

            For i = 0 To Me.DBUSer.Size - 1

                Dim toma = Me.DBUSer.GetValue("U_toma", i).Trim

                If String.IsNullOrEmpty(toma) Then

                    If Me.DBUSer.Size > 1 Then

                        Throw New Exception(String.Format("Campo 'Tomador do Serviço' na linha {0} deve ser preenchido.", i + 1))

                    Else

                        Throw New Exception(String.Format("Campo 'Tomador do Serviço' deve ser preenchido."))

                    End If

                End If

                ' Both identifiers are read so that either one is enough: a row with only a CPF,
                ' or only a CNPJ, passes, and only a row with both blank fails.
                Dim CNPJ = Me.DBUSer.GetValue("U_CNPJ", i).Trim
                Dim CPF = Me.DBUSer.GetValue("U_CPF", i).Trim
                If String.IsNullOrEmpty(CNPJ) And String.IsNullOrEmpty(CPF) Then

                    If Me.DBUSer.Size > 1 Then

                        Throw New Exception(String.Format("Campo 'CNPJ ou CPF do Tomador' na linha {0} deve ser preenchido.", i + 1))

                    Else

                        Throw New Exception(String.Format("Campo 'CNPJ ou CPF do Tomador' deve ser preenchido."))

                    End If

                End If

                Dim xNome = Me.DBUSer.GetValue("U_xNome", i).Trim

                If String.IsNullOrEmpty(xNome) Then

                    If Me.DBUSer.Size > 1 Then

                        Throw New Exception(String.Format("Campo 'Razão Social ou Nome do Tomador' na linha {0} deve ser preenchido.", i + 1))

                    Else

                        Throw New Exception(String.Format("Campo 'Razão Social ou Nome do Tomador' deve ser preenchido."))

                    End If

                End If

            Next

        End Sub

#End Region

    End Class

End Namespace
