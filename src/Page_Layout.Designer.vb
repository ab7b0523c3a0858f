Partial Public Class Page_Layout
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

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

#End Region

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.PanelTop = New System.Windows.Forms.Panel
		Me.TabControl = New System.Windows.Forms.TabControl
		Me.PrintTab = New System.Windows.Forms.TabPage
		Me.FileTab = New System.Windows.Forms.TabPage
		Me.PanelCenter = New System.Windows.Forms.Panel
		Me.RenderDPI = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.TabControl.SuspendLayout()
		Me.PanelCenter.SuspendLayout()
		Me.SuspendLayout()
		'
		'PanelTop
		'
		Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PanelTop.Location = New System.Drawing.Point(0, 0)
		Me.PanelTop.Name = "PanelTop"
		Me.PanelTop.Size = New System.Drawing.Size(532, 118)
		Me.PanelTop.TabIndex = 0
		'
		'TabControl
		'
		Me.TabControl.Alignment = System.Windows.Forms.TabAlignment.Right
		Me.TabControl.Controls.Add(Me.PrintTab)
		Me.TabControl.Controls.Add(Me.FileTab)
		Me.TabControl.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.TabControl.Location = New System.Drawing.Point(0, 148)
		Me.TabControl.Multiline = True
		Me.TabControl.Name = "TabControl"
		Me.TabControl.SelectedIndex = 0
		Me.TabControl.Size = New System.Drawing.Size(532, 130)
		Me.TabControl.TabIndex = 1
		'
		'PrintTab
		'
		Me.PrintTab.Location = New System.Drawing.Point(4, 4)
		Me.PrintTab.Name = "PrintTab"
		Me.PrintTab.Size = New System.Drawing.Size(505, 122)
		Me.PrintTab.TabIndex = 0
		Me.PrintTab.Text = "print"
		'
		'FileTab
		'
		Me.FileTab.Location = New System.Drawing.Point(4, 4)
		Me.FileTab.Name = "FileTab"
		Me.FileTab.Size = New System.Drawing.Size(505, 122)
		Me.FileTab.TabIndex = 1
		Me.FileTab.Text = "file"
		'
		'PanelCenter
		'
		Me.PanelCenter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PanelCenter.Controls.Add(Me.Label2)
		Me.PanelCenter.Controls.Add(Me.RenderDPI)
		Me.PanelCenter.Controls.Add(Me.Label1)
		Me.PanelCenter.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.PanelCenter.Location = New System.Drawing.Point(0, 118)
		Me.PanelCenter.Name = "PanelCenter"
		Me.PanelCenter.Size = New System.Drawing.Size(532, 30)
		Me.PanelCenter.TabIndex = 2
		'
		'RenderDPI
		'
		Me.RenderDPI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.RenderDPI.Location = New System.Drawing.Point(60, 3)
		Me.RenderDPI.Name = "RenderDPI"
		Me.RenderDPI.Size = New System.Drawing.Size(30, 20)
		Me.RenderDPI.TabIndex = 1
		Me.RenderDPI.Text = "300"
		Me.RenderDPI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(10, 5)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(45, 15)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Render:"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(90, 5)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(25, 15)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "dpi"
		'
		'Page_Layout
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(532, 278)
		Me.Controls.Add(Me.PanelTop)
		Me.Controls.Add(Me.PanelCenter)
		Me.Controls.Add(Me.TabControl)
		Me.Name = "Page_Layout"
		Me.Text = "Page_Layout"
		Me.TabControl.ResumeLayout(False)
		Me.PanelCenter.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents TabControl As System.Windows.Forms.TabControl
	Friend WithEvents PrintTab As System.Windows.Forms.TabPage
	Friend WithEvents FileTab As System.Windows.Forms.TabPage
	Friend WithEvents PanelTop As System.Windows.Forms.Panel
	Friend WithEvents PanelCenter As System.Windows.Forms.Panel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents RenderDPI As System.Windows.Forms.TextBox
End Class
