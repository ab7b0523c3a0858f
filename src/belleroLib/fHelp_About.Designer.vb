Namespace belleroLib
Partial Class fHelp_About
    Inherits System.Windows.Forms.Form

#Region " Microsoft Windows Form Designer generated code "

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

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AboutTB As System.Windows.Forms.RichTextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblRegister As System.Windows.Forms.Label
    Friend WithEvents lblDotNetVersion As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fHelp_About))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.AboutTB = New System.Windows.Forms.RichTextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblName = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblRegister = New System.Windows.Forms.Label
        Me.lblDotNetVersion = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(10, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(128, 66)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'AboutTB
        '
        Me.AboutTB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AboutTB.Location = New System.Drawing.Point(10, 95)
        Me.AboutTB.Name = "AboutTB"
        Me.AboutTB.ReadOnly = True
        Me.AboutTB.Size = New System.Drawing.Size(492, 207)
        Me.AboutTB.TabIndex = 2
        Me.AboutTB.TabStop = False
        Me.AboutTB.Text = "AboutTB"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(226, 312)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(10, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(492, 5)
        Me.Panel1.TabIndex = 4
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(155, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(215, 13)
        Me.lblName.TabIndex = 5
        Me.lblName.Text = "license driven: software name, version, build"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Location = New System.Drawing.Point(155, 30)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(153, 13)
        Me.lblCopyright.TabIndex = 5
        Me.lblCopyright.Text = "license driven: copyright notice"
        '
        'lblRegister
        '
        Me.lblRegister.AutoSize = True
        Me.lblRegister.Location = New System.Drawing.Point(155, 50)
        Me.lblRegister.Name = "lblRegister"
        Me.lblRegister.Size = New System.Drawing.Size(167, 13)
        Me.lblRegister.TabIndex = 6
        Me.lblRegister.Text = "license driven: licensing/user type"
        '
        'lblDotNetVersion
        '
        Me.lblDotNetVersion.AutoSize = True
        Me.lblDotNetVersion.ForeColor = System.Drawing.Color.Silver
        Me.lblDotNetVersion.Location = New System.Drawing.Point(7, 312)
        Me.lblDotNetVersion.Name = "lblDotNetVersion"
        Me.lblDotNetVersion.Size = New System.Drawing.Size(79, 13)
        Me.lblDotNetVersion.TabIndex = 7
        Me.lblDotNetVersion.Text = "DotNet Version"
        '
        'fHelp_About
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
        Me.ClientSize = New System.Drawing.Size(514, 345)
        Me.Controls.Add(Me.lblDotNetVersion)
        Me.Controls.Add(Me.lblRegister)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.AboutTB)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fHelp_About"
        Me.Text = "Help About"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
End Namespace
