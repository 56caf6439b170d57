Imports System.IO

Namespace Global.XmlNet.VB

	' Writes a table, or the rows a view shows, as XML; each column's ColumnMapping says
	' whether it becomes an attribute or an element.
	Public Class AdoNetXmlSerializer

		Public Shared Sub WriteDataTable(ByVal table As DataTable, ByVal writer As TextWriter)
			table.WriteXml(writer)
		End Sub

		Public Shared Sub WriteDataView(ByVal view As DataView, ByVal writer As TextWriter)
			WriteDataTable(view.ToTable(), writer)
		End Sub

	End Class

End Namespace
