Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cShift
      Inherits System.Windows.Forms.UserControl

      'UserControl overrides dispose to clean up the component list.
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
      <System.Diagnostics.DebuggerStepThrough()> _
      Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cShift))
            Me.btnLeft = New System.Windows.Forms.Button
            Me.panShift = New System.Windows.Forms.Panel
            Me.btnDown = New System.Windows.Forms.Button
            Me.btnUp = New System.Windows.Forms.Button
            Me.btnRight = New System.Windows.Forms.Button
            Me.panShift.SuspendLayout()
            Me.SuspendLayout()
            '
            'btnLeft
            '
            Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
            Me.btnLeft.Location = New System.Drawing.Point(0, 12)
            Me.btnLeft.Name = "btnLeft"
            Me.btnLeft.Size = New System.Drawing.Size(13, 13)
            Me.btnLeft.TabIndex = 80
            '
            'panShift
            '
            Me.panShift.Controls.Add(Me.btnDown)
            Me.panShift.Controls.Add(Me.btnUp)
            Me.panShift.Controls.Add(Me.btnRight)
            Me.panShift.Controls.Add(Me.btnLeft)
            Me.panShift.Location = New System.Drawing.Point(0, 0)
            Me.panShift.Name = "panShift"
            Me.panShift.Size = New System.Drawing.Size(38, 37)
            Me.panShift.TabIndex = 81
            '
            'btnDown
            '
            Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
            Me.btnDown.Location = New System.Drawing.Point(12, 23)
            Me.btnDown.Name = "btnDown"
            Me.btnDown.Size = New System.Drawing.Size(13, 13)
            Me.btnDown.TabIndex = 83
            '
            'btnUp
            '
            Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
            Me.btnUp.Location = New System.Drawing.Point(12, 0)
            Me.btnUp.Name = "btnUp"
            Me.btnUp.Size = New System.Drawing.Size(13, 13)
            Me.btnUp.TabIndex = 82
            '
            'btnRight
            '
            Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
            Me.btnRight.Location = New System.Drawing.Point(24, 12)
            Me.btnRight.Name = "btnRight"
            Me.btnRight.Size = New System.Drawing.Size(13, 13)
            Me.btnRight.TabIndex = 81
            '
            'cShift
            '
            Me.Controls.Add(Me.panShift)
            Me.Name = "cShift"
            Me.Size = New System.Drawing.Size(230, 180)
            Me.panShift.ResumeLayout(False)
            Me.ResumeLayout(False)

      End Sub
      Friend WithEvents btnLeft As System.Windows.Forms.Button
      Friend WithEvents panShift As System.Windows.Forms.Panel
      Friend WithEvents btnRight As System.Windows.Forms.Button
      Friend WithEvents btnUp As System.Windows.Forms.Button
      Friend WithEvents btnDown As System.Windows.Forms.Button

End Class
