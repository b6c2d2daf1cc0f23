' Validates the rows of a user-table data source for GTV-e information and throws an exception
' with a Portuguese message at the first missing required field. CrudGtve forwards its constructor
' arguments to CrudUserTable and adds Validate, which walks the rows of DBUSer in order. One check
' is conditional: the component name U_xComp is required only when the component type U_tpComp
' parses as the number 6. For that reason the type is read and kept before the name is tested.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Entities.CRUD

    Public Class CrudGtve
        Inherits CrudUserTable

        ''' <summary>
        ''' The arguments go unchanged to the base constructor.
        ''' </summary>
        Public Sub New(ByRef DBUSer As DBDataSource, ByRef FieldsMap As List(Of FieldType), ByRef SBOcompany As SAPbobsCOM.Company)
            MyBase.New(DBUSer, FieldsMap, SBOcompany)
        End Sub

        ''' <summary>
        ''' Succeeds only for a non-empty data source whose rows pass every check; the first failing
        ''' field ends the run with an exception.
        ''' </summary>
        Public Sub Validate()
            Dim Row As Integer
            Dim Value As String
            ' Carries this row's component type forward to the U_xComp check.
            Dim ValueMod As String
            ' Receives the parsed component type.
            Dim TypeNum As Double
            ' Zero rows is an error in itself.
            If DBUSer.Size = 0 Then
                Throw New Exception("Nenhum registro informado para 'Informações da GTV-e'.")
            Else
                ' Each pass reads the row's values afresh through GetValue.
                For Row = 0 To DBUSer.Size - 1
                    ' Chave
                    Value = DBUSer.GetValue("U_chave", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações da GTV-e', 'Chave de acesso da GTVe' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações da GTV-e', 'Chave de acesso da GTVe' deve ser preenchido.")
                        End If
                    End If
                    ' tpComp
                    Value = DBUSer.GetValue("U_tpComp", Row).Trim
                    ' A blank type throws here, so by the time U_xComp is checked, ValueMod always
                    ' holds the current row's non-blank type.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações da GTV-e', 'Tipo do Componente' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações da GTV-e', 'Tipo do Componente' deve ser preenchido.")
                        End If
                    Else
                        ValueMod = Value
                    End If
                    ' vComp
                    Value = DBUSer.GetValue("U_vComp", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações da GTV-e', 'Valor do componente' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações da GTV-e', 'Valor do componente' deve ser preenchido.")
                        End If
                    End If

                    ' xComp
                    Value = DBUSer.GetValue("U_xComp", Row).Trim
                    ' The type is parsed with invariant culture and Float style, so "6", "06" and
                    ' "6.0" all equal 6.0 and require a name. A type such as "1", or text that
                    ' fails to parse such as "6,0", lets U_xComp stay blank. AndAlso skips the
                    ' parse whenever the name is filled.
                    If String.IsNullOrEmpty(Value) AndAlso Double.TryParse(ValueMod, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, TypeNum) AndAlso TypeNum = 6.0 Then
                        ' Row + 1 is shown only when there is more than one row.
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações da GTV-e', 'Nome do componente' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações da GTV-e', 'Nome do componente' deve ser preenchido.")
                        End If
                    End If

                    ' DocEntry
                    Value = DBUSer.GetValue("U_DocEntry", Row).Trim
                    ' The document key fields are required on every row, whatever the component
                    ' type.
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações da GTV-e', 'Numerador NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações da GTV-e', 'Numerador NF' deve ser preenchido.")
                        End If
                    End If
                    ' ObjType
                    Value = DBUSer.GetValue("U_ObjType", Row).Trim
                    If String.IsNullOrEmpty(Value) Then
                        If DBUSer.Size > 1 Then
                            Throw New Exception(String.Format("Campo do cadastro de 'Informações da GTV-e', 'Tipo NF' na linha {0} deve ser preenchido.", Row + 1))
                        Else
                            Throw New Exception("Campo do cadastro de 'Informações da GTV-e', 'Tipo NF' deve ser preenchido.")
                        End If
                    End If
                Next
            End If

        End Sub

    End Class

End Namespace
