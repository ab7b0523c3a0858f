Partial Public Class cOut_Root
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Protected WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Protected WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents root_Margin As cMargin
    Friend WithEvents root_Width As belleroLib.cNumUpDown
    Friend WithEvents root_Height As belleroLib.cNumUpDown
    Protected WithEvents root_BkgColor As System.Windows.Forms.Button
    Protected WithEvents root_Type As System.Windows.Forms.Label
    Protected WithEvents root_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents root_LocX As belleroLib.cNumUpDown
    Friend WithEvents root_LocY As belleroLib.cNumUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents root_LocGBox As System.Windows.Forms.GroupBox
    Friend WithEvents root_SizeGBox As System.Windows.Forms.GroupBox
    Friend WithEvents root_MarginGBox As System.Windows.Forms.GroupBox
    Friend WithEvents root_MiscGBox As System.Windows.Forms.GroupBox
    Friend WithEvents root_RenderUnit As System.Windows.Forms.ComboBox
    Protected WithEvents Label6 As System.Windows.Forms.Label
    Protected WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents root_RotateFlip As System.Windows.Forms.ComboBox
    Protected WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents root_RenderScaling As belleroLib.cNumUpDown
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblWidth = New System.Windows.Forms.Label
        Me.root_Margin = New cMargin
        Me.root_Width = New belleroLib.cNumUpDown
        Me.root_Height = New belleroLib.cNumUpDown
        Me.lblHeight = New System.Windows.Forms.Label
        Me.root_BkgColor = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.root_Type = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.root_Name = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.root_LocX = New belleroLib.cNumUpDown
        Me.root_LocY = New belleroLib.cNumUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.root_LocGBox = New System.Windows.Forms.GroupBox
        Me.root_SizeGBox = New System.Windows.Forms.GroupBox
        Me.root_MarginGBox = New System.Windows.Forms.GroupBox
        Me.root_MiscGBox = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.root_RenderUnit = New System.Windows.Forms.ComboBox
        Me.root_RenderScaling = New belleroLib.cNumUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.root_RotateFlip = New System.Windows.Forms.ComboBox
        Me.root_LocGBox.SuspendLayout()
        Me.root_SizeGBox.SuspendLayout()
        Me.root_MarginGBox.SuspendLayout()
        Me.root_MiscGBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(10, 45)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(23, 9)
        Me.lblWidth.TabIndex = 108
        Me.lblWidth.Text = "width"
        '
        'root_Margin
        '
        Me.root_Margin.Location = New System.Drawing.Point(5, 20)
        Me.root_Margin.m_valBottom = 0
        Me.root_Margin.m_valLeft = 0
        Me.root_Margin.m_valRight = 0
        Me.root_Margin.m_valTop = 0
        Me.root_Margin.Name = "root_Margin"
        Me.root_Margin.Size = New System.Drawing.Size(160, 80)
        Me.root_Margin.TabIndex = 103
        '
        'root_Width
        '
        Me.root_Width.a_Value = 0
        Me.root_Width.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.root_Width.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.root_Width.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.root_Width.Location = New System.Drawing.Point(10, 20)
        Me.root_Width.Name = "root_Width"
        Me.root_Width.Size = New System.Drawing.Size(75, 20)
        Me.root_Width.TabIndex = 107
        '
        'root_Height
        '
        Me.root_Height.a_Value = 0
        Me.root_Height.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.root_Height.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.root_Height.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.root_Height.Location = New System.Drawing.Point(95, 20)
        Me.root_Height.Name = "root_Height"
        Me.root_Height.Size = New System.Drawing.Size(75, 20)
        Me.root_Height.TabIndex = 105
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(95, 45)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(25, 9)
        Me.lblHeight.TabIndex = 106
        Me.lblHeight.Text = "height"
        '
        'root_BkgColor
        '
        Me.root_BkgColor.Location = New System.Drawing.Point(10, 25)
        Me.root_BkgColor.Name = "root_BkgColor"
        Me.root_BkgColor.Size = New System.Drawing.Size(15, 12)
        Me.root_BkgColor.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Out type:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(30, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "background color"
        '
        'root_Type
        '
        Me.root_Type.AutoSize = True
        Me.root_Type.Location = New System.Drawing.Point(65, 10)
        Me.root_Type.Name = "root_Type"
        Me.root_Type.Size = New System.Drawing.Size(46, 13)
        Me.root_Type.TabIndex = 6
        Me.root_Type.Text = "outType"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Out name:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'root_Name
        '
        Me.root_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.root_Name.Location = New System.Drawing.Point(65, 30)
        Me.root_Name.Name = "root_Name"
        Me.root_Name.Size = New System.Drawing.Size(125, 13)
        Me.root_Name.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(9, 9)
        Me.Label1.TabIndex = 114
        Me.Label1.Text = "x"
        '
        'root_LocX
        '
        Me.root_LocX.a_Value = -0.001!
        Me.root_LocX.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.root_LocX.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.root_LocX.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.root_LocX.Location = New System.Drawing.Point(10, 20)
        Me.root_LocX.Name = "root_LocX"
        Me.root_LocX.Size = New System.Drawing.Size(75, 20)
        Me.root_LocX.TabIndex = 113
        '
        'root_LocY
        '
        Me.root_LocY.a_Value = 0.1!
        Me.root_LocY.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.root_LocY.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.root_LocY.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.root_LocY.Location = New System.Drawing.Point(95, 20)
        Me.root_LocY.Name = "root_LocY"
        Me.root_LocY.Size = New System.Drawing.Size(75, 20)
        Me.root_LocY.TabIndex = 111
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(95, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(9, 9)
        Me.Label5.TabIndex = 112
        Me.Label5.Text = "y"
        '
        'root_LocGBox
        '
        Me.root_LocGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.root_LocGBox.Controls.Add(Me.Label5)
        Me.root_LocGBox.Controls.Add(Me.root_LocY)
        Me.root_LocGBox.Controls.Add(Me.root_LocX)
        Me.root_LocGBox.Controls.Add(Me.Label1)
        Me.root_LocGBox.Location = New System.Drawing.Point(10, 230)
        Me.root_LocGBox.Name = "root_LocGBox"
        Me.root_LocGBox.Size = New System.Drawing.Size(180, 60)
        Me.root_LocGBox.TabIndex = 115
        Me.root_LocGBox.TabStop = False
        Me.root_LocGBox.Text = "Location"
        '
        'root_SizeGBox
        '
        Me.root_SizeGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.root_SizeGBox.Controls.Add(Me.lblHeight)
        Me.root_SizeGBox.Controls.Add(Me.root_Width)
        Me.root_SizeGBox.Controls.Add(Me.root_Height)
        Me.root_SizeGBox.Controls.Add(Me.lblWidth)
        Me.root_SizeGBox.Location = New System.Drawing.Point(10, 55)
        Me.root_SizeGBox.Name = "root_SizeGBox"
        Me.root_SizeGBox.Size = New System.Drawing.Size(180, 70)
        Me.root_SizeGBox.TabIndex = 116
        Me.root_SizeGBox.TabStop = False
        Me.root_SizeGBox.Text = "Size"
        '
        'root_MarginGBox
        '
        Me.root_MarginGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.root_MarginGBox.Controls.Add(Me.root_Margin)
        Me.root_MarginGBox.Location = New System.Drawing.Point(10, 120)
        Me.root_MarginGBox.Name = "root_MarginGBox"
        Me.root_MarginGBox.Size = New System.Drawing.Size(180, 115)
        Me.root_MarginGBox.TabIndex = 117
        Me.root_MarginGBox.TabStop = False
        Me.root_MarginGBox.Text = "Margin"
        '
        'root_MiscGBox
        '
        Me.root_MiscGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.root_MiscGBox.Controls.Add(Me.root_RotateFlip)
        Me.root_MiscGBox.Controls.Add(Me.Label8)
        Me.root_MiscGBox.Controls.Add(Me.Label7)
        Me.root_MiscGBox.Controls.Add(Me.Label6)
        Me.root_MiscGBox.Controls.Add(Me.root_RenderUnit)
        Me.root_MiscGBox.Controls.Add(Me.Label3)
        Me.root_MiscGBox.Controls.Add(Me.root_BkgColor)
        Me.root_MiscGBox.Controls.Add(Me.root_RenderScaling)
        Me.root_MiscGBox.Location = New System.Drawing.Point(10, 295)
        Me.root_MiscGBox.Name = "root_MiscGBox"
        Me.root_MiscGBox.Size = New System.Drawing.Size(180, 146)
        Me.root_MiscGBox.TabIndex = 118
        Me.root_MiscGBox.TabStop = False
        Me.root_MiscGBox.Text = "Misc"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(101, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "render scaling"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(101, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 15)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "render unit"
        '
        'root_RenderUnit
        '
        Me.root_RenderUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.root_RenderUnit.Location = New System.Drawing.Point(7, 81)
        Me.root_RenderUnit.Name = "root_RenderUnit"
        Me.root_RenderUnit.Size = New System.Drawing.Size(88, 21)
        Me.root_RenderUnit.TabIndex = 6
        '
        'root_RenderScaling
        '
        Me.root_RenderScaling.a_Value = 0
        Me.root_RenderScaling.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.root_RenderScaling.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.root_RenderScaling.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.root_RenderScaling.Location = New System.Drawing.Point(23, 111)
        Me.root_RenderScaling.Name = "root_RenderScaling"
        Me.root_RenderScaling.Size = New System.Drawing.Size(72, 20)
        Me.root_RenderScaling.TabIndex = 107
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(101, 57)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 15)
        Me.Label8.TabIndex = 108
        Me.Label8.Text = "rotate/flip"
        '
        'root_RotateFlip
        '
        Me.root_RotateFlip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.root_RotateFlip.Location = New System.Drawing.Point(7, 51)
        Me.root_RotateFlip.Name = "root_RotateFlip"
        Me.root_RotateFlip.Size = New System.Drawing.Size(88, 21)
        Me.root_RotateFlip.TabIndex = 109
        '
        'cOut_Root
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Controls.Add(Me.root_MiscGBox)
        Me.Controls.Add(Me.root_LocGBox)
        Me.Controls.Add(Me.root_MarginGBox)
        Me.Controls.Add(Me.root_SizeGBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.root_Type)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.root_Name)
        Me.Name = "cOut_Root"
        Me.Size = New System.Drawing.Size(205, 471)
        Me.root_LocGBox.ResumeLayout(False)
        Me.root_LocGBox.PerformLayout()
        Me.root_SizeGBox.ResumeLayout(False)
        Me.root_SizeGBox.PerformLayout()
        Me.root_MarginGBox.ResumeLayout(False)
        Me.root_MiscGBox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
