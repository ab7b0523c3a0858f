<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cViewType2
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.ToolStrip = New System.Windows.Forms.ToolStrip()
    Me.mnuMono = New System.Windows.Forms.ToolStripButton()
    Me.mnuMonoMenu = New System.Windows.Forms.ToolStripSplitButton()
    Me.mnuMonoRight = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuMonoLeft = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuMonoRightMirrored = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuMonoLeftMirrored = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuCrossEye = New System.Windows.Forms.ToolStripButton()
    Me.mnuParallel = New System.Windows.Forms.ToolStripButton()
    Me.mnuAna = New System.Windows.Forms.ToolStripButton()
    Me.mnuAnaMenu = New System.Windows.Forms.ToolStripSplitButton()
    Me.mnuAnaRBGrey = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuAnaRBColor = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuAnaRBTrueColor = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStrip.SuspendLayout()
    Me.SuspendLayout()
    '
    'ToolStrip
    '
    Me.ToolStrip.AutoSize = False
    Me.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMono, Me.mnuMonoMenu, Me.mnuCrossEye, Me.mnuParallel, Me.mnuAna, Me.mnuAnaMenu})
    Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
    Me.ToolStrip.Name = "ToolStrip"
    Me.ToolStrip.Size = New System.Drawing.Size(132, 30)
    Me.ToolStrip.TabIndex = 0
    Me.ToolStrip.Text = "ToolStrip"
    '
    'mnuMono
    '
    Me.mnuMono.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.mnuMono.Image = Global.My.Resources.resViewType.eye_right
    Me.mnuMono.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.mnuMono.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.mnuMono.Name = "mnuMono"
    Me.mnuMono.Size = New System.Drawing.Size(23, 27)
    Me.mnuMono.Text = "ToolStripButton2"
    '
    'mnuMonoMenu
    '
    Me.mnuMonoMenu.AutoSize = False
    Me.mnuMonoMenu.BackColor = System.Drawing.SystemColors.Control
    Me.mnuMonoMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
    Me.mnuMonoMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMonoRight, Me.mnuMonoLeft, Me.mnuMonoRightMirrored, Me.mnuMonoLeftMirrored})
    Me.mnuMonoMenu.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.mnuMonoMenu.Margin = New System.Windows.Forms.Padding(-2, 1, 3, 2)
    Me.mnuMonoMenu.Name = "mnuMonoMenu"
    Me.mnuMonoMenu.Size = New System.Drawing.Size(10, 27)
    Me.mnuMonoMenu.Text = "mono"
    '
    'mnuMonoRight
    '
    Me.mnuMonoRight.Image = Global.My.Resources.resViewType.eye_right
    Me.mnuMonoRight.Name = "mnuMonoRight"
    Me.mnuMonoRight.Size = New System.Drawing.Size(153, 22)
    Me.mnuMonoRight.Text = "Right"
    '
    'mnuMonoLeft
    '
    Me.mnuMonoLeft.Image = Global.My.Resources.resViewType.eye_left
    Me.mnuMonoLeft.Name = "mnuMonoLeft"
    Me.mnuMonoLeft.Size = New System.Drawing.Size(153, 22)
    Me.mnuMonoLeft.Text = "Left"
    '
    'mnuMonoRightMirrored
    '
    Me.mnuMonoRightMirrored.Image = Global.My.Resources.resViewType.eye_right_mirror
    Me.mnuMonoRightMirrored.Name = "mnuMonoRightMirrored"
    Me.mnuMonoRightMirrored.Size = New System.Drawing.Size(153, 22)
    Me.mnuMonoRightMirrored.Text = "Right mirrored"
    '
    'mnuMonoLeftMirrored
    '
    Me.mnuMonoLeftMirrored.Image = Global.My.Resources.resViewType.eye_left_mirror
    Me.mnuMonoLeftMirrored.Name = "mnuMonoLeftMirrored"
    Me.mnuMonoLeftMirrored.Size = New System.Drawing.Size(153, 22)
    Me.mnuMonoLeftMirrored.Text = "Left mirrored"
    '
    'mnuCrossEye
    '
    Me.mnuCrossEye.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.mnuCrossEye.Image = Global.My.Resources.resViewType.eye_cross
    Me.mnuCrossEye.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.mnuCrossEye.Name = "mnuCrossEye"
    Me.mnuCrossEye.Size = New System.Drawing.Size(23, 27)
    Me.mnuCrossEye.Text = "CrossEye"
    '
    'mnuParallel
    '
    Me.mnuParallel.BackColor = System.Drawing.SystemColors.Control
    Me.mnuParallel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.mnuParallel.Image = Global.My.Resources.resViewType.eye_par
    Me.mnuParallel.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.mnuParallel.Name = "mnuParallel"
    Me.mnuParallel.Size = New System.Drawing.Size(23, 27)
    Me.mnuParallel.Text = "Parallel"
    '
    'mnuAna
    '
    Me.mnuAna.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.mnuAna.Image = Global.My.Resources.resViewType.AnaRB_color
    Me.mnuAna.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.mnuAna.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.mnuAna.Name = "mnuAna"
    Me.mnuAna.Size = New System.Drawing.Size(23, 27)
    Me.mnuAna.Text = "ToolStripButton1"
    '
    'mnuAnaMenu
    '
    Me.mnuAnaMenu.AutoSize = False
    Me.mnuAnaMenu.BackColor = System.Drawing.SystemColors.Control
    Me.mnuAnaMenu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
    Me.mnuAnaMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAnaRBGrey, Me.mnuAnaRBColor, Me.mnuAnaRBTrueColor})
    Me.mnuAnaMenu.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.mnuAnaMenu.Margin = New System.Windows.Forms.Padding(-2, 1, 3, 2)
    Me.mnuAnaMenu.Name = "mnuAnaMenu"
    Me.mnuAnaMenu.Size = New System.Drawing.Size(10, 27)
    Me.mnuAnaMenu.Text = "ToolStripDropDownButton1"
    '
    'mnuAnaRBGrey
    '
    Me.mnuAnaRBGrey.Image = Global.My.Resources.resViewType.AnaRB_grey
    Me.mnuAnaRBGrey.Name = "mnuAnaRBGrey"
    Me.mnuAnaRBGrey.Size = New System.Drawing.Size(151, 22)
    Me.mnuAnaRBGrey.Text = "RB Grey"
    '
    'mnuAnaRBColor
    '
    Me.mnuAnaRBColor.Image = Global.My.Resources.resViewType.AnaRB_color
    Me.mnuAnaRBColor.Name = "mnuAnaRBColor"
    Me.mnuAnaRBColor.Size = New System.Drawing.Size(151, 22)
    Me.mnuAnaRBColor.Text = "RB Color"
    '
    'mnuAnaRBTrueColor
    '
    Me.mnuAnaRBTrueColor.Image = Global.My.Resources.resViewType.AnaRB_truecolor
    Me.mnuAnaRBTrueColor.Name = "mnuAnaRBTrueColor"
    Me.mnuAnaRBTrueColor.Size = New System.Drawing.Size(151, 22)
    Me.mnuAnaRBTrueColor.Text = "RB True Color"
    '
    'cViewType2
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.ToolStrip)
    Me.Name = "cViewType2"
    Me.Size = New System.Drawing.Size(138, 34)
    Me.ToolStrip.ResumeLayout(False)
    Me.ToolStrip.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
  Friend WithEvents mnuCrossEye As System.Windows.Forms.ToolStripButton
  Friend WithEvents mnuParallel As System.Windows.Forms.ToolStripButton
  Friend WithEvents mnuMonoMenu As System.Windows.Forms.ToolStripSplitButton
  Friend WithEvents mnuMonoRight As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuMonoLeft As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuMonoRightMirrored As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuMonoLeftMirrored As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnaMenu As System.Windows.Forms.ToolStripSplitButton
  Friend WithEvents mnuAnaRBGrey As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnaRBColor As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuAnaRBTrueColor As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuMono As System.Windows.Forms.ToolStripButton
  Friend WithEvents mnuAna As System.Windows.Forms.ToolStripButton

End Class
