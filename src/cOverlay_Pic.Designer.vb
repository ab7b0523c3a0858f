Partial Class cOverlay_Pic
    Inherits cOverlay_Root

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		Me.oFile = New System.Windows.Forms.TextBox()
		Me.btnFile = New System.Windows.Forms.Button()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.oAlign = New cTextAlign()
		Me.oTransparent = New System.Windows.Forms.CheckBox()
		Me.SuspendLayout()
		'
		'oFile
		'
		Me.oFile.Location = New System.Drawing.Point(15, 125)
		Me.oFile.Name = "oFile"
		Me.oFile.ReadOnly = True
		Me.oFile.Size = New System.Drawing.Size(205, 20)
		Me.oFile.TabIndex = 8
		'
		'btnFile
		'
		Me.btnFile.Location = New System.Drawing.Point(225, 125)
		Me.btnFile.Name = "btnFile"
		Me.btnFile.Size = New System.Drawing.Size(25, 20)
		Me.btnFile.TabIndex = 9
		Me.btnFile.Text = "p..."
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(15, 145)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(70, 15)
		Me.Label4.TabIndex = 7
		Me.Label4.Text = "picture file"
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
		'oTransparent
		'
		Me.oTransparent.Location = New System.Drawing.Point(145, 190)
		Me.oTransparent.Name = "oTransparent"
		Me.oTransparent.Size = New System.Drawing.Size(100, 15)
		Me.oTransparent.TabIndex = 12
		Me.oTransparent.Text = "transparent"
		'
		'cOverlay_Pic
		'
		Me.Controls.Add(Me.oTransparent)
		Me.Controls.Add(Me.oAlign)
		Me.Controls.Add(Me.oFile)
		Me.Controls.Add(Me.btnFile)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label6)
		Me.Name = "cOverlay_Pic"
		Me.Size = New System.Drawing.Size(295, 270)
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents oFile As System.Windows.Forms.TextBox
	Friend WithEvents btnFile As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents oAlign As cTextAlign
	Friend WithEvents oTransparent As System.Windows.Forms.CheckBox

End Class
