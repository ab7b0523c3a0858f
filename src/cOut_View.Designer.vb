Partial Class cOut_View
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents view_type As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents view_leftRotateFlip As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents view_rightRotateFlip As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents view_crop As cMargin
    Friend WithEvents view_shiftX As belleroLib.cNumUpDown
    Friend WithEvents view_shiftY As belleroLib.cNumUpDown
    Friend WithEvents view_septum As belleroLib.cNumUpDown
    Friend WithEvents view_resolutionX As belleroLib.cNumUpDown
    Friend WithEvents view_resolutionY As belleroLib.cNumUpDown
    Friend WithEvents view_interpolation As System.Windows.Forms.ComboBox
    Friend WithEvents view_cropGBox As System.Windows.Forms.GroupBox
    Friend WithEvents view_shiftGBox As System.Windows.Forms.GroupBox
    Friend WithEvents view_septumGBox As System.Windows.Forms.GroupBox
    Friend WithEvents view_viewGBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents view_renderGBox As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.view_type = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.view_leftRotateFlip = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.view_rightRotateFlip = New System.Windows.Forms.ComboBox
        Me.view_cropGBox = New System.Windows.Forms.GroupBox
        Me.view_crop = New cMargin
        Me.view_shiftGBox = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.view_shiftX = New belleroLib.cNumUpDown
        Me.view_shiftY = New belleroLib.cNumUpDown
        Me.view_septumGBox = New System.Windows.Forms.GroupBox
        Me.view_septum = New belleroLib.cNumUpDown
        Me.view_viewGBox = New System.Windows.Forms.GroupBox
        Me.view_renderGBox = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.view_resolutionX = New belleroLib.cNumUpDown
        Me.view_resolutionY = New belleroLib.cNumUpDown
        Me.view_interpolation = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.view_cropGBox.SuspendLayout()
        Me.view_shiftGBox.SuspendLayout()
        Me.view_septumGBox.SuspendLayout()
        Me.view_viewGBox.SuspendLayout()
        Me.view_renderGBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'view_type
        '
        Me.view_type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.view_type.Location = New System.Drawing.Point(10, 20)
        Me.view_type.Name = "view_type"
        Me.view_type.Size = New System.Drawing.Size(110, 21)
        Me.view_type.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(125, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "view type"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(35, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "rotate/flip"
        '
        'view_leftRotateFlip
        '
        Me.view_leftRotateFlip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.view_leftRotateFlip.Location = New System.Drawing.Point(10, 64)
        Me.view_leftRotateFlip.Name = "view_leftRotateFlip"
        Me.view_leftRotateFlip.Size = New System.Drawing.Size(110, 21)
        Me.view_leftRotateFlip.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(125, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "right"
        '
        'view_rightRotateFlip
        '
        Me.view_rightRotateFlip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.view_rightRotateFlip.Location = New System.Drawing.Point(10, 86)
        Me.view_rightRotateFlip.Name = "view_rightRotateFlip"
        Me.view_rightRotateFlip.Size = New System.Drawing.Size(110, 21)
        Me.view_rightRotateFlip.TabIndex = 4
        '
        'view_cropGBox
        '
        Me.view_cropGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.view_cropGBox.Controls.Add(Me.view_crop)
        Me.view_cropGBox.Location = New System.Drawing.Point(5, 115)
        Me.view_cropGBox.Name = "view_cropGBox"
        Me.view_cropGBox.Size = New System.Drawing.Size(180, 120)
        Me.view_cropGBox.TabIndex = 8
        Me.view_cropGBox.TabStop = False
        Me.view_cropGBox.Text = "stereo crop"
        '
        'view_crop
        '
        Me.view_crop.Location = New System.Drawing.Point(5, 21)
        Me.view_crop.m_valBottom = 0
        Me.view_crop.m_valLeft = 0
        Me.view_crop.m_valRight = 0
        Me.view_crop.m_valTop = 0
        Me.view_crop.Name = "view_crop"
        Me.view_crop.Size = New System.Drawing.Size(160, 80)
        Me.view_crop.TabIndex = 6
        '
        'view_shiftGBox
        '
        Me.view_shiftGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.view_shiftGBox.Controls.Add(Me.Label9)
        Me.view_shiftGBox.Controls.Add(Me.Label10)
        Me.view_shiftGBox.Controls.Add(Me.view_shiftX)
        Me.view_shiftGBox.Controls.Add(Me.view_shiftY)
        Me.view_shiftGBox.Location = New System.Drawing.Point(5, 225)
        Me.view_shiftGBox.Name = "view_shiftGBox"
        Me.view_shiftGBox.Size = New System.Drawing.Size(180, 65)
        Me.view_shiftGBox.TabIndex = 9
        Me.view_shiftGBox.TabStop = False
        Me.view_shiftGBox.Text = "stereo shift"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(90, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(9, 9)
        Me.Label9.TabIndex = 112
        Me.Label9.Text = "y"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(5, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(9, 9)
        Me.Label10.TabIndex = 114
        Me.Label10.Text = "x"
        '
        'view_shiftX
        '
        Me.view_shiftX.a_Value = 0
        Me.view_shiftX.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.view_shiftX.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.view_shiftX.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.view_shiftX.Location = New System.Drawing.Point(5, 20)
        Me.view_shiftX.Name = "view_shiftX"
        Me.view_shiftX.Size = New System.Drawing.Size(75, 20)
        Me.view_shiftX.TabIndex = 113
        '
        'view_shiftY
        '
        Me.view_shiftY.a_Value = 0
        Me.view_shiftY.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.view_shiftY.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.view_shiftY.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.view_shiftY.Location = New System.Drawing.Point(90, 20)
        Me.view_shiftY.Name = "view_shiftY"
        Me.view_shiftY.Size = New System.Drawing.Size(75, 20)
        Me.view_shiftY.TabIndex = 111
        '
        'view_septumGBox
        '
        Me.view_septumGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.view_septumGBox.Controls.Add(Me.view_septum)
        Me.view_septumGBox.Location = New System.Drawing.Point(5, 285)
        Me.view_septumGBox.Name = "view_septumGBox"
        Me.view_septumGBox.Size = New System.Drawing.Size(180, 50)
        Me.view_septumGBox.TabIndex = 10
        Me.view_septumGBox.TabStop = False
        Me.view_septumGBox.Text = "stereo septum width"
        '
        'view_septum
        '
        Me.view_septum.a_Value = 0
        Me.view_septum.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.view_septum.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.view_septum.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.view_septum.Location = New System.Drawing.Point(5, 20)
        Me.view_septum.Name = "view_septum"
        Me.view_septum.Size = New System.Drawing.Size(75, 20)
        Me.view_septum.TabIndex = 116
        '
        'view_viewGBox
        '
        Me.view_viewGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.view_viewGBox.Controls.Add(Me.Label8)
        Me.view_viewGBox.Controls.Add(Me.Label2)
        Me.view_viewGBox.Controls.Add(Me.view_type)
        Me.view_viewGBox.Controls.Add(Me.view_rightRotateFlip)
        Me.view_viewGBox.Controls.Add(Me.Label3)
        Me.view_viewGBox.Controls.Add(Me.view_leftRotateFlip)
        Me.view_viewGBox.Controls.Add(Me.Label1)
        Me.view_viewGBox.Location = New System.Drawing.Point(5, 5)
        Me.view_viewGBox.Name = "view_viewGBox"
        Me.view_viewGBox.Size = New System.Drawing.Size(180, 118)
        Me.view_viewGBox.TabIndex = 11
        Me.view_viewGBox.TabStop = False
        Me.view_viewGBox.Text = "stereo view"
        '
        'view_renderGBox
        '
        Me.view_renderGBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.view_renderGBox.Controls.Add(Me.Label7)
        Me.view_renderGBox.Controls.Add(Me.Label5)
        Me.view_renderGBox.Controls.Add(Me.Label4)
        Me.view_renderGBox.Controls.Add(Me.view_resolutionX)
        Me.view_renderGBox.Controls.Add(Me.view_resolutionY)
        Me.view_renderGBox.Controls.Add(Me.view_interpolation)
        Me.view_renderGBox.Controls.Add(Me.Label6)
        Me.view_renderGBox.Location = New System.Drawing.Point(10, 345)
        Me.view_renderGBox.Name = "view_renderGBox"
        Me.view_renderGBox.Size = New System.Drawing.Size(175, 95)
        Me.view_renderGBox.TabIndex = 12
        Me.view_renderGBox.TabStop = False
        Me.view_renderGBox.Text = "render"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(100, 35)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 117
        Me.Label7.Text = "resolution"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(84, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(9, 9)
        Me.Label5.TabIndex = 116
        Me.Label5.Text = "y"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(84, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(9, 9)
        Me.Label4.TabIndex = 115
        Me.Label4.Text = "x"
        '
        'view_resolutionX
        '
        Me.view_resolutionX.a_Value = 0
        Me.view_resolutionX.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.view_resolutionX.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.view_resolutionX.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.view_resolutionX.Location = New System.Drawing.Point(10, 20)
        Me.view_resolutionX.Name = "view_resolutionX"
        Me.view_resolutionX.Size = New System.Drawing.Size(75, 20)
        Me.view_resolutionX.TabIndex = 113
        '
        'view_resolutionY
        '
        Me.view_resolutionY.a_Value = 0
        Me.view_resolutionY.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.view_resolutionY.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.view_resolutionY.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.view_resolutionY.Location = New System.Drawing.Point(10, 40)
        Me.view_resolutionY.Name = "view_resolutionY"
        Me.view_resolutionY.Size = New System.Drawing.Size(75, 20)
        Me.view_resolutionY.TabIndex = 111
        '
        'view_interpolation
        '
        Me.view_interpolation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.view_interpolation.Location = New System.Drawing.Point(10, 65)
        Me.view_interpolation.Name = "view_interpolation"
        Me.view_interpolation.Size = New System.Drawing.Size(85, 21)
        Me.view_interpolation.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(100, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "interpolation"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(125, 67)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 15)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "left"
        '
        'cOut_View
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Controls.Add(Me.view_renderGBox)
        Me.Controls.Add(Me.view_septumGBox)
        Me.Controls.Add(Me.view_shiftGBox)
        Me.Controls.Add(Me.view_cropGBox)
        Me.Controls.Add(Me.view_viewGBox)
        Me.Name = "cOut_View"
        Me.Size = New System.Drawing.Size(190, 445)
        Me.view_cropGBox.ResumeLayout(False)
        Me.view_shiftGBox.ResumeLayout(False)
        Me.view_shiftGBox.PerformLayout()
        Me.view_septumGBox.ResumeLayout(False)
        Me.view_viewGBox.ResumeLayout(False)
        Me.view_renderGBox.ResumeLayout(False)
        Me.view_renderGBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
