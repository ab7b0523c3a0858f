Partial Class cTextAlign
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents zAlignBottomCenter As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignBottomLeft As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignMiddleRight As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignMiddleCenter As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignMiddleLeft As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignTopRight As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignTopCenter As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignTopLeft As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignBottomRight As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.zAlignBottomCenter = New System.Windows.Forms.RadioButton
        Me.zAlignBottomLeft = New System.Windows.Forms.RadioButton
        Me.zAlignMiddleRight = New System.Windows.Forms.RadioButton
        Me.zAlignMiddleCenter = New System.Windows.Forms.RadioButton
        Me.zAlignMiddleLeft = New System.Windows.Forms.RadioButton
        Me.zAlignTopRight = New System.Windows.Forms.RadioButton
        Me.zAlignTopCenter = New System.Windows.Forms.RadioButton
        Me.zAlignTopLeft = New System.Windows.Forms.RadioButton
        Me.zAlignBottomRight = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.zAlignBottomCenter)
        Me.Panel1.Controls.Add(Me.zAlignBottomLeft)
        Me.Panel1.Controls.Add(Me.zAlignMiddleRight)
        Me.Panel1.Controls.Add(Me.zAlignMiddleCenter)
        Me.Panel1.Controls.Add(Me.zAlignMiddleLeft)
        Me.Panel1.Controls.Add(Me.zAlignTopRight)
        Me.Panel1.Controls.Add(Me.zAlignTopCenter)
        Me.Panel1.Controls.Add(Me.zAlignTopLeft)
        Me.Panel1.Controls.Add(Me.zAlignBottomRight)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(55, 40)
        Me.Panel1.TabIndex = 0
        '
        'zAlignBottomCenter
        '
        Me.zAlignBottomCenter.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignBottomCenter.Location = New System.Drawing.Point(21, 27)
        Me.zAlignBottomCenter.Name = "zAlignBottomCenter"
        Me.zAlignBottomCenter.Size = New System.Drawing.Size(12, 10)
        Me.zAlignBottomCenter.TabIndex = 7
        Me.zAlignBottomCenter.Text = "BottomCenter"
        '
        'zAlignBottomLeft
        '
        Me.zAlignBottomLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignBottomLeft.Location = New System.Drawing.Point(5, 27)
        Me.zAlignBottomLeft.Name = "zAlignBottomLeft"
        Me.zAlignBottomLeft.Size = New System.Drawing.Size(13, 10)
        Me.zAlignBottomLeft.TabIndex = 6
        Me.zAlignBottomLeft.Text = "BottomLeft"
        Me.zAlignBottomLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'zAlignMiddleRight
        '
        Me.zAlignMiddleRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignMiddleRight.Location = New System.Drawing.Point(36, 15)
        Me.zAlignMiddleRight.Name = "zAlignMiddleRight"
        Me.zAlignMiddleRight.Size = New System.Drawing.Size(12, 10)
        Me.zAlignMiddleRight.TabIndex = 5
        Me.zAlignMiddleRight.Text = "MiddleRight"
        '
        'zAlignMiddleCenter
        '
        Me.zAlignMiddleCenter.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignMiddleCenter.Location = New System.Drawing.Point(21, 15)
        Me.zAlignMiddleCenter.Name = "zAlignMiddleCenter"
        Me.zAlignMiddleCenter.Size = New System.Drawing.Size(12, 10)
        Me.zAlignMiddleCenter.TabIndex = 4
        Me.zAlignMiddleCenter.Text = "MiddleCenter"
        '
        'zAlignMiddleLeft
        '
        Me.zAlignMiddleLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignMiddleLeft.Location = New System.Drawing.Point(5, 15)
        Me.zAlignMiddleLeft.Name = "zAlignMiddleLeft"
        Me.zAlignMiddleLeft.Size = New System.Drawing.Size(13, 10)
        Me.zAlignMiddleLeft.TabIndex = 3
        Me.zAlignMiddleLeft.Text = "MiddleLeft"
        '
        'zAlignTopRight
        '
        Me.zAlignTopRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignTopRight.Location = New System.Drawing.Point(36, 3)
        Me.zAlignTopRight.Name = "zAlignTopRight"
        Me.zAlignTopRight.Size = New System.Drawing.Size(12, 10)
        Me.zAlignTopRight.TabIndex = 2
        Me.zAlignTopRight.Text = "TopRight"
        '
        'zAlignTopCenter
        '
        Me.zAlignTopCenter.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignTopCenter.Location = New System.Drawing.Point(21, 3)
        Me.zAlignTopCenter.Name = "zAlignTopCenter"
        Me.zAlignTopCenter.Size = New System.Drawing.Size(12, 10)
        Me.zAlignTopCenter.TabIndex = 1
        Me.zAlignTopCenter.Text = "TopCenter"
        '
        'zAlignTopLeft
        '
        Me.zAlignTopLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignTopLeft.Checked = True
        Me.zAlignTopLeft.Location = New System.Drawing.Point(5, 3)
        Me.zAlignTopLeft.Name = "zAlignTopLeft"
        Me.zAlignTopLeft.Size = New System.Drawing.Size(13, 10)
        Me.zAlignTopLeft.TabIndex = 0
        Me.zAlignTopLeft.TabStop = True
        Me.zAlignTopLeft.Text = "TopLeft"
        '
        'zAlignBottomRight
        '
        Me.zAlignBottomRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.zAlignBottomRight.Location = New System.Drawing.Point(36, 27)
        Me.zAlignBottomRight.Name = "zAlignBottomRight"
        Me.zAlignBottomRight.Size = New System.Drawing.Size(12, 10)
        Me.zAlignBottomRight.TabIndex = 8
        Me.zAlignBottomRight.Text = "BottomRight"
        '
        'cTextAlign
        '
        Me.Controls.Add(Me.Panel1)
        Me.Name = "cTextAlign"
        Me.Size = New System.Drawing.Size(60, 45)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
