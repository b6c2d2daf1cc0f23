Imports System.Data
Imports SAPbobsCOM

Namespace Helpers
	Public Class RecordsetConverterHelper
		Private _rs As Recordset

		Public Sub New(ByRef rs As Recordset)
			Me._rs = rs
		End Sub
		''' <summary>
		''' Column names and types are taken from the values in the recordset's current row. Rows
		''' are copied from that position until EoF, so the recordset is left at its end and a
		''' second call yields no rows.
		''' </summary>
		Public Function GetDataTable() As DataTable
			Dim Tabela As New DataTable

			For I = 0 To _rs.Fields.Count - 1
				Dim TabColuna As New DataColumn
				TabColuna.ColumnName = _rs.Fields.Item(I).Name
				TabColuna.DataType = _rs.Fields.Item(I).Value.GetType
				Tabela.Columns.Add(TabColuna)
			Next

			While Not _rs.EoF
				Dim NovaLinha As DataRow = Tabela.NewRow
				For K = 0 To _rs.Fields.Count - 1
					NovaLinha(K) = _rs.Fields.Item(K).Value
				Next
				Tabela.Rows.Add(NovaLinha)
				_rs.MoveNext()
			End While

			Return Tabela
		End Function
	End Class
End Namespace
