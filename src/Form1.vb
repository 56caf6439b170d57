' Runs the SQL typed in Query against the northwind connection string, fills m_data, maps every
' column as an attribute or element per the checkbox, and shows the table's XML. The second
' button, enabled after that, filters the same table by the Criteria text and shows that view's
' XML.
Option Strict On 
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports XmlNet.VB


Public Class Form1

	Public Shared Sub Main()
		Application.Run(New Form1)
	End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	Dim m_data As DataTable
	Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
		m_data = New DataTable("Employees")
		Dim adapter As New SqlDataAdapter(Query.Text, System.Configuration.ConfigurationManager.ConnectionStrings("northwind").ConnectionString)
		adapter.Fill(m_data)
		Dim c As DataColumn
		For Each c In m_data.Columns
			' IIf returns Object, so Option Strict requires the CType back to MappingType.
			c.ColumnMapping = CType(IIf(Check_Attributes.Checked, MappingType.Attribute, MappingType.Element), MappingType)
		Next c

		Dim w As New StringWriter
		AdoNetXmlSerializer.WriteDataTable(m_data, w)
		OutputText.Text = w.ToString
		w.Close()
		ButtonSaveView.Enabled = True
	End Sub

	Private Sub ButtonSaveView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveView.Click
		Dim view As New DataView(m_data)
		view.RowFilter = Criteria.Text
		Dim w As New StringWriter
		AdoNetXmlSerializer.WriteDataView(view, w)
		OutputText.Text = w.ToString
		w.Close()

	End Sub

End Class
