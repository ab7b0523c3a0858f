Partial Class cFileProps
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents gbFile As System.Windows.Forms.GroupBox
    Friend WithEvents gbImage As System.Windows.Forms.GroupBox
    Friend WithEvents gbMetadata As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.gbFile = New System.Windows.Forms.GroupBox()
    Me.gbImage = New System.Windows.Forms.GroupBox()
    Me.gbMetadata = New System.Windows.Forms.GroupBox()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.lblFile = New System.Windows.Forms.Label()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'gbFile
    '
    Me.gbFile.BackColor = System.Drawing.SystemColors.Control
    Me.gbFile.Location = New System.Drawing.Point(5, 35)
    Me.gbFile.Name = "gbFile"
    Me.gbFile.Size = New System.Drawing.Size(200, 165)
    Me.gbFile.TabIndex = 1
    Me.gbFile.TabStop = False
    Me.gbFile.Text = "File properties"
    '
    'gbImage
    '
    Me.gbImage.BackColor = System.Drawing.SystemColors.Control
    Me.gbImage.Location = New System.Drawing.Point(5, 205)
    Me.gbImage.Name = "gbImage"
    Me.gbImage.Size = New System.Drawing.Size(200, 170)
    Me.gbImage.TabIndex = 2
    Me.gbImage.TabStop = False
    Me.gbImage.Text = "Image attributes"
    '
    'gbMetadata
    '
    Me.gbMetadata.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.gbMetadata.BackColor = System.Drawing.SystemColors.Control
    Me.gbMetadata.Location = New System.Drawing.Point(215, 35)
    Me.gbMetadata.Name = "gbMetadata"
    Me.gbMetadata.Size = New System.Drawing.Size(255, 340)
    Me.gbMetadata.TabIndex = 3
    Me.gbMetadata.TabStop = False
    Me.gbMetadata.Text = "Metadata"
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Panel1.Controls.Add(Me.lblFile)
    Me.Panel1.Controls.Add(Me.gbFile)
    Me.Panel1.Controls.Add(Me.gbImage)
    Me.Panel1.Controls.Add(Me.gbMetadata)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(480, 390)
    Me.Panel1.TabIndex = 4
    '
    'lblFile
    '
    Me.lblFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblFile.BackColor = System.Drawing.SystemColors.Control
    Me.lblFile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblFile.Location = New System.Drawing.Point(5, 10)
    Me.lblFile.Name = "lblFile"
    Me.lblFile.Size = New System.Drawing.Size(465, 20)
    Me.lblFile.TabIndex = 4
    Me.lblFile.Text = "lblFile"
    Me.lblFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cFileProps
    '
    Me.Controls.Add(Me.Panel1)
    Me.Name = "cFileProps"
    Me.Size = New System.Drawing.Size(480, 390)
    Me.Panel1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
