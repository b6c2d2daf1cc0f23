' Copies a System.Data.DataTable into a SAP Business One UI DataTable. The table is rebuilt as the
' GridXML model, serialized to XML and loaded with LoadFromXML. GetColumns and GetRows read the
' same source table, so each cell's ColumnUid matches a column Uid by column name. Every column is
' declared alphanumeric and every value is passed as text cut to 254 characters.
Imports System.Collections.Generic
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace Helpers
    Public Class DTToSAPDTConverterHelper
        Private Shared Function GetColumns(ByRef DT As DataTable) As List(Of Models.GridXML.DataTableColumn)
            GetColumns = New List(Of Models.GridXML.DataTableColumn)
            Dim Column As DataColumn
            Dim GridXMLColumn As Models.GridXML.DataTableColumn
            For Each Column In DT.Columns
                ' COLUNA
                GridXMLColumn = New Models.GridXML.DataTableColumn()
                With GridXMLColumn
                    .Uid = Column.ColumnName
                    .Type = GetColumnType(Column)
                    ' MaxLength is -1 when the column has no limit; such columns are declared with
                    ' length 254.
                    .MaxLength = IIf(Column.MaxLength = -1, 254, Column.MaxLength)
                End With
                GetColumns.Add(GridXMLColumn)
            Next
        End Function

        Private Shared Function GetColumnType(ByVal dtColumn As DataColumn) As Integer
            ' Every branch yields ft_AlphaNumeric, so numeric and date columns also arrive as
            ' text.
            GetColumnType = SAPbouiCOM.BoFieldsType.ft_AlphaNumeric
            Select Case dtColumn.DataType
                Case GetType(String), GetType(Char)
                    GetColumnType = SAPbouiCOM.BoFieldsType.ft_AlphaNumeric
                Case Else
                    GetColumnType = SAPbouiCOM.BoFieldsType.ft_AlphaNumeric
            End Select
        End Function

        Private Shared Function GetRows(ByRef DT As DataTable) As List(Of Models.GridXML.DataTableRow)
            GetRows = New List(Of Models.GridXML.DataTableRow)
            Dim Row As Data.DataRow
            Dim GridXMLRow As Models.GridXML.DataTableRow
            For Each Row In DT.Rows
                ' LINHA
                GridXMLRow = New Models.GridXML.DataTableRow()
                With GridXMLRow
                    Dim GridXMLCells As New List(Of Models.GridXML.DataTableRowCell)
                    For Col As Integer = 0 To Row.ItemArray.Length - 1
                        ' CELULA
                        Dim GridXMLCell As New Models.GridXML.DataTableRowCell()
                        With GridXMLCell
                            .ColumnUid = DT.Columns(Col).ColumnName
                            If Not IsDBNull(Row(Col)) Then
                                ' Left converts the value to a string and keeps at most 254
                                ' characters, the same length used for unlimited columns; DBNull
                                ' becomes an empty string.
                                .Value = (Left(Row(Col), 254))
                            Else
                                .Value = ""
                            End If
                        End With
                        GridXMLCells.Add(GridXMLCell)
                    Next
                    .Cells = GridXMLCells.ToArray
                End With
                GetRows.Add(GridXMLRow)
            Next
        End Function

        Private Enum enGridXMLTables
            DataTable
            Columns
            Column
            Rows
            Row
            Cells
            Cell
        End Enum

        Public Shared Sub Convert(ByRef DT As DataTable, ByRef SAPDT As SAPbouiCOM.DataTable)
            ' If DT is Nothing or has zero rows, SAPDT is left exactly as it was, including its
            ' previous columns and contents.
            If DT IsNot Nothing AndAlso DT.Rows.Count > 0 Then
                Dim GridXMLDataTable As New Models.GridXML.DataTable()
                Dim GridXMLColumns As New List(Of Models.GridXML.DataTableColumn)
                Dim GridXMLRows As New List(Of Models.GridXML.DataTableRow)
                Dim XML As String

                ' CRIANDO COLUNAS
                GridXMLColumns = GetColumns(DT)

                ' CRIANDO LINHAS
                GridXMLRows = GetRows(DT)

                GridXMLDataTable.Columns = GridXMLColumns.ToArray
                GridXMLDataTable.Rows = GridXMLRows.ToArray

                XML = XmlHelper.Serialize(GridXMLDataTable, Encoding.UTF8)

                ' Removes a leading byte-order mark together with the XML declaration before
                ' LoadFromXML. Replace matches only that exact text, so output without the mark
                ' keeps its declaration.
                XML = XML.Replace(ChrW(65279) & "<?xml version=""1.0"" encoding=""utf-8""?>", "")

                SAPDT.LoadFromXML(XML)

            End If
        End Sub
    End Class


End Namespace
