Partial Class cMargin
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  Friend WithEvents lblRight As System.Windows.Forms.Label
  Friend WithEvents lblTop As System.Windows.Forms.Label
  Friend WithEvents lblBottom As System.Windows.Forms.Label
  Friend WithEvents lblLeft As System.Windows.Forms.Label
  Friend WithEvents crop_top As belleroLib.cNumUpDown
  Friend WithEvents crop_bottom As belleroLib.cNumUpDown
  Friend WithEvents crop_right As belleroLib.cNumUpDown
  Friend WithEvents crop_left As belleroLib.cNumUpDown

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.lblRight = New System.Windows.Forms.Label
    Me.lblTop = New System.Windows.Forms.Label
    Me.lblBottom = New System.Windows.Forms.Label
    Me.lblLeft = New System.Windows.Forms.Label
    Me.crop_top = New belleroLib.cNumUpDown
    Me.crop_bottom = New belleroLib.cNumUpDown
    Me.crop_right = New belleroLib.cNumUpDown
    Me.crop_left = New belleroLib.cNumUpDown
    Me.SuspendLayout()
    '
    'lblRight
    '
    Me.lblRight.AutoSize = True
    Me.lblRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblRight.Location = New System.Drawing.Point(140, 50)
    Me.lblRight.Name = "lblRight"
    Me.lblRight.Size = New System.Drawing.Size(19, 13)
    Me.lblRight.TabIndex = 93
    Me.lblRight.Text = "right"
    '
    'lblTop
    '
    Me.lblTop.AutoSize = True
    Me.lblTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTop.Location = New System.Drawing.Point(115, 5)
    Me.lblTop.Name = "lblTop"
    Me.lblTop.Size = New System.Drawing.Size(15, 13)
    Me.lblTop.TabIndex = 92
    Me.lblTop.Text = "top"
    '
    'lblBottom
    '
    Me.lblBottom.AutoSize = True
    Me.lblBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblBottom.Location = New System.Drawing.Point(115, 65)
    Me.lblBottom.Name = "lblBottom"
    Me.lblBottom.Size = New System.Drawing.Size(28, 13)
    Me.lblBottom.TabIndex = 90
    Me.lblBottom.Text = "bottom"
    '
    'lblLeft
    '
    Me.lblLeft.AutoSize = True
    Me.lblLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLeft.Location = New System.Drawing.Point(0, 50)
    Me.lblLeft.Name = "lblLeft"
    Me.lblLeft.Size = New System.Drawing.Size(14, 13)
    Me.lblLeft.TabIndex = 91
    Me.lblLeft.Text = "left"
    '
    'crop_top
    '
    Me.crop_top.a_Value = 0.0!
    Me.crop_top.Increment_course = New Decimal(New Integer() {1, 0, 0, 0})
    Me.crop_top.Increment_fine = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.crop_top.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.crop_top.Location = New System.Drawing.Point(40, 0)
    Me.crop_top.Name = "crop_top"
    Me.crop_top.Size = New System.Drawing.Size(75, 20)
    Me.crop_top.TabIndex = 89
    '
    'crop_bottom
    '
    Me.crop_bottom.a_Value = 0.0!
    Me.crop_bottom.Increment_course = New Decimal(New Integer() {1, 0, 0, 0})
    Me.crop_bottom.Increment_fine = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.crop_bottom.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.crop_bottom.Location = New System.Drawing.Point(40, 60)
    Me.crop_bottom.Name = "crop_bottom"
    Me.crop_bottom.Size = New System.Drawing.Size(75, 20)
    Me.crop_bottom.TabIndex = 88
    '
    'crop_right
    '
    Me.crop_right.a_Value = 0.0!
    Me.crop_right.Increment_course = New Decimal(New Integer() {1, 0, 0, 0})
    Me.crop_right.Increment_fine = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.crop_right.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.crop_right.Location = New System.Drawing.Point(85, 30)
    Me.crop_right.Name = "crop_right"
    Me.crop_right.Size = New System.Drawing.Size(75, 20)
    Me.crop_right.TabIndex = 87
    '
    'crop_left
    '
    Me.crop_left.a_Value = 0.0!
    Me.crop_left.Increment_course = New Decimal(New Integer() {1, 0, 0, 0})
    Me.crop_left.Increment_fine = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.crop_left.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 131072})
    Me.crop_left.Location = New System.Drawing.Point(0, 30)
    Me.crop_left.Name = "crop_left"
    Me.crop_left.Size = New System.Drawing.Size(75, 20)
    Me.crop_left.TabIndex = 86
    '
    'cMargin
    '
    Me.Controls.Add(Me.lblRight)
    Me.Controls.Add(Me.lblTop)
    Me.Controls.Add(Me.lblBottom)
    Me.Controls.Add(Me.lblLeft)
    Me.Controls.Add(Me.crop_top)
    Me.Controls.Add(Me.crop_bottom)
    Me.Controls.Add(Me.crop_right)
    Me.Controls.Add(Me.crop_left)
    Me.Name = "cMargin"
    Me.Size = New System.Drawing.Size(160, 80)
    Me.ResumeLayout(False)

  End Sub

End Class
