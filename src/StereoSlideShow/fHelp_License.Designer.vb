Namespace StereoSlideShow
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fHelp_License
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblRegister As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txUserName As System.Windows.Forms.TextBox
    Friend WithEvents txLicense As System.Windows.Forms.TextBox
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents lblUserEmail As System.Windows.Forms.Label
    Friend WithEvents txUserEmail As System.Windows.Forms.TextBox
    Friend WithEvents tbNote As System.Windows.Forms.RichTextBox
    Friend WithEvents btnEditApply As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fHelp_License))
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblName = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblRegister = New System.Windows.Forms.Label
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txUserName = New System.Windows.Forms.TextBox
        Me.txLicense = New System.Windows.Forms.TextBox
        Me.lblLicense = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.txUserEmail = New System.Windows.Forms.TextBox
        Me.lblUserEmail = New System.Windows.Forms.Label
        Me.tbNote = New System.Windows.Forms.RichTextBox
        Me.btnEditApply = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.Location = New System.Drawing.Point(145, 30)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(273, 16)
        Me.lblCopyright.TabIndex = 5
        Me.lblCopyright.Text = "Copyright 2004 Example Studio    All rights reserved"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(5, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(447, 5)
        Me.Panel1.TabIndex = 20
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(145, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(97, 16)
        Me.lblName.TabIndex = 5
        Me.lblName.Text = "Stereo Slide Show"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(126, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblRegister
        '
        Me.lblRegister.AutoSize = True
        Me.lblRegister.Location = New System.Drawing.Point(145, 50)
        Me.lblRegister.Name = "lblRegister"
        Me.lblRegister.Size = New System.Drawing.Size(69, 16)
        Me.lblRegister.TabIndex = 6
        Me.lblRegister.Text = "Unregistered"
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(40, 100)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(65, 15)
        Me.lblUserName.TabIndex = 7
        Me.lblUserName.Text = "User name: "
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txUserName
        '
        Me.txUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txUserName.Location = New System.Drawing.Point(115, 95)
        Me.txUserName.Name = "txUserName"
        Me.txUserName.Size = New System.Drawing.Size(275, 20)
        Me.txUserName.TabIndex = 1
        Me.txUserName.Text = "User Name"
        '
        'txLicense
        '
        Me.txLicense.Location = New System.Drawing.Point(115, 155)
        Me.txLicense.Name = "txLicense"
        Me.txLicense.Size = New System.Drawing.Size(105, 20)
        Me.txLicense.TabIndex = 3
        Me.txLicense.Text = "License"
        '
        'lblLicense
        '
        Me.lblLicense.Location = New System.Drawing.Point(30, 160)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(75, 15)
        Me.lblLicense.TabIndex = 9
        Me.lblLicense.Text = "License Key: "
        Me.lblLicense.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(390, 215)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 20)
        Me.btnOK.TabIndex = 11
        Me.btnOK.TabStop = False
        Me.btnOK.Text = "OK"
        '
        'txUserEmail
        '
        Me.txUserEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txUserEmail.Location = New System.Drawing.Point(115, 125)
        Me.txUserEmail.Name = "txUserEmail"
        Me.txUserEmail.Size = New System.Drawing.Size(275, 20)
        Me.txUserEmail.TabIndex = 2
        Me.txUserEmail.Text = "User Email"
        '
        'lblUserEmail
        '
        Me.lblUserEmail.Location = New System.Drawing.Point(40, 130)
        Me.lblUserEmail.Name = "lblUserEmail"
        Me.lblUserEmail.Size = New System.Drawing.Size(65, 15)
        Me.lblUserEmail.TabIndex = 13
        Me.lblUserEmail.Text = "User email: "
        Me.lblUserEmail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbNote
        '
        Me.tbNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tbNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbNote.ForeColor = System.Drawing.Color.Gray
        Me.tbNote.Location = New System.Drawing.Point(10, 190)
        Me.tbNote.Name = "tbNote"
        Me.tbNote.ReadOnly = True
        Me.tbNote.Size = New System.Drawing.Size(360, 45)
        Me.tbNote.TabIndex = 15
        Me.tbNote.TabStop = False
        Me.tbNote.Text = "tbNote"
        '
        'btnEditApply
        '
        Me.btnEditApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditApply.Location = New System.Drawing.Point(400, 95)
        Me.btnEditApply.Name = "btnEditApply"
        Me.btnEditApply.Size = New System.Drawing.Size(45, 20)
        Me.btnEditApply.TabIndex = 16
        Me.btnEditApply.TabStop = False
        Me.btnEditApply.Text = "Edit"
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReset.Location = New System.Drawing.Point(400, 125)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(45, 20)
        Me.btnReset.TabIndex = 17
        Me.btnReset.TabStop = False
        Me.btnReset.Text = "Reset"
        Me.btnReset.Visible = False
        '
        'fHelp_License
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(459, 248)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnEditApply)
        Me.Controls.Add(Me.tbNote)
        Me.Controls.Add(Me.txUserEmail)
        Me.Controls.Add(Me.txLicense)
        Me.Controls.Add(Me.txUserName)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblRegister)
        Me.Controls.Add(Me.lblUserEmail)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fHelp_License"
        Me.Text = "License"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
