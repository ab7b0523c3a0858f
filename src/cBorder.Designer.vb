Partial Class cBorder
    Inherits System.Windows.Forms.UserControl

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

    Friend WithEvents CNumUpDown1 As belleroLib.cNumUpDown
    Friend WithEvents CNumUpDown2 As belleroLib.cNumUpDown
    Friend WithEvents CNumUpDown3 As belleroLib.cNumUpDown
    Friend WithEvents CNumUpDown4 As belleroLib.cNumUpDown
    Friend WithEvents lblRight As System.Windows.Forms.Label
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents gbStereo As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollBar3 As System.Windows.Forms.VScrollBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblRight = New System.Windows.Forms.Label
        Me.lblTop = New System.Windows.Forms.Label
        Me.lblBottom = New System.Windows.Forms.Label
        Me.lblLeft = New System.Windows.Forms.Label
        Me.CNumUpDown1 = New belleroLib.cNumUpDown
        Me.CNumUpDown2 = New belleroLib.cNumUpDown
        Me.CNumUpDown3 = New belleroLib.cNumUpDown
        Me.CNumUpDown4 = New belleroLib.cNumUpDown
        Me.gbStereo = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.HScrollBar2 = New System.Windows.Forms.HScrollBar
        Me.Label29 = New System.Windows.Forms.Label
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.VScrollBar3 = New System.Windows.Forms.VScrollBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.gbStereo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRight
        '
        Me.lblRight.AutoSize = True
        Me.lblRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRight.Location = New System.Drawing.Point(170, 155)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.Size = New System.Drawing.Size(19, 13)
        Me.lblRight.TabIndex = 49
        Me.lblRight.Text = "right"
        '
        'lblTop
        '
        Me.lblTop.AutoSize = True
        Me.lblTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTop.Location = New System.Drawing.Point(160, 145)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(15, 13)
        Me.lblTop.TabIndex = 47
        Me.lblTop.Text = "top"
        '
        'lblBottom
        '
        Me.lblBottom.AutoSize = True
        Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottom.Location = New System.Drawing.Point(155, 165)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(28, 13)
        Me.lblBottom.TabIndex = 45
        Me.lblBottom.Text = "bottom"
        '
        'lblLeft
        '
        Me.lblLeft.AutoSize = True
        Me.lblLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeft.Location = New System.Drawing.Point(150, 155)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(14, 13)
        Me.lblLeft.TabIndex = 46
        Me.lblLeft.Text = "left"
        '
        'CNumUpDown1
        '
        Me.CNumUpDown1.a_Value = 0.0!
        Me.CNumUpDown1.Increment_course = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown1.Increment_fine = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown1.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown1.Location = New System.Drawing.Point(45, 5)
        Me.CNumUpDown1.Name = "CNumUpDown1"
        Me.CNumUpDown1.Size = New System.Drawing.Size(85, 25)
        Me.CNumUpDown1.TabIndex = 50
        '
        'CNumUpDown2
        '
        Me.CNumUpDown2.a_Value = 0.0!
        Me.CNumUpDown2.Increment_course = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown2.Increment_fine = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown2.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown2.Location = New System.Drawing.Point(5, 25)
        Me.CNumUpDown2.Name = "CNumUpDown2"
        Me.CNumUpDown2.Size = New System.Drawing.Size(85, 25)
        Me.CNumUpDown2.TabIndex = 51
        '
        'CNumUpDown3
        '
        Me.CNumUpDown3.a_Value = 0.0!
        Me.CNumUpDown3.Increment_course = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown3.Increment_fine = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown3.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown3.Location = New System.Drawing.Point(90, 25)
        Me.CNumUpDown3.Name = "CNumUpDown3"
        Me.CNumUpDown3.Size = New System.Drawing.Size(85, 25)
        Me.CNumUpDown3.TabIndex = 52
        '
        'CNumUpDown4
        '
        Me.CNumUpDown4.a_Value = 0.0!
        Me.CNumUpDown4.Increment_course = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown4.Increment_fine = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown4.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CNumUpDown4.Location = New System.Drawing.Point(45, 45)
        Me.CNumUpDown4.Name = "CNumUpDown4"
        Me.CNumUpDown4.Size = New System.Drawing.Size(85, 25)
        Me.CNumUpDown4.TabIndex = 53
        '
        'gbStereo
        '
        Me.gbStereo.Controls.Add(Me.Label31)
        Me.gbStereo.Controls.Add(Me.HScrollBar2)
        Me.gbStereo.Controls.Add(Me.Label29)
        Me.gbStereo.Controls.Add(Me.HScrollBar1)
        Me.gbStereo.Controls.Add(Me.VScrollBar3)
        Me.gbStereo.Location = New System.Drawing.Point(10, 125)
        Me.gbStereo.Name = "gbStereo"
        Me.gbStereo.Size = New System.Drawing.Size(65, 100)
        Me.gbStereo.TabIndex = 68
        Me.gbStereo.TabStop = False
        Me.gbStereo.Text = "Stereo"
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Location = New System.Drawing.Point(15, 25)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(35, 15)
        Me.Label31.TabIndex = 75
        Me.Label31.Text = "scale"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'HScrollBar2
        '
        Me.HScrollBar2.Location = New System.Drawing.Point(5, 25)
        Me.HScrollBar2.Name = "HScrollBar2"
        Me.HScrollBar2.Size = New System.Drawing.Size(55, 15)
        Me.HScrollBar2.TabIndex = 74
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(20, 65)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(27, 15)
        Me.Label29.TabIndex = 69
        Me.Label29.Text = "shift"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(10, 65)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(47, 15)
        Me.HScrollBar1.TabIndex = 73
        '
        'VScrollBar3
        '
        Me.VScrollBar3.Location = New System.Drawing.Point(25, 55)
        Me.VScrollBar3.Name = "VScrollBar3"
        Me.VScrollBar3.Size = New System.Drawing.Size(15, 35)
        Me.VScrollBar3.TabIndex = 68
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Location = New System.Drawing.Point(235, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(110, 80)
        Me.Panel1.TabIndex = 76
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(40, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 16)
        Me.Label17.TabIndex = 44
        Me.Label17.Text = "Crop"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(10, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(22, 13)
        Me.Label19.TabIndex = 44
        Me.Label19.Text = "width"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(10, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(15, 13)
        Me.Label20.TabIndex = 44
        Me.Label20.Text = "top"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(75, 65)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(26, 13)
        Me.Label21.TabIndex = 44
        Me.Label21.Text = "height"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(80, 10)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(14, 13)
        Me.Label22.TabIndex = 44
        Me.Label22.Text = "left"
        '
        'cBorder
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.gbStereo)
        Me.Controls.Add(Me.CNumUpDown4)
        Me.Controls.Add(Me.CNumUpDown3)
        Me.Controls.Add(Me.CNumUpDown2)
        Me.Controls.Add(Me.CNumUpDown1)
        Me.Controls.Add(Me.lblRight)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblLeft)
        Me.Name = "cBorder"
        Me.Size = New System.Drawing.Size(410, 410)
        Me.gbStereo.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
