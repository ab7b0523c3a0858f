Partial Class cOverlay_Root
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected WithEvents oNameTB As System.Windows.Forms.TextBox
    Protected WithEvents oVisibleCK As System.Windows.Forms.CheckBox
    Protected WithEvents oType As System.Windows.Forms.Label
    Protected WithEvents oForeColorBtn As System.Windows.Forms.Button
    Protected WithEvents oBackColorBtn As System.Windows.Forms.Button
    Protected WithEvents lbl1 As System.Windows.Forms.Label
    Protected WithEvents lbl2 As System.Windows.Forms.Label
    Protected WithEvents lbl3 As System.Windows.Forms.Label
    Protected WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents spacialBtn As System.Windows.Forms.Button
    Friend WithEvents spacialPan As System.Windows.Forms.Panel
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents oShiftZ_right As System.Windows.Forms.Button
    Friend WithEvents oShiftZ_left As System.Windows.Forms.Button
    Friend WithEvents oShiftXY As cShift
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cOverlay_Root))
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.oNameTB = New System.Windows.Forms.TextBox
        Me.oVisibleCK = New System.Windows.Forms.CheckBox
        Me.oForeColorBtn = New System.Windows.Forms.Button
        Me.lbl3 = New System.Windows.Forms.Label
        Me.oType = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.oBackColorBtn = New System.Windows.Forms.Button
        Me.spacialBtn = New System.Windows.Forms.Button
        Me.oShiftZ_right = New System.Windows.Forms.Button
        Me.oShiftZ_left = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.oShiftXY = New cShift
        Me.spacialPan = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.spacialPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(10, 5)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(75, 15)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Overlay type:"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(5, 25)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(80, 15)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Overlay name:"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'oNameTB
        '
        Me.oNameTB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.oNameTB.Location = New System.Drawing.Point(90, 25)
        Me.oNameTB.Name = "oNameTB"
        Me.oNameTB.Size = New System.Drawing.Size(110, 13)
        Me.oNameTB.TabIndex = 2
        Me.oNameTB.Text = ""
        '
        'oVisibleCK
        '
        Me.oVisibleCK.Location = New System.Drawing.Point(215, 25)
        Me.oVisibleCK.Name = "oVisibleCK"
        Me.oVisibleCK.Size = New System.Drawing.Size(55, 15)
        Me.oVisibleCK.TabIndex = 3
        Me.oVisibleCK.Text = "visible"
        '
        'oForeColorBtn
        '
        Me.oForeColorBtn.Location = New System.Drawing.Point(215, 45)
        Me.oForeColorBtn.Name = "oForeColorBtn"
        Me.oForeColorBtn.Size = New System.Drawing.Size(15, 10)
        Me.oForeColorBtn.TabIndex = 4
        '
        'lbl3
        '
        Me.lbl3.Location = New System.Drawing.Point(235, 45)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(55, 15)
        Me.lbl3.TabIndex = 5
        Me.lbl3.Text = "foreColor"
        '
        'oType
        '
        Me.oType.AutoSize = True
        Me.oType.Location = New System.Drawing.Point(90, 5)
        Me.oType.Name = "oType"
        Me.oType.Size = New System.Drawing.Size(66, 16)
        Me.oType.TabIndex = 6
        Me.oType.Text = "overlayType"
        '
        'lbl4
        '
        Me.lbl4.Location = New System.Drawing.Point(235, 60)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(55, 15)
        Me.lbl4.TabIndex = 10
        Me.lbl4.Text = "backColor"
        '
        'oBackColorBtn
        '
        Me.oBackColorBtn.Location = New System.Drawing.Point(215, 65)
        Me.oBackColorBtn.Name = "oBackColorBtn"
        Me.oBackColorBtn.Size = New System.Drawing.Size(15, 10)
        Me.oBackColorBtn.TabIndex = 9
        '
        'spacialBtn
        '
        Me.spacialBtn.Location = New System.Drawing.Point(20, 25)
        Me.spacialBtn.Name = "spacialBtn"
        Me.spacialBtn.Size = New System.Drawing.Size(25, 20)
        Me.spacialBtn.TabIndex = 145
        Me.spacialBtn.Text = "s..."
        '
        'oShiftZ_right
        '
        Me.oShiftZ_right.BackColor = System.Drawing.SystemColors.ControlLight
        Me.oShiftZ_right.Image = CType(resources.GetObject("oShiftZ_right.Image"), System.Drawing.Image)
        Me.oShiftZ_right.Location = New System.Drawing.Point(155, 20)
        Me.oShiftZ_right.Name = "oShiftZ_right"
        Me.oShiftZ_right.Size = New System.Drawing.Size(15, 10)
        Me.oShiftZ_right.TabIndex = 144
        '
        'oShiftZ_left
        '
        Me.oShiftZ_left.BackColor = System.Drawing.SystemColors.ControlLight
        Me.oShiftZ_left.Image = CType(resources.GetObject("oShiftZ_left.Image"), System.Drawing.Image)
        Me.oShiftZ_left.Location = New System.Drawing.Point(135, 20)
        Me.oShiftZ_left.Name = "oShiftZ_left"
        Me.oShiftZ_left.Size = New System.Drawing.Size(15, 10)
        Me.oShiftZ_left.TabIndex = 143
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(135, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(30, 10)
        Me.Label21.TabIndex = 142
        Me.Label21.Text = "z-shift"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(55, 5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(30, 10)
        Me.Label22.TabIndex = 141
        Me.Label22.Text = "xy-shift"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'oShiftXY
        '
        Me.oShiftXY.btnColor = System.Drawing.SystemColors.ControlLight
        Me.oShiftXY.Location = New System.Drawing.Point(80, 5)
        Me.oShiftXY.Name = "oShiftXY"
        Me.oShiftXY.Size = New System.Drawing.Size(45, 45)
        Me.oShiftXY.TabIndex = 140
        '
        'spacialPan
        '
        Me.spacialPan.Controls.Add(Me.oShiftZ_left)
        Me.spacialPan.Controls.Add(Me.Label22)
        Me.spacialPan.Controls.Add(Me.oShiftZ_right)
        Me.spacialPan.Controls.Add(Me.Label21)
        Me.spacialPan.Controls.Add(Me.oShiftXY)
        Me.spacialPan.Controls.Add(Me.spacialBtn)
        Me.spacialPan.Controls.Add(Me.Label1)
        Me.spacialPan.Location = New System.Drawing.Point(25, 45)
        Me.spacialPan.Name = "spacialPan"
        Me.spacialPan.Size = New System.Drawing.Size(180, 55)
        Me.spacialPan.TabIndex = 145
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Spacial"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cOverlay_Root
        '
        Me.Controls.Add(Me.spacialPan)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.oBackColorBtn)
        Me.Controls.Add(Me.oType)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.oForeColorBtn)
        Me.Controls.Add(Me.oVisibleCK)
        Me.Controls.Add(Me.oNameTB)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Name = "cOverlay_Root"
        Me.Size = New System.Drawing.Size(295, 255)
        Me.spacialPan.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
