Partial Class Form1
	Inherits System.Windows.Forms.Form

	Friend WithEvents Query As System.Windows.Forms.TextBox
	Friend WithEvents label1 As System.Windows.Forms.Label
	Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Criteria As System.Windows.Forms.TextBox
	Friend WithEvents ButtonSaveView As System.Windows.Forms.Button
	Friend WithEvents Check_Attributes As System.Windows.Forms.CheckBox
	Friend WithEvents ButtonSave As System.Windows.Forms.Button
	Friend WithEvents OutputText As System.Windows.Forms.TextBox
	Friend WithEvents label2 As System.Windows.Forms.Label

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
		Me.Check_Attributes = New System.Windows.Forms.CheckBox()
		Me.groupBox1 = New System.Windows.Forms.GroupBox()
		Me.label1 = New System.Windows.Forms.Label()
		Me.Criteria = New System.Windows.Forms.TextBox()
		Me.ButtonSaveView = New System.Windows.Forms.Button()
		Me.ButtonSave = New System.Windows.Forms.Button()
		Me.OutputText = New System.Windows.Forms.TextBox()
		Me.Query = New System.Windows.Forms.TextBox()
		Me.label2 = New System.Windows.Forms.Label()
		Me.groupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Check_Attributes
		'
		Me.Check_Attributes.Checked = True
		Me.Check_Attributes.CheckState = System.Windows.Forms.CheckState.Checked
		Me.Check_Attributes.Location = New System.Drawing.Point(8, 30)
		Me.Check_Attributes.Name = "Check_Attributes"
		Me.Check_Attributes.Size = New System.Drawing.Size(152, 16)
		Me.Check_Attributes.TabIndex = 12
		Me.Check_Attributes.Text = "Map columns to attributes"
		'
		'groupBox1
		'
		Me.groupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.label1, Me.Criteria, Me.ButtonSaveView})
		Me.groupBox1.Location = New System.Drawing.Point(16, 62)
		Me.groupBox1.Name = "groupBox1"
		Me.groupBox1.Size = New System.Drawing.Size(184, 280)
		Me.groupBox1.TabIndex = 10
		Me.groupBox1.TabStop = False
		Me.groupBox1.Text = "Filtered View"
		'
		'label1
		'
		Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label1.Location = New System.Drawing.Point(8, 40)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(136, 16)
		Me.label1.TabIndex = 1
		Me.label1.Text = "Criteria"
		'
		'Criteria
		'
		Me.Criteria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Criteria.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Criteria.Location = New System.Drawing.Point(8, 56)
		Me.Criteria.Name = "Criteria"
		Me.Criteria.Size = New System.Drawing.Size(168, 20)
		Me.Criteria.TabIndex = 0
		Me.Criteria.Text = "country='USA'"
		'
		'ButtonSaveView
		'
		Me.ButtonSaveView.Enabled = False
		Me.ButtonSaveView.Location = New System.Drawing.Point(80, 80)
		Me.ButtonSaveView.Name = "ButtonSaveView"
		Me.ButtonSaveView.Size = New System.Drawing.Size(96, 24)
		Me.ButtonSaveView.TabIndex = 4
		Me.ButtonSaveView.Text = "Save View..."
		'
		'ButtonSave
		'
		Me.ButtonSave.Location = New System.Drawing.Point(632, 6)
		Me.ButtonSave.Name = "ButtonSave"
		Me.ButtonSave.Size = New System.Drawing.Size(96, 24)
		Me.ButtonSave.TabIndex = 9
		Me.ButtonSave.Text = "Save..."
		'
		'OutputText
		'
		Me.OutputText.BackColor = System.Drawing.SystemColors.Info
		Me.OutputText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.OutputText.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OutputText.Location = New System.Drawing.Point(200, 70)
		Me.OutputText.Multiline = True
		Me.OutputText.Name = "OutputText"
		Me.OutputText.ReadOnly = True
		Me.OutputText.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.OutputText.Size = New System.Drawing.Size(528, 280)
		Me.OutputText.TabIndex = 8
		Me.OutputText.Text = ""
		Me.OutputText.WordWrap = False
		'
		'Query
		'
		Me.Query.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Query.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Query.Location = New System.Drawing.Point(8, 6)
		Me.Query.Name = "Query"
		Me.Query.Size = New System.Drawing.Size(616, 20)
		Me.Query.TabIndex = 7
		Me.Query.Text = "SELECT firstname, lastname, country FROM employees"
		'
		'label2
		'
		Me.label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label2.Location = New System.Drawing.Point(200, 54)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(168, 16)
		Me.label2.TabIndex = 11
		Me.label2.Text = "Serialization output"
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(736, 357)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Check_Attributes, Me.groupBox1, Me.ButtonSave, Me.OutputText, Me.Query, Me.label2})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "Form1"
		Me.Text = "Serializing DataTable and DataView objects"
		Me.groupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
