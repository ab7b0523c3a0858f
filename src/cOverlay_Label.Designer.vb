Partial Class cOverlay_Label
	Inherits cOverlay_Root

	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents oText As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents oAlign As cTextAlign
	Friend WithEvents oSize As System.Windows.Forms.NumericUpDown
	Friend WithEvents oItalic As System.Windows.Forms.CheckBox
	Friend WithEvents oBold As System.Windows.Forms.CheckBox
	Friend WithEvents oFont As System.Windows.Forms.ComboBox
	Friend WithEvents btnFont As System.Windows.Forms.Button
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.oText = New System.Windows.Forms.TextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.oAlign = New cTextAlign()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.btnFont = New System.Windows.Forms.Button()
		Me.oFont = New System.Windows.Forms.ComboBox()
		Me.oSize = New System.Windows.Forms.NumericUpDown()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.oItalic = New System.Windows.Forms.CheckBox()
		Me.oBold = New System.Windows.Forms.CheckBox()
		Me.GroupBox1.SuspendLayout()
		CType(Me.oSize, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Name = "Label1"
		'
		'lbl4
		'
		Me.lbl4.Name = "lbl4"
		'
		'oNameTB
		'
		Me.oNameTB.Name = "oNameTB"
		'
		'oVisibleCK
		'
		Me.oVisibleCK.Name = "oVisibleCK"
		'
		'lbl3
		'
		Me.lbl3.Name = "lbl3"
		'
		'oType
		'
		Me.oType.Name = "oType"
		'
		'oForeColorBtn
		'
		Me.oForeColorBtn.Name = "oForeColorBtn"
		'
		'lbl2
		'
		Me.lbl2.Name = "lbl2"
		'
		'oBackColorBtn
		'
		Me.oBackColorBtn.Name = "oBackColorBtn"
		'
		'lbl1
		'
		Me.lbl1.Name = "lbl1"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(15, 145)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(30, 15)
		Me.Label4.TabIndex = 7
		Me.Label4.Text = "text"
		'
		'oText
		'
		Me.oText.Location = New System.Drawing.Point(15, 125)
		Me.oText.Name = "oText"
		Me.oText.Size = New System.Drawing.Size(235, 20)
		Me.oText.TabIndex = 8
		Me.oText.Text = ""
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(15, 170)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(30, 15)
		Me.Label6.TabIndex = 7
		Me.Label6.Text = "align"
		'
		'oAlign
		'
		Me.oAlign.Location = New System.Drawing.Point(10, 190)
		Me.oAlign.Name = "oAlign"
		Me.oAlign.Size = New System.Drawing.Size(55, 40)
		Me.oAlign.TabIndex = 11
		Me.oAlign.TextAlign = System.Drawing.ContentAlignment.TopLeft
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.btnFont)
		Me.GroupBox1.Controls.Add(Me.oFont)
		Me.GroupBox1.Controls.Add(Me.oSize)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.oItalic)
		Me.GroupBox1.Controls.Add(Me.oBold)
		Me.GroupBox1.Location = New System.Drawing.Point(145, 150)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(135, 100)
		Me.GroupBox1.TabIndex = 12
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "font"
		'
		'btnFont
		'
		Me.btnFont.Location = New System.Drawing.Point(100, 70)
		Me.btnFont.Name = "btnFont"
		Me.btnFont.Size = New System.Drawing.Size(25, 20)
		Me.btnFont.TabIndex = 15
		Me.btnFont.Text = "f..."
		'
		'oFont
		'
		Me.oFont.Location = New System.Drawing.Point(10, 16)
		Me.oFont.Name = "oFont"
		Me.oFont.Size = New System.Drawing.Size(120, 21)
		Me.oFont.TabIndex = 14
		'
		'oSize
		'
		Me.oSize.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
		Me.oSize.Location = New System.Drawing.Point(85, 45)
		Me.oSize.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
		Me.oSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
		Me.oSize.Name = "oSize"
		Me.oSize.Size = New System.Drawing.Size(45, 20)
		Me.oSize.TabIndex = 13
		Me.oSize.Value = New Decimal(New Integer() {12, 0, 0, 0})
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(45, 45)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(35, 15)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "size"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'oItalic
		'
		Me.oItalic.Location = New System.Drawing.Point(10, 75)
		Me.oItalic.Name = "oItalic"
		Me.oItalic.Size = New System.Drawing.Size(50, 15)
		Me.oItalic.TabIndex = 11
		Me.oItalic.Text = "italic"
		'
		'oBold
		'
		Me.oBold.Location = New System.Drawing.Point(10, 60)
		Me.oBold.Name = "oBold"
		Me.oBold.Size = New System.Drawing.Size(45, 15)
		Me.oBold.TabIndex = 9
		Me.oBold.Text = "bold"
		'
		'cOverlay_Label
		'
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.oAlign)
		Me.Controls.Add(Me.oText)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label6)
		Me.Name = "cOverlay_Label"
		Me.Size = New System.Drawing.Size(295, 270)
		Me.Controls.SetChildIndex(Me.lbl1, 0)
		Me.Controls.SetChildIndex(Me.lbl2, 0)
		Me.Controls.SetChildIndex(Me.lbl3, 0)
		Me.Controls.SetChildIndex(Me.lbl4, 0)
		Me.Controls.SetChildIndex(Me.Label6, 0)
		Me.Controls.SetChildIndex(Me.oForeColorBtn, 0)
		Me.Controls.SetChildIndex(Me.oBackColorBtn, 0)
		Me.Controls.SetChildIndex(Me.oNameTB, 0)
		Me.Controls.SetChildIndex(Me.oVisibleCK, 0)
		Me.Controls.SetChildIndex(Me.oType, 0)
		Me.Controls.SetChildIndex(Me.Label4, 0)
		Me.Controls.SetChildIndex(Me.oText, 0)
		Me.Controls.SetChildIndex(Me.oAlign, 0)
		Me.Controls.SetChildIndex(Me.GroupBox1, 0)
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.oSize, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
