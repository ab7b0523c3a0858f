Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cShift2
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
            Me.lblValue = New System.Windows.Forms.Label
            Me.HScrollBar = New System.Windows.Forms.HScrollBar
            Me.VScrollBar = New System.Windows.Forms.VScrollBar
            Me.HScrollBar_Fine = New System.Windows.Forms.HScrollBar
            Me.VScrollBar_Fine = New System.Windows.Forms.VScrollBar
            Me.panInner = New System.Windows.Forms.Panel
            Me.panOuter = New System.Windows.Forms.Panel
            Me.panInner.SuspendLayout()
            Me.panOuter.SuspendLayout()
            Me.SuspendLayout()
            '
            'lblValue
            '
            Me.lblValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.lblValue.Location = New System.Drawing.Point(10, 10)
            Me.lblValue.Name = "lblValue"
            Me.lblValue.Size = New System.Drawing.Size(27, 15)
            Me.lblValue.TabIndex = 75
            Me.lblValue.Text = "shift"
            Me.lblValue.TextAlign = System.Drawing.ContentAlignment.TopCenter
            '
            'HScrollBar
            '
            Me.HScrollBar.Location = New System.Drawing.Point(0, 10)
            Me.HScrollBar.Name = "HScrollBar"
            Me.HScrollBar.Size = New System.Drawing.Size(47, 15)
            Me.HScrollBar.TabIndex = 76
            '
            'VScrollBar
            '
            Me.VScrollBar.Location = New System.Drawing.Point(15, 0)
            Me.VScrollBar.Name = "VScrollBar"
            Me.VScrollBar.Size = New System.Drawing.Size(15, 36)
            Me.VScrollBar.TabIndex = 74
            '
            'HScrollBar_Fine
            '
            Me.HScrollBar_Fine.Location = New System.Drawing.Point(30, 35)
            Me.HScrollBar_Fine.Name = "HScrollBar_Fine"
            Me.HScrollBar_Fine.Size = New System.Drawing.Size(68, 15)
            Me.HScrollBar_Fine.TabIndex = 77
            '
            'VScrollBar_Fine
            '
            Me.VScrollBar_Fine.Location = New System.Drawing.Point(56, 15)
            Me.VScrollBar_Fine.Name = "VScrollBar_Fine"
            Me.VScrollBar_Fine.Size = New System.Drawing.Size(14, 55)
            Me.VScrollBar_Fine.TabIndex = 78
            '
            'panInner
            '
            Me.panInner.Controls.Add(Me.lblValue)
            Me.panInner.Controls.Add(Me.HScrollBar)
            Me.panInner.Controls.Add(Me.VScrollBar)
            Me.panInner.Location = New System.Drawing.Point(40, 25)
            Me.panInner.Name = "panInner"
            Me.panInner.Size = New System.Drawing.Size(48, 35)
            Me.panInner.TabIndex = 79
            '
            'panOuter
            '
            Me.panOuter.Controls.Add(Me.panInner)
            Me.panOuter.Controls.Add(Me.VScrollBar_Fine)
            Me.panOuter.Controls.Add(Me.HScrollBar_Fine)
            Me.panOuter.Location = New System.Drawing.Point(36, 200)
            Me.panOuter.Name = "panOuter"
            Me.panOuter.Size = New System.Drawing.Size(140, 100)
            Me.panOuter.TabIndex = 80
            '
            'cShift
            '
            Me.Controls.Add(Me.panOuter)
            Me.Name = "cShift"
            Me.Size = New System.Drawing.Size(395, 385)
            Me.panInner.ResumeLayout(False)
            Me.panOuter.ResumeLayout(False)
            Me.ResumeLayout(False)

      End Sub
      Friend WithEvents HScrollBar_Fine As System.Windows.Forms.HScrollBar
      Friend WithEvents lblValue As System.Windows.Forms.Label
      Friend WithEvents HScrollBar As System.Windows.Forms.HScrollBar
      Friend WithEvents VScrollBar As System.Windows.Forms.VScrollBar
      Friend WithEvents VScrollBar_Fine As System.Windows.Forms.VScrollBar
      Friend WithEvents panInner As System.Windows.Forms.Panel
      Friend WithEvents panOuter As System.Windows.Forms.Panel

End Class
