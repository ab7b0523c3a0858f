Partial Friend Class fPrintText
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents btnApply As System.Windows.Forms.Button
    Private WithEvents btnOK As System.Windows.Forms.Button
    Private WithEvents zTitle As System.Windows.Forms.TextBox
    Friend WithEvents zFont As System.Windows.Forms.Label
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents zBackColorBtn As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents zForeColorBtn As System.Windows.Forms.Button
    Private WithEvents zValue As System.Windows.Forms.TextBox
    Friend WithEvents zHeight As System.Windows.Forms.TextBox
    Friend WithEvents zLeft As System.Windows.Forms.TextBox
    Friend WithEvents zWidth As System.Windows.Forms.TextBox
    Friend WithEvents zAreaLbl As System.Windows.Forms.Label
    Friend WithEvents zTop As System.Windows.Forms.TextBox
    Friend WithEvents zAlignTopRight As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignTopCenter As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignTopLeft As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignMiddleRight As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignMiddleCenter As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignMiddleLeft As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignBottomRight As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignBottomCenter As System.Windows.Forms.RadioButton
    Friend WithEvents zAlignBottomLeft As System.Windows.Forms.RadioButton
    Friend WithEvents zAlign_gb As System.Windows.Forms.GroupBox
    Friend WithEvents zAlign_lbl As System.Windows.Forms.Label
    Friend WithEvents lblFontName As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.zTitle = New System.Windows.Forms.TextBox
        Me.zValue = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.zHeight = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.zLeft = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.zWidth = New System.Windows.Forms.TextBox
        Me.zAreaLbl = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.zTop = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lblFontName = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.zForeColorBtn = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.zBackColorBtn = New System.Windows.Forms.Button
        Me.zFont = New System.Windows.Forms.Label
        Me.btnFont = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.zAlign_gb = New System.Windows.Forms.GroupBox
        Me.zAlign_lbl = New System.Windows.Forms.Label
        Me.zAlignBottomRight = New System.Windows.Forms.RadioButton
        Me.zAlignBottomCenter = New System.Windows.Forms.RadioButton
        Me.zAlignBottomLeft = New System.Windows.Forms.RadioButton
        Me.zAlignMiddleRight = New System.Windows.Forms.RadioButton
        Me.zAlignMiddleCenter = New System.Windows.Forms.RadioButton
        Me.zAlignMiddleLeft = New System.Windows.Forms.RadioButton
        Me.zAlignTopRight = New System.Windows.Forms.RadioButton
        Me.zAlignTopCenter = New System.Windows.Forms.RadioButton
        Me.zAlignTopLeft = New System.Windows.Forms.RadioButton
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.zAlign_gb.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Title"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Text"
        '
        'zTitle
        '
        Me.zTitle.Location = New System.Drawing.Point(55, 10)
        Me.zTitle.Name = "zTitle"
        Me.zTitle.Size = New System.Drawing.Size(215, 20)
        Me.zTitle.TabIndex = 2
        Me.zTitle.Text = "TextBox1"
        '
        'zValue
        '
        Me.zValue.AcceptsReturn = True
        Me.zValue.Location = New System.Drawing.Point(55, 35)
        Me.zValue.Multiline = True
        Me.zValue.Name = "zValue"
        Me.zValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.zValue.Size = New System.Drawing.Size(305, 55)
        Me.zValue.TabIndex = 3
        Me.zValue.Text = "TextBox2"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.zHeight)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.zLeft)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.zWidth)
        Me.GroupBox4.Controls.Add(Me.zAreaLbl)
        Me.GroupBox4.Controls.Add(Me.Label58)
        Me.GroupBox4.Controls.Add(Me.Label59)
        Me.GroupBox4.Controls.Add(Me.zTop)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 105)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(145, 100)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Text Area"
        '
        'zHeight
        '
        Me.zHeight.Location = New System.Drawing.Point(105, 40)
        Me.zHeight.Name = "zHeight"
        Me.zHeight.Size = New System.Drawing.Size(30, 20)
        Me.zHeight.TabIndex = 16
        Me.zHeight.Text = "1100"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(70, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 16)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "height"
        '
        'zLeft
        '
        Me.zLeft.Location = New System.Drawing.Point(35, 20)
        Me.zLeft.Name = "zLeft"
        Me.zLeft.Size = New System.Drawing.Size(30, 20)
        Me.zLeft.TabIndex = 13
        Me.zLeft.Text = "1100"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 45)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 16)
        Me.Label29.TabIndex = 20
        Me.Label29.Text = "top"
        '
        'zWidth
        '
        Me.zWidth.Location = New System.Drawing.Point(105, 20)
        Me.zWidth.Name = "zWidth"
        Me.zWidth.Size = New System.Drawing.Size(30, 20)
        Me.zWidth.TabIndex = 15
        Me.zWidth.Text = "1100"
        '
        'zAreaLbl
        '
        Me.zAreaLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zAreaLbl.Location = New System.Drawing.Point(10, 70)
        Me.zAreaLbl.Name = "zAreaLbl"
        Me.zAreaLbl.Size = New System.Drawing.Size(120, 20)
        Me.zAreaLbl.TabIndex = 6
        Me.zAreaLbl.Text = "Page lies within the current paper size of 300x700"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(70, 25)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(31, 16)
        Me.Label58.TabIndex = 21
        Me.Label58.Text = "width"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(10, 25)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(19, 16)
        Me.Label59.TabIndex = 19
        Me.Label59.Text = "left"
        '
        'zTop
        '
        Me.zTop.Location = New System.Drawing.Point(35, 40)
        Me.zTop.Name = "zTop"
        Me.zTop.Size = New System.Drawing.Size(30, 20)
        Me.zTop.TabIndex = 14
        Me.zTop.Text = "1100"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblFontName)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.zForeColorBtn)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.zBackColorBtn)
        Me.GroupBox7.Controls.Add(Me.zFont)
        Me.GroupBox7.Controls.Add(Me.btnFont)
        Me.GroupBox7.Location = New System.Drawing.Point(170, 105)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(110, 100)
        Me.GroupBox7.TabIndex = 28
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Appearence"
        '
        'lblFontName
        '
        Me.lblFontName.Location = New System.Drawing.Point(10, 80)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.Size = New System.Drawing.Size(95, 15)
        Me.lblFontName.TabIndex = 16
        Me.lblFontName.Text = "font name"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(25, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 15)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "fore color"
        '
        'zForeColorBtn
        '
        Me.zForeColorBtn.BackColor = System.Drawing.Color.Black
        Me.zForeColorBtn.Location = New System.Drawing.Point(10, 20)
        Me.zForeColorBtn.Name = "zForeColorBtn"
        Me.zForeColorBtn.Size = New System.Drawing.Size(9, 16)
        Me.zForeColorBtn.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.Enabled = False
        Me.Label3.Location = New System.Drawing.Point(25, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 15)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "back color"
        '
        'zBackColorBtn
        '
        Me.zBackColorBtn.BackColor = System.Drawing.Color.Black
        Me.zBackColorBtn.Enabled = False
        Me.zBackColorBtn.Location = New System.Drawing.Point(10, 40)
        Me.zBackColorBtn.Name = "zBackColorBtn"
        Me.zBackColorBtn.Size = New System.Drawing.Size(9, 16)
        Me.zBackColorBtn.TabIndex = 12
        '
        'zFont
        '
        Me.zFont.Location = New System.Drawing.Point(25, 60)
        Me.zFont.Name = "zFont"
        Me.zFont.Size = New System.Drawing.Size(80, 15)
        Me.zFont.TabIndex = 7
        Me.zFont.Text = "font 8.25pt"
        '
        'btnFont
        '
        Me.btnFont.BackColor = System.Drawing.Color.White
        Me.btnFont.Location = New System.Drawing.Point(10, 60)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(9, 16)
        Me.btnFont.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(290, 230)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 20)
        Me.btnCancel.TabIndex = 29
        Me.btnCancel.Text = "Cancel"
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(215, 230)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(70, 20)
        Me.btnApply.TabIndex = 30
        Me.btnApply.Text = "Apply"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(140, 230)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(70, 20)
        Me.btnOK.TabIndex = 31
        Me.btnOK.Text = "OK"
        '
        'zAlign_gb
        '
        Me.zAlign_gb.Controls.Add(Me.zAlign_lbl)
        Me.zAlign_gb.Controls.Add(Me.zAlignBottomRight)
        Me.zAlign_gb.Controls.Add(Me.zAlignBottomCenter)
        Me.zAlign_gb.Controls.Add(Me.zAlignBottomLeft)
        Me.zAlign_gb.Controls.Add(Me.zAlignMiddleRight)
        Me.zAlign_gb.Controls.Add(Me.zAlignMiddleCenter)
        Me.zAlign_gb.Controls.Add(Me.zAlignMiddleLeft)
        Me.zAlign_gb.Controls.Add(Me.zAlignTopRight)
        Me.zAlign_gb.Controls.Add(Me.zAlignTopCenter)
        Me.zAlign_gb.Controls.Add(Me.zAlignTopLeft)
        Me.zAlign_gb.Location = New System.Drawing.Point(290, 105)
        Me.zAlign_gb.Name = "zAlign_gb"
        Me.zAlign_gb.Size = New System.Drawing.Size(70, 85)
        Me.zAlign_gb.TabIndex = 32
        Me.zAlign_gb.TabStop = False
        Me.zAlign_gb.Text = "Align"
        '
        'zAlign_lbl
        '
        Me.zAlign_lbl.Dock = System.Windows.Forms.DockStyle.Top
        Me.zAlign_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zAlign_lbl.ForeColor = System.Drawing.SystemColors.GrayText
        Me.zAlign_lbl.Location = New System.Drawing.Point(3, 16)
        Me.zAlign_lbl.Name = "zAlign_lbl"
        Me.zAlign_lbl.Size = New System.Drawing.Size(64, 20)
        Me.zAlign_lbl.TabIndex = 9
        Me.zAlign_lbl.Text = "Top Left"
        '
        'zAlignBottomRight
        '
        Me.zAlignBottomRight.Location = New System.Drawing.Point(50, 64)
        Me.zAlignBottomRight.Name = "zAlignBottomRight"
        Me.zAlignBottomRight.Size = New System.Drawing.Size(10, 10)
        Me.zAlignBottomRight.TabIndex = 8
        Me.zAlignBottomRight.Text = "Bottom Right"
        '
        'zAlignBottomCenter
        '
        Me.zAlignBottomCenter.Location = New System.Drawing.Point(30, 64)
        Me.zAlignBottomCenter.Name = "zAlignBottomCenter"
        Me.zAlignBottomCenter.Size = New System.Drawing.Size(10, 10)
        Me.zAlignBottomCenter.TabIndex = 7
        Me.zAlignBottomCenter.Text = "Bottom Center"
        '
        'zAlignBottomLeft
        '
        Me.zAlignBottomLeft.Location = New System.Drawing.Point(10, 64)
        Me.zAlignBottomLeft.Name = "zAlignBottomLeft"
        Me.zAlignBottomLeft.Size = New System.Drawing.Size(10, 10)
        Me.zAlignBottomLeft.TabIndex = 6
        Me.zAlignBottomLeft.Text = "Bottom Left"
        Me.zAlignBottomLeft.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'zAlignMiddleRight
        '
        Me.zAlignMiddleRight.Location = New System.Drawing.Point(50, 52)
        Me.zAlignMiddleRight.Name = "zAlignMiddleRight"
        Me.zAlignMiddleRight.Size = New System.Drawing.Size(10, 10)
        Me.zAlignMiddleRight.TabIndex = 5
        Me.zAlignMiddleRight.Text = "Middle Right"
        '
        'zAlignMiddleCenter
        '
        Me.zAlignMiddleCenter.Location = New System.Drawing.Point(30, 52)
        Me.zAlignMiddleCenter.Name = "zAlignMiddleCenter"
        Me.zAlignMiddleCenter.Size = New System.Drawing.Size(10, 10)
        Me.zAlignMiddleCenter.TabIndex = 4
        Me.zAlignMiddleCenter.Text = "Middle Center"
        '
        'zAlignMiddleLeft
        '
        Me.zAlignMiddleLeft.Location = New System.Drawing.Point(10, 52)
        Me.zAlignMiddleLeft.Name = "zAlignMiddleLeft"
        Me.zAlignMiddleLeft.Size = New System.Drawing.Size(10, 10)
        Me.zAlignMiddleLeft.TabIndex = 3
        Me.zAlignMiddleLeft.Text = "Middle Left"
        '
        'zAlignTopRight
        '
        Me.zAlignTopRight.Location = New System.Drawing.Point(50, 40)
        Me.zAlignTopRight.Name = "zAlignTopRight"
        Me.zAlignTopRight.Size = New System.Drawing.Size(10, 10)
        Me.zAlignTopRight.TabIndex = 2
        Me.zAlignTopRight.Text = "Top Right"
        '
        'zAlignTopCenter
        '
        Me.zAlignTopCenter.Location = New System.Drawing.Point(30, 40)
        Me.zAlignTopCenter.Name = "zAlignTopCenter"
        Me.zAlignTopCenter.Size = New System.Drawing.Size(10, 10)
        Me.zAlignTopCenter.TabIndex = 1
        Me.zAlignTopCenter.Text = "Top Center"
        '
        'zAlignTopLeft
        '
        Me.zAlignTopLeft.Checked = True
        Me.zAlignTopLeft.Location = New System.Drawing.Point(10, 40)
        Me.zAlignTopLeft.Name = "zAlignTopLeft"
        Me.zAlignTopLeft.Size = New System.Drawing.Size(10, 10)
        Me.zAlignTopLeft.TabIndex = 0
        Me.zAlignTopLeft.TabStop = True
        Me.zAlignTopLeft.Text = "Top Left"
        '
        'fPrintText
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(374, 258)
        Me.Controls.Add(Me.zAlign_gb)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.zValue)
        Me.Controls.Add(Me.zTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fPrintText"
        Me.Text = "fPrintText"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.zAlign_gb.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
