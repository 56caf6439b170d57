Imports TestSerial_VB
Imports Xunit

' Drives Form1 as a user does; needs the SQL Server stand-in and a display.
Public Class Form1Tests

	''' <summary>
	''' xUnit builds a new test-class instance for each fact, so every test starts with its own
	''' fresh form.
	''' </summary>
	Private ReadOnly Form As New Form1

	Public Sub New()
		' PerformClick does nothing on a button that cannot be selected, so the form must be
		' visible before any click.
		Form.Show()
	End Sub

	Private Function Find(Of T As Control)(ByVal name As String) As T
		' Searches nested containers too and takes the first match; an unknown name throws instead
		' of returning Nothing.
		Return CType(Form.Controls.Find(name, True)(0), T)
	End Function

	Private Function Rows() As IEnumerable(Of XElement)
		' Parsing fails, and the test with it, unless the output box holds well-formed XML.
		Return XDocument.Parse(Find(Of TextBox)("OutputText").Text).Root.Elements("Employees")
	End Function

	<Fact>
	Public Sub SaveShowsEveryEmployeeWithColumnsAsTheCheckboxSays()
		Find(Of Button)("ButtonSave").PerformClick()
		Assert.Equal(9, Rows().Count)
		' Assert.Equal on the sequences also checks the column order.
		Assert.All(Rows(), Sub(r) Assert.Equal({"firstname", "lastname", "country"}, r.Attributes.Select(Function(a) a.Name.LocalName)))
		Assert.True(Find(Of Button)("ButtonSaveView").Enabled)

		Find(Of CheckBox)("Check_Attributes").Checked = False
		Find(Of Button)("ButtonSave").PerformClick()
		Assert.Equal(9, Rows().Count)
		Assert.All(Rows(), Sub(r) Assert.Equal({"firstname", "lastname", "country"}, r.Elements.Select(Function(e) e.Name.LocalName)))
	End Sub

	<Fact>
	Public Sub SaveViewShowsOnlyTheRowsTheCriteriaLetThrough()
		Find(Of Button)("ButtonSave").PerformClick()
		Find(Of TextBox)("Criteria").Text = "country='UK'"
		Find(Of Button)("ButtonSaveView").PerformClick()
		Assert.Equal({"Buchanan", "Suyama", "King", "Dodsworth"}, Rows().Select(Function(r) r.@lastname))
	End Sub

	<Fact>
	Public Sub InvalidCriteriaThrowsAndKeepsTheOutput()
		Find(Of Button)("ButtonSave").PerformClick()
		Dim before = Find(Of TextBox)("OutputText").Text
		Find(Of TextBox)("Criteria").Text = "country="
		' The incomplete expression must raise out of PerformClick itself.
		Assert.ThrowsAny(Of InvalidExpressionException)(Sub() Find(Of Button)("ButtonSaveView").PerformClick())
		Assert.Equal(before, Find(Of TextBox)("OutputText").Text)
	End Sub

End Class
