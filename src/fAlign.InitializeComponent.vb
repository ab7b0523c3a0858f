Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports System.Management

Partial Public Class fAlign
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnDone = New System.Windows.Forms.Button
        Me.main_gb = New System.Windows.Forms.GroupBox
        Me.main_ShowCB = New System.Windows.Forms.CheckBox
        Me.main_TabControl = New System.Windows.Forms.TabControl
        Me.main_spacial = New System.Windows.Forms.TabPage
        Me.main_Adjust_ScaleY_XFine = New System.Windows.Forms.NumericUpDown
        Me.main_Adjust_ScaleX_XFine = New System.Windows.Forms.NumericUpDown
        Me.main_Adjust_OffsetY = New System.Windows.Forms.NumericUpDown
        Me.main_Adjust_OffsetY_Fine = New System.Windows.Forms.NumericUpDown
        Me.main_Adjust_OffsetX = New System.Windows.Forms.NumericUpDown
        Me.main_Adjust_OffsetX_Fine = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.main_Adjust_ScaleY = New System.Windows.Forms.NumericUpDown
        Me.main_Adjust_ScaleY_Fine = New System.Windows.Forms.NumericUpDown
        Me.main_Adjust_ScaleX = New System.Windows.Forms.NumericUpDown
        Me.main_Adjust_ScaleX_Fine = New System.Windows.Forms.NumericUpDown
        Me.main_color = New System.Windows.Forms.TabPage
        Me.Label14 = New System.Windows.Forms.Label
        Me.main_view = New System.Windows.Forms.TabPage
        Me.main_view_lblBar = New System.Windows.Forms.Label
        Me.main_view_anaglyph = New System.Windows.Forms.RadioButton
        Me.main_view_left = New System.Windows.Forms.RadioButton
        Me.main_view_right = New System.Windows.Forms.RadioButton
        Me.main_view_parallel = New System.Windows.Forms.RadioButton
        Me.main_view_anaSelect = New System.Windows.Forms.ComboBox
        Me.main_view_mirror = New System.Windows.Forms.CheckBox
        Me.main_view_crosseye = New System.Windows.Forms.RadioButton
        Me.main_Show = New System.Windows.Forms.GroupBox
        Me.main_Show_White = New System.Windows.Forms.RadioButton
        Me.main_Show_Black = New System.Windows.Forms.RadioButton
        Me.main_Show_View = New System.Windows.Forms.RadioButton
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnReset = New System.Windows.Forms.Button
        Me.mon2_gb = New System.Windows.Forms.GroupBox
        Me.mon2_TabControl = New System.Windows.Forms.TabControl
        Me.mon2_spacial = New System.Windows.Forms.TabPage
        Me.mon2_Adjust_ScaleY_XFine = New System.Windows.Forms.NumericUpDown
        Me.mon2_Adjust_ScaleX_XFine = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.mon2_Adjust_ScaleY = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.mon2_Adjust_ScaleY_Fine = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.mon2_Adjust_ScaleX = New System.Windows.Forms.NumericUpDown
        Me.mon2_Adjust_ScaleX_Fine = New System.Windows.Forms.NumericUpDown
        Me.mon2_Adjust_OffsetY = New System.Windows.Forms.NumericUpDown
        Me.mon2_Adjust_OffsetY_Fine = New System.Windows.Forms.NumericUpDown
        Me.mon2_Adjust_OffsetX = New System.Windows.Forms.NumericUpDown
        Me.mon2_Adjust_OffsetX_Fine = New System.Windows.Forms.NumericUpDown
        Me.mon2_color = New System.Windows.Forms.TabPage
        Me.Label15 = New System.Windows.Forms.Label
        Me.mon2_view = New System.Windows.Forms.TabPage
        Me.mon2_Show = New System.Windows.Forms.GroupBox
        Me.mon2_Show_White = New System.Windows.Forms.RadioButton
        Me.mon2_Show_Black = New System.Windows.Forms.RadioButton
        Me.mon2_Show_View = New System.Windows.Forms.RadioButton
        Me.mon3_gb = New System.Windows.Forms.GroupBox
        Me.mon3_TabControl = New System.Windows.Forms.TabControl
        Me.mon3_spacial = New System.Windows.Forms.TabPage
        Me.mon3_Adjust_ScaleY_XFine = New System.Windows.Forms.NumericUpDown
        Me.mon3_Adjust_ScaleX_XFine = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.mon3_Adjust_ScaleY = New System.Windows.Forms.NumericUpDown
        Me.mon3_Adjust_ScaleY_Fine = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.mon3_Adjust_ScaleX = New System.Windows.Forms.NumericUpDown
        Me.mon3_Adjust_ScaleX_Fine = New System.Windows.Forms.NumericUpDown
        Me.mon3_Adjust_OffsetY = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.mon3_Adjust_OffsetY_Fine = New System.Windows.Forms.NumericUpDown
        Me.mon3_Adjust_OffsetX = New System.Windows.Forms.NumericUpDown
        Me.mon3_Adjust_OffsetX_Fine = New System.Windows.Forms.NumericUpDown
        Me.mon3_color = New System.Windows.Forms.TabPage
        Me.Label13 = New System.Windows.Forms.Label
        Me.mon3_view = New System.Windows.Forms.TabPage
        Me.mon3_Show = New System.Windows.Forms.GroupBox
        Me.mon3_Show_White = New System.Windows.Forms.RadioButton
        Me.mon3_Show_Black = New System.Windows.Forms.RadioButton
        Me.mon3_Show_View = New System.Windows.Forms.RadioButton
        Me.btnSave = New System.Windows.Forms.Button
        Me.rbSlideView = New System.Windows.Forms.RadioButton
        Me.rbAlignView = New System.Windows.Forms.RadioButton
        Me.rbTwinView = New System.Windows.Forms.RadioButton
        Me.mon2_view_crosseye = New System.Windows.Forms.RadioButton
        Me.mon2_view_mirror = New System.Windows.Forms.CheckBox
        Me.mon2_view_anaselect = New System.Windows.Forms.ComboBox
        Me.mon2_view_parallel = New System.Windows.Forms.RadioButton
        Me.mon2_view_right = New System.Windows.Forms.RadioButton
        Me.mon2_view_left = New System.Windows.Forms.RadioButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.mon3_view_parallel = New System.Windows.Forms.RadioButton
        Me.mon3_view_right = New System.Windows.Forms.RadioButton
        Me.mon3_view_anaselect = New System.Windows.Forms.ComboBox
        Me.mon3_view_left = New System.Windows.Forms.RadioButton
        Me.mon3_view_mirror = New System.Windows.Forms.CheckBox
        Me.mon3_view_crosseye = New System.Windows.Forms.RadioButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.mon2_view_anaglyph = New System.Windows.Forms.RadioButton
        Me.mon3_view_anaglyph = New System.Windows.Forms.RadioButton
        Me.main_gb.SuspendLayout()
        Me.main_TabControl.SuspendLayout()
        Me.main_spacial.SuspendLayout()
        CType(Me.main_Adjust_ScaleY_XFine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_ScaleX_XFine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_OffsetY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_OffsetY_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_OffsetX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_OffsetX_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_ScaleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_ScaleY_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_ScaleX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.main_Adjust_ScaleX_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.main_color.SuspendLayout()
        Me.main_view.SuspendLayout()
        Me.main_Show.SuspendLayout()
        Me.mon2_gb.SuspendLayout()
        Me.mon2_TabControl.SuspendLayout()
        Me.mon2_spacial.SuspendLayout()
        CType(Me.mon2_Adjust_ScaleY_XFine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_ScaleX_XFine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_ScaleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_ScaleY_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_ScaleX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_ScaleX_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_OffsetY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_OffsetY_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_OffsetX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon2_Adjust_OffsetX_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mon2_color.SuspendLayout()
        Me.mon2_view.SuspendLayout()
        Me.mon2_Show.SuspendLayout()
        Me.mon3_gb.SuspendLayout()
        Me.mon3_TabControl.SuspendLayout()
        Me.mon3_spacial.SuspendLayout()
        CType(Me.mon3_Adjust_ScaleY_XFine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_ScaleX_XFine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_ScaleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_ScaleY_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_ScaleX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_ScaleX_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_OffsetY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_OffsetY_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_OffsetX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mon3_Adjust_OffsetX_Fine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mon3_color.SuspendLayout()
        Me.mon3_view.SuspendLayout()
        Me.mon3_Show.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDone
        '
        Me.btnDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDone.BackColor = System.Drawing.SystemColors.Control
        Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnDone.Location = New System.Drawing.Point(430, 370)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(75, 20)
        Me.btnDone.TabIndex = 0
        Me.btnDone.Text = "Done"
        Me.btnDone.UseVisualStyleBackColor = False
        '
        'main_gb
        '
        Me.main_gb.BackColor = System.Drawing.SystemColors.Control
        Me.main_gb.Controls.Add(Me.main_ShowCB)
        Me.main_gb.Controls.Add(Me.main_TabControl)
        Me.main_gb.Controls.Add(Me.main_Show)
        Me.main_gb.Location = New System.Drawing.Point(5, 55)
        Me.main_gb.Name = "main_gb"
        Me.main_gb.Size = New System.Drawing.Size(166, 300)
        Me.main_gb.TabIndex = 1
        Me.main_gb.TabStop = False
        Me.main_gb.Text = "Main Monitor"
        '
        'main_ShowCB
        '
        Me.main_ShowCB.Location = New System.Drawing.Point(5, 20)
        Me.main_ShowCB.Name = "main_ShowCB"
        Me.main_ShowCB.Size = New System.Drawing.Size(15, 15)
        Me.main_ShowCB.TabIndex = 11
        '
        'main_TabControl
        '
        Me.main_TabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.main_TabControl.Controls.Add(Me.main_spacial)
        Me.main_TabControl.Controls.Add(Me.main_color)
        Me.main_TabControl.Controls.Add(Me.main_view)
        Me.main_TabControl.ItemSize = New System.Drawing.Size(45, 17)
        Me.main_TabControl.Location = New System.Drawing.Point(3, 120)
        Me.main_TabControl.Name = "main_TabControl"
        Me.main_TabControl.SelectedIndex = 0
        Me.main_TabControl.Size = New System.Drawing.Size(160, 175)
        Me.main_TabControl.TabIndex = 2
        '
        'main_spacial
        '
        Me.main_spacial.Controls.Add(Me.main_Adjust_ScaleY_XFine)
        Me.main_spacial.Controls.Add(Me.main_Adjust_ScaleX_XFine)
        Me.main_spacial.Controls.Add(Me.main_Adjust_OffsetY)
        Me.main_spacial.Controls.Add(Me.main_Adjust_OffsetY_Fine)
        Me.main_spacial.Controls.Add(Me.main_Adjust_OffsetX)
        Me.main_spacial.Controls.Add(Me.main_Adjust_OffsetX_Fine)
        Me.main_spacial.Controls.Add(Me.Label1)
        Me.main_spacial.Controls.Add(Me.Label2)
        Me.main_spacial.Controls.Add(Me.Label11)
        Me.main_spacial.Controls.Add(Me.Label12)
        Me.main_spacial.Controls.Add(Me.main_Adjust_ScaleY)
        Me.main_spacial.Controls.Add(Me.main_Adjust_ScaleY_Fine)
        Me.main_spacial.Controls.Add(Me.main_Adjust_ScaleX)
        Me.main_spacial.Controls.Add(Me.main_Adjust_ScaleX_Fine)
        Me.main_spacial.Location = New System.Drawing.Point(4, 21)
        Me.main_spacial.Name = "main_spacial"
        Me.main_spacial.Size = New System.Drawing.Size(152, 150)
        Me.main_spacial.TabIndex = 0
        Me.main_spacial.Text = "spacial"
        Me.main_spacial.UseVisualStyleBackColor = True
        '
        'main_Adjust_ScaleY_XFine
        '
        Me.main_Adjust_ScaleY_XFine.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.main_Adjust_ScaleY_XFine.Location = New System.Drawing.Point(125, 90)
        Me.main_Adjust_ScaleY_XFine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.main_Adjust_ScaleY_XFine.Name = "main_Adjust_ScaleY_XFine"
        Me.main_Adjust_ScaleY_XFine.Size = New System.Drawing.Size(15, 20)
        Me.main_Adjust_ScaleY_XFine.TabIndex = 70
        Me.main_Adjust_ScaleY_XFine.TabStop = False
        Me.main_Adjust_ScaleY_XFine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'main_Adjust_ScaleX_XFine
        '
        Me.main_Adjust_ScaleX_XFine.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.main_Adjust_ScaleX_XFine.Location = New System.Drawing.Point(125, 70)
        Me.main_Adjust_ScaleX_XFine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.main_Adjust_ScaleX_XFine.Name = "main_Adjust_ScaleX_XFine"
        Me.main_Adjust_ScaleX_XFine.Size = New System.Drawing.Size(15, 20)
        Me.main_Adjust_ScaleX_XFine.TabIndex = 69
        Me.main_Adjust_ScaleX_XFine.TabStop = False
        Me.main_Adjust_ScaleX_XFine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'main_Adjust_OffsetY
        '
        Me.main_Adjust_OffsetY.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.main_Adjust_OffsetY.Location = New System.Drawing.Point(55, 35)
        Me.main_Adjust_OffsetY.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.main_Adjust_OffsetY.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.main_Adjust_OffsetY.Name = "main_Adjust_OffsetY"
        Me.main_Adjust_OffsetY.Size = New System.Drawing.Size(50, 20)
        Me.main_Adjust_OffsetY.TabIndex = 64
        '
        'main_Adjust_OffsetY_Fine
        '
        Me.main_Adjust_OffsetY_Fine.Location = New System.Drawing.Point(105, 35)
        Me.main_Adjust_OffsetY_Fine.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.main_Adjust_OffsetY_Fine.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.main_Adjust_OffsetY_Fine.Name = "main_Adjust_OffsetY_Fine"
        Me.main_Adjust_OffsetY_Fine.Size = New System.Drawing.Size(15, 20)
        Me.main_Adjust_OffsetY_Fine.TabIndex = 63
        Me.main_Adjust_OffsetY_Fine.TabStop = False
        '
        'main_Adjust_OffsetX
        '
        Me.main_Adjust_OffsetX.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.main_Adjust_OffsetX.Location = New System.Drawing.Point(55, 15)
        Me.main_Adjust_OffsetX.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.main_Adjust_OffsetX.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.main_Adjust_OffsetX.Name = "main_Adjust_OffsetX"
        Me.main_Adjust_OffsetX.Size = New System.Drawing.Size(50, 20)
        Me.main_Adjust_OffsetX.TabIndex = 62
        '
        'main_Adjust_OffsetX_Fine
        '
        Me.main_Adjust_OffsetX_Fine.Location = New System.Drawing.Point(105, 15)
        Me.main_Adjust_OffsetX_Fine.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.main_Adjust_OffsetX_Fine.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.main_Adjust_OffsetX_Fine.Name = "main_Adjust_OffsetX_Fine"
        Me.main_Adjust_OffsetX_Fine.Size = New System.Drawing.Size(15, 20)
        Me.main_Adjust_OffsetX_Fine.TabIndex = 61
        Me.main_Adjust_OffsetX_Fine.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Scale x"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Scale y"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "Offset x"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 35)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 54
        Me.Label12.Text = "Offset y"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'main_Adjust_ScaleY
        '
        Me.main_Adjust_ScaleY.DecimalPlaces = 3
        Me.main_Adjust_ScaleY.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.main_Adjust_ScaleY.Location = New System.Drawing.Point(55, 90)
        Me.main_Adjust_ScaleY.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.main_Adjust_ScaleY.Name = "main_Adjust_ScaleY"
        Me.main_Adjust_ScaleY.Size = New System.Drawing.Size(52, 20)
        Me.main_Adjust_ScaleY.TabIndex = 68
        Me.main_Adjust_ScaleY.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'main_Adjust_ScaleY_Fine
        '
        Me.main_Adjust_ScaleY_Fine.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.main_Adjust_ScaleY_Fine.Location = New System.Drawing.Point(109, 90)
        Me.main_Adjust_ScaleY_Fine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.main_Adjust_ScaleY_Fine.Name = "main_Adjust_ScaleY_Fine"
        Me.main_Adjust_ScaleY_Fine.Size = New System.Drawing.Size(15, 20)
        Me.main_Adjust_ScaleY_Fine.TabIndex = 67
        Me.main_Adjust_ScaleY_Fine.TabStop = False
        Me.main_Adjust_ScaleY_Fine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'main_Adjust_ScaleX
        '
        Me.main_Adjust_ScaleX.DecimalPlaces = 3
        Me.main_Adjust_ScaleX.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.main_Adjust_ScaleX.Location = New System.Drawing.Point(55, 70)
        Me.main_Adjust_ScaleX.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.main_Adjust_ScaleX.Name = "main_Adjust_ScaleX"
        Me.main_Adjust_ScaleX.Size = New System.Drawing.Size(52, 20)
        Me.main_Adjust_ScaleX.TabIndex = 66
        Me.main_Adjust_ScaleX.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'main_Adjust_ScaleX_Fine
        '
        Me.main_Adjust_ScaleX_Fine.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.main_Adjust_ScaleX_Fine.Location = New System.Drawing.Point(109, 70)
        Me.main_Adjust_ScaleX_Fine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.main_Adjust_ScaleX_Fine.Name = "main_Adjust_ScaleX_Fine"
        Me.main_Adjust_ScaleX_Fine.Size = New System.Drawing.Size(15, 20)
        Me.main_Adjust_ScaleX_Fine.TabIndex = 65
        Me.main_Adjust_ScaleX_Fine.TabStop = False
        Me.main_Adjust_ScaleX_Fine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'main_color
        '
        Me.main_color.Controls.Add(Me.Label14)
        Me.main_color.Location = New System.Drawing.Point(4, 21)
        Me.main_color.Name = "main_color"
        Me.main_color.Size = New System.Drawing.Size(152, 150)
        Me.main_color.TabIndex = 1
        Me.main_color.Text = "color"
        Me.main_color.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Enabled = False
        Me.Label14.Location = New System.Drawing.Point(30, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 45)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "color adjust still to be implemented"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'main_view
        '
        Me.main_view.BackColor = System.Drawing.SystemColors.Control
        Me.main_view.Controls.Add(Me.main_view_lblBar)
        Me.main_view.Controls.Add(Me.main_view_anaglyph)
        Me.main_view.Controls.Add(Me.main_view_left)
        Me.main_view.Controls.Add(Me.main_view_right)
        Me.main_view.Controls.Add(Me.main_view_parallel)
        Me.main_view.Controls.Add(Me.main_view_anaSelect)
        Me.main_view.Controls.Add(Me.main_view_mirror)
        Me.main_view.Controls.Add(Me.main_view_crosseye)
        Me.main_view.Location = New System.Drawing.Point(4, 21)
        Me.main_view.Name = "main_view"
        Me.main_view.Size = New System.Drawing.Size(152, 150)
        Me.main_view.TabIndex = 2
        Me.main_view.Text = "view"
        '
        'main_view_lblBar
        '
        Me.main_view_lblBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.main_view_lblBar.Location = New System.Drawing.Point(64, 59)
        Me.main_view_lblBar.Name = "main_view_lblBar"
        Me.main_view_lblBar.Size = New System.Drawing.Size(1, 25)
        Me.main_view_lblBar.TabIndex = 8
        '
        'main_view_anaglyph
        '
        Me.main_view_anaglyph.AutoSize = True
        Me.main_view_anaglyph.Location = New System.Drawing.Point(14, 96)
        Me.main_view_anaglyph.Name = "main_view_anaglyph"
        Me.main_view_anaglyph.Size = New System.Drawing.Size(14, 13)
        Me.main_view_anaglyph.TabIndex = 7
        Me.main_view_anaglyph.TabStop = True
        Me.main_view_anaglyph.UseVisualStyleBackColor = True
        '
        'main_view_left
        '
        Me.main_view_left.AutoSize = True
        Me.main_view_left.Location = New System.Drawing.Point(14, 72)
        Me.main_view_left.Name = "main_view_left"
        Me.main_view_left.Size = New System.Drawing.Size(39, 17)
        Me.main_view_left.TabIndex = 6
        Me.main_view_left.TabStop = True
        Me.main_view_left.Text = "left"
        Me.main_view_left.UseVisualStyleBackColor = True
        '
        'main_view_right
        '
        Me.main_view_right.AutoSize = True
        Me.main_view_right.Location = New System.Drawing.Point(14, 55)
        Me.main_view_right.Name = "main_view_right"
        Me.main_view_right.Size = New System.Drawing.Size(45, 17)
        Me.main_view_right.TabIndex = 5
        Me.main_view_right.TabStop = True
        Me.main_view_right.Text = "right"
        Me.main_view_right.UseVisualStyleBackColor = True
        '
        'main_view_parallel
        '
        Me.main_view_parallel.AutoSize = True
        Me.main_view_parallel.Location = New System.Drawing.Point(14, 31)
        Me.main_view_parallel.Name = "main_view_parallel"
        Me.main_view_parallel.Size = New System.Drawing.Size(58, 17)
        Me.main_view_parallel.TabIndex = 4
        Me.main_view_parallel.Text = "parallel"
        Me.main_view_parallel.UseVisualStyleBackColor = True
        '
        'main_view_anaSelect
        '
        Me.main_view_anaSelect.BackColor = System.Drawing.SystemColors.Control
        Me.main_view_anaSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.main_view_anaSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.main_view_anaSelect.FormattingEnabled = True
        Me.main_view_anaSelect.Location = New System.Drawing.Point(30, 92)
        Me.main_view_anaSelect.Name = "main_view_anaSelect"
        Me.main_view_anaSelect.Size = New System.Drawing.Size(119, 21)
        Me.main_view_anaSelect.TabIndex = 3
        '
        'main_view_mirror
        '
        Me.main_view_mirror.AutoSize = True
        Me.main_view_mirror.Location = New System.Drawing.Point(63, 65)
        Me.main_view_mirror.Name = "main_view_mirror"
        Me.main_view_mirror.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.main_view_mirror.Size = New System.Drawing.Size(51, 17)
        Me.main_view_mirror.TabIndex = 1
        Me.main_view_mirror.Text = "mirror"
        Me.main_view_mirror.UseVisualStyleBackColor = True
        '
        'main_view_crosseye
        '
        Me.main_view_crosseye.AutoSize = True
        Me.main_view_crosseye.Checked = True
        Me.main_view_crosseye.Location = New System.Drawing.Point(14, 15)
        Me.main_view_crosseye.Name = "main_view_crosseye"
        Me.main_view_crosseye.Size = New System.Drawing.Size(67, 17)
        Me.main_view_crosseye.TabIndex = 0
        Me.main_view_crosseye.TabStop = True
        Me.main_view_crosseye.Text = "crosseye"
        Me.main_view_crosseye.UseVisualStyleBackColor = True
        '
        'main_Show
        '
        Me.main_Show.Controls.Add(Me.main_Show_White)
        Me.main_Show.Controls.Add(Me.main_Show_Black)
        Me.main_Show.Controls.Add(Me.main_Show_View)
        Me.main_Show.Location = New System.Drawing.Point(8, 20)
        Me.main_Show.Name = "main_Show"
        Me.main_Show.Size = New System.Drawing.Size(130, 85)
        Me.main_Show.TabIndex = 0
        Me.main_Show.TabStop = False
        Me.main_Show.Text = " show"
        '
        'main_Show_White
        '
        Me.main_Show_White.Location = New System.Drawing.Point(12, 60)
        Me.main_Show_White.Name = "main_Show_White"
        Me.main_Show_White.Size = New System.Drawing.Size(90, 15)
        Me.main_Show_White.TabIndex = 2
        Me.main_Show_White.Text = "blank white"
        '
        'main_Show_Black
        '
        Me.main_Show_Black.Location = New System.Drawing.Point(12, 40)
        Me.main_Show_Black.Name = "main_Show_Black"
        Me.main_Show_Black.Size = New System.Drawing.Size(90, 15)
        Me.main_Show_Black.TabIndex = 1
        Me.main_Show_Black.Text = "blank black"
        '
        'main_Show_View
        '
        Me.main_Show_View.Checked = True
        Me.main_Show_View.Location = New System.Drawing.Point(12, 20)
        Me.main_Show_View.Name = "main_Show_View"
        Me.main_Show_View.Size = New System.Drawing.Size(90, 15)
        Me.main_Show_View.TabIndex = 0
        Me.main_Show_View.TabStop = True
        Me.main_Show_View.Tag = ""
        Me.main_Show_View.Text = "view"
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(519, 20)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "---------- SlideShow Monitor Adjust ----------"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReset.BackColor = System.Drawing.SystemColors.Control
        Me.btnReset.Location = New System.Drawing.Point(8, 370)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 20)
        Me.btnReset.TabIndex = 5
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'mon2_gb
        '
        Me.mon2_gb.BackColor = System.Drawing.SystemColors.Control
        Me.mon2_gb.Controls.Add(Me.mon2_TabControl)
        Me.mon2_gb.Controls.Add(Me.mon2_Show)
        Me.mon2_gb.Location = New System.Drawing.Point(175, 55)
        Me.mon2_gb.Name = "mon2_gb"
        Me.mon2_gb.Size = New System.Drawing.Size(166, 300)
        Me.mon2_gb.TabIndex = 6
        Me.mon2_gb.TabStop = False
        Me.mon2_gb.Text = "Monitor 2"
        '
        'mon2_TabControl
        '
        Me.mon2_TabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.mon2_TabControl.Controls.Add(Me.mon2_spacial)
        Me.mon2_TabControl.Controls.Add(Me.mon2_color)
        Me.mon2_TabControl.Controls.Add(Me.mon2_view)
        Me.mon2_TabControl.ItemSize = New System.Drawing.Size(45, 17)
        Me.mon2_TabControl.Location = New System.Drawing.Point(3, 120)
        Me.mon2_TabControl.Name = "mon2_TabControl"
        Me.mon2_TabControl.SelectedIndex = 0
        Me.mon2_TabControl.Size = New System.Drawing.Size(160, 175)
        Me.mon2_TabControl.TabIndex = 3
        '
        'mon2_spacial
        '
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_ScaleY_XFine)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_ScaleX_XFine)
        Me.mon2_spacial.Controls.Add(Me.Label3)
        Me.mon2_spacial.Controls.Add(Me.Label4)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_ScaleY)
        Me.mon2_spacial.Controls.Add(Me.Label6)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_ScaleY_Fine)
        Me.mon2_spacial.Controls.Add(Me.Label5)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_ScaleX)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_ScaleX_Fine)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_OffsetY)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_OffsetY_Fine)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_OffsetX)
        Me.mon2_spacial.Controls.Add(Me.mon2_Adjust_OffsetX_Fine)
        Me.mon2_spacial.Location = New System.Drawing.Point(4, 21)
        Me.mon2_spacial.Name = "mon2_spacial"
        Me.mon2_spacial.Size = New System.Drawing.Size(152, 150)
        Me.mon2_spacial.TabIndex = 0
        Me.mon2_spacial.Text = "spacial"
        Me.mon2_spacial.UseVisualStyleBackColor = True
        '
        'mon2_Adjust_ScaleY_XFine
        '
        Me.mon2_Adjust_ScaleY_XFine.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon2_Adjust_ScaleY_XFine.Location = New System.Drawing.Point(123, 90)
        Me.mon2_Adjust_ScaleY_XFine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon2_Adjust_ScaleY_XFine.Name = "mon2_Adjust_ScaleY_XFine"
        Me.mon2_Adjust_ScaleY_XFine.Size = New System.Drawing.Size(15, 20)
        Me.mon2_Adjust_ScaleY_XFine.TabIndex = 78
        Me.mon2_Adjust_ScaleY_XFine.TabStop = False
        Me.mon2_Adjust_ScaleY_XFine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'mon2_Adjust_ScaleX_XFine
        '
        Me.mon2_Adjust_ScaleX_XFine.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon2_Adjust_ScaleX_XFine.Location = New System.Drawing.Point(123, 70)
        Me.mon2_Adjust_ScaleX_XFine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon2_Adjust_ScaleX_XFine.Name = "mon2_Adjust_ScaleX_XFine"
        Me.mon2_Adjust_ScaleX_XFine.Size = New System.Drawing.Size(15, 20)
        Me.mon2_Adjust_ScaleX_XFine.TabIndex = 77
        Me.mon2_Adjust_ScaleX_XFine.TabStop = False
        Me.mon2_Adjust_ScaleX_XFine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Scale x"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Scale y"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mon2_Adjust_ScaleY
        '
        Me.mon2_Adjust_ScaleY.DecimalPlaces = 3
        Me.mon2_Adjust_ScaleY.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.mon2_Adjust_ScaleY.Location = New System.Drawing.Point(55, 90)
        Me.mon2_Adjust_ScaleY.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon2_Adjust_ScaleY.Name = "mon2_Adjust_ScaleY"
        Me.mon2_Adjust_ScaleY.Size = New System.Drawing.Size(52, 20)
        Me.mon2_Adjust_ScaleY.TabIndex = 76
        Me.mon2_Adjust_ScaleY.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Offset y"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mon2_Adjust_ScaleY_Fine
        '
        Me.mon2_Adjust_ScaleY_Fine.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.mon2_Adjust_ScaleY_Fine.Location = New System.Drawing.Point(107, 90)
        Me.mon2_Adjust_ScaleY_Fine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon2_Adjust_ScaleY_Fine.Name = "mon2_Adjust_ScaleY_Fine"
        Me.mon2_Adjust_ScaleY_Fine.Size = New System.Drawing.Size(15, 20)
        Me.mon2_Adjust_ScaleY_Fine.TabIndex = 75
        Me.mon2_Adjust_ScaleY_Fine.TabStop = False
        Me.mon2_Adjust_ScaleY_Fine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Offset x"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mon2_Adjust_ScaleX
        '
        Me.mon2_Adjust_ScaleX.DecimalPlaces = 3
        Me.mon2_Adjust_ScaleX.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.mon2_Adjust_ScaleX.Location = New System.Drawing.Point(55, 70)
        Me.mon2_Adjust_ScaleX.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon2_Adjust_ScaleX.Name = "mon2_Adjust_ScaleX"
        Me.mon2_Adjust_ScaleX.Size = New System.Drawing.Size(52, 20)
        Me.mon2_Adjust_ScaleX.TabIndex = 74
        Me.mon2_Adjust_ScaleX.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'mon2_Adjust_ScaleX_Fine
        '
        Me.mon2_Adjust_ScaleX_Fine.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.mon2_Adjust_ScaleX_Fine.Location = New System.Drawing.Point(107, 70)
        Me.mon2_Adjust_ScaleX_Fine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon2_Adjust_ScaleX_Fine.Name = "mon2_Adjust_ScaleX_Fine"
        Me.mon2_Adjust_ScaleX_Fine.Size = New System.Drawing.Size(15, 20)
        Me.mon2_Adjust_ScaleX_Fine.TabIndex = 73
        Me.mon2_Adjust_ScaleX_Fine.TabStop = False
        Me.mon2_Adjust_ScaleX_Fine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'mon2_Adjust_OffsetY
        '
        Me.mon2_Adjust_OffsetY.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.mon2_Adjust_OffsetY.Location = New System.Drawing.Point(55, 35)
        Me.mon2_Adjust_OffsetY.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.mon2_Adjust_OffsetY.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.mon2_Adjust_OffsetY.Name = "mon2_Adjust_OffsetY"
        Me.mon2_Adjust_OffsetY.Size = New System.Drawing.Size(50, 20)
        Me.mon2_Adjust_OffsetY.TabIndex = 72
        '
        'mon2_Adjust_OffsetY_Fine
        '
        Me.mon2_Adjust_OffsetY_Fine.Location = New System.Drawing.Point(105, 35)
        Me.mon2_Adjust_OffsetY_Fine.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.mon2_Adjust_OffsetY_Fine.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.mon2_Adjust_OffsetY_Fine.Name = "mon2_Adjust_OffsetY_Fine"
        Me.mon2_Adjust_OffsetY_Fine.Size = New System.Drawing.Size(15, 20)
        Me.mon2_Adjust_OffsetY_Fine.TabIndex = 71
        Me.mon2_Adjust_OffsetY_Fine.TabStop = False
        '
        'mon2_Adjust_OffsetX
        '
        Me.mon2_Adjust_OffsetX.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.mon2_Adjust_OffsetX.Location = New System.Drawing.Point(55, 15)
        Me.mon2_Adjust_OffsetX.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.mon2_Adjust_OffsetX.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.mon2_Adjust_OffsetX.Name = "mon2_Adjust_OffsetX"
        Me.mon2_Adjust_OffsetX.Size = New System.Drawing.Size(50, 20)
        Me.mon2_Adjust_OffsetX.TabIndex = 70
        '
        'mon2_Adjust_OffsetX_Fine
        '
        Me.mon2_Adjust_OffsetX_Fine.Location = New System.Drawing.Point(105, 15)
        Me.mon2_Adjust_OffsetX_Fine.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.mon2_Adjust_OffsetX_Fine.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.mon2_Adjust_OffsetX_Fine.Name = "mon2_Adjust_OffsetX_Fine"
        Me.mon2_Adjust_OffsetX_Fine.Size = New System.Drawing.Size(15, 20)
        Me.mon2_Adjust_OffsetX_Fine.TabIndex = 69
        Me.mon2_Adjust_OffsetX_Fine.TabStop = False
        '
        'mon2_color
        '
        Me.mon2_color.Controls.Add(Me.Label15)
        Me.mon2_color.Location = New System.Drawing.Point(4, 21)
        Me.mon2_color.Name = "mon2_color"
        Me.mon2_color.Size = New System.Drawing.Size(152, 150)
        Me.mon2_color.TabIndex = 1
        Me.mon2_color.Text = "color"
        Me.mon2_color.UseVisualStyleBackColor = True
        Me.mon2_color.Visible = False
        '
        'Label15
        '
        Me.Label15.Enabled = False
        Me.Label15.Location = New System.Drawing.Point(30, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 45)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "color adjust still to be implemented"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'mon2_view
        '
        Me.mon2_view.Controls.Add(Me.Label16)
        Me.mon2_view.Controls.Add(Me.mon2_view_anaglyph)
        Me.mon2_view.Controls.Add(Me.mon2_view_crosseye)
        Me.mon2_view.Controls.Add(Me.mon2_view_mirror)
        Me.mon2_view.Controls.Add(Me.mon2_view_left)
        Me.mon2_view.Controls.Add(Me.mon2_view_anaselect)
        Me.mon2_view.Controls.Add(Me.mon2_view_right)
        Me.mon2_view.Controls.Add(Me.mon2_view_parallel)
        Me.mon2_view.Location = New System.Drawing.Point(4, 21)
        Me.mon2_view.Name = "mon2_view"
        Me.mon2_view.Size = New System.Drawing.Size(152, 150)
        Me.mon2_view.TabIndex = 2
        Me.mon2_view.Text = "view"
        Me.mon2_view.UseVisualStyleBackColor = True
        '
        'mon2_Show
        '
        Me.mon2_Show.Controls.Add(Me.mon2_Show_White)
        Me.mon2_Show.Controls.Add(Me.mon2_Show_Black)
        Me.mon2_Show.Controls.Add(Me.mon2_Show_View)
        Me.mon2_Show.Location = New System.Drawing.Point(10, 20)
        Me.mon2_Show.Name = "mon2_Show"
        Me.mon2_Show.Size = New System.Drawing.Size(135, 85)
        Me.mon2_Show.TabIndex = 0
        Me.mon2_Show.TabStop = False
        Me.mon2_Show.Text = "show"
        '
        'mon2_Show_White
        '
        Me.mon2_Show_White.Location = New System.Drawing.Point(12, 60)
        Me.mon2_Show_White.Name = "mon2_Show_White"
        Me.mon2_Show_White.Size = New System.Drawing.Size(90, 15)
        Me.mon2_Show_White.TabIndex = 2
        Me.mon2_Show_White.Text = "blank white"
        '
        'mon2_Show_Black
        '
        Me.mon2_Show_Black.Location = New System.Drawing.Point(12, 40)
        Me.mon2_Show_Black.Name = "mon2_Show_Black"
        Me.mon2_Show_Black.Size = New System.Drawing.Size(90, 15)
        Me.mon2_Show_Black.TabIndex = 1
        Me.mon2_Show_Black.Text = "blank black"
        '
        'mon2_Show_View
        '
        Me.mon2_Show_View.Checked = True
        Me.mon2_Show_View.Location = New System.Drawing.Point(12, 20)
        Me.mon2_Show_View.Name = "mon2_Show_View"
        Me.mon2_Show_View.Size = New System.Drawing.Size(90, 15)
        Me.mon2_Show_View.TabIndex = 0
        Me.mon2_Show_View.TabStop = True
        Me.mon2_Show_View.Text = "view"
        '
        'mon3_gb
        '
        Me.mon3_gb.BackColor = System.Drawing.SystemColors.Control
        Me.mon3_gb.Controls.Add(Me.mon3_TabControl)
        Me.mon3_gb.Controls.Add(Me.mon3_Show)
        Me.mon3_gb.Location = New System.Drawing.Point(345, 55)
        Me.mon3_gb.Name = "mon3_gb"
        Me.mon3_gb.Size = New System.Drawing.Size(166, 300)
        Me.mon3_gb.TabIndex = 7
        Me.mon3_gb.TabStop = False
        Me.mon3_gb.Text = "Monitor 3"
        '
        'mon3_TabControl
        '
        Me.mon3_TabControl.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.mon3_TabControl.Controls.Add(Me.mon3_spacial)
        Me.mon3_TabControl.Controls.Add(Me.mon3_color)
        Me.mon3_TabControl.Controls.Add(Me.mon3_view)
        Me.mon3_TabControl.ItemSize = New System.Drawing.Size(45, 17)
        Me.mon3_TabControl.Location = New System.Drawing.Point(3, 120)
        Me.mon3_TabControl.Name = "mon3_TabControl"
        Me.mon3_TabControl.SelectedIndex = 0
        Me.mon3_TabControl.Size = New System.Drawing.Size(160, 175)
        Me.mon3_TabControl.TabIndex = 4
        '
        'mon3_spacial
        '
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_ScaleY_XFine)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_ScaleX_XFine)
        Me.mon3_spacial.Controls.Add(Me.Label7)
        Me.mon3_spacial.Controls.Add(Me.Label9)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_ScaleY)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_ScaleY_Fine)
        Me.mon3_spacial.Controls.Add(Me.Label8)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_ScaleX)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_ScaleX_Fine)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_OffsetY)
        Me.mon3_spacial.Controls.Add(Me.Label10)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_OffsetY_Fine)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_OffsetX)
        Me.mon3_spacial.Controls.Add(Me.mon3_Adjust_OffsetX_Fine)
        Me.mon3_spacial.Location = New System.Drawing.Point(4, 21)
        Me.mon3_spacial.Name = "mon3_spacial"
        Me.mon3_spacial.Size = New System.Drawing.Size(152, 150)
        Me.mon3_spacial.TabIndex = 0
        Me.mon3_spacial.Text = "spacial"
        Me.mon3_spacial.UseVisualStyleBackColor = True
        '
        'mon3_Adjust_ScaleY_XFine
        '
        Me.mon3_Adjust_ScaleY_XFine.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon3_Adjust_ScaleY_XFine.Location = New System.Drawing.Point(123, 90)
        Me.mon3_Adjust_ScaleY_XFine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon3_Adjust_ScaleY_XFine.Name = "mon3_Adjust_ScaleY_XFine"
        Me.mon3_Adjust_ScaleY_XFine.Size = New System.Drawing.Size(15, 20)
        Me.mon3_Adjust_ScaleY_XFine.TabIndex = 78
        Me.mon3_Adjust_ScaleY_XFine.TabStop = False
        Me.mon3_Adjust_ScaleY_XFine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'mon3_Adjust_ScaleX_XFine
        '
        Me.mon3_Adjust_ScaleX_XFine.Increment = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon3_Adjust_ScaleX_XFine.Location = New System.Drawing.Point(123, 70)
        Me.mon3_Adjust_ScaleX_XFine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon3_Adjust_ScaleX_XFine.Name = "mon3_Adjust_ScaleX_XFine"
        Me.mon3_Adjust_ScaleX_XFine.Size = New System.Drawing.Size(15, 20)
        Me.mon3_Adjust_ScaleX_XFine.TabIndex = 77
        Me.mon3_Adjust_ScaleX_XFine.TabStop = False
        Me.mon3_Adjust_ScaleX_XFine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 13)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "Scale x"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "Offset x"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mon3_Adjust_ScaleY
        '
        Me.mon3_Adjust_ScaleY.DecimalPlaces = 3
        Me.mon3_Adjust_ScaleY.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.mon3_Adjust_ScaleY.Location = New System.Drawing.Point(55, 90)
        Me.mon3_Adjust_ScaleY.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon3_Adjust_ScaleY.Name = "mon3_Adjust_ScaleY"
        Me.mon3_Adjust_ScaleY.Size = New System.Drawing.Size(52, 20)
        Me.mon3_Adjust_ScaleY.TabIndex = 76
        Me.mon3_Adjust_ScaleY.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'mon3_Adjust_ScaleY_Fine
        '
        Me.mon3_Adjust_ScaleY_Fine.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.mon3_Adjust_ScaleY_Fine.Location = New System.Drawing.Point(107, 90)
        Me.mon3_Adjust_ScaleY_Fine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon3_Adjust_ScaleY_Fine.Name = "mon3_Adjust_ScaleY_Fine"
        Me.mon3_Adjust_ScaleY_Fine.Size = New System.Drawing.Size(15, 20)
        Me.mon3_Adjust_ScaleY_Fine.TabIndex = 75
        Me.mon3_Adjust_ScaleY_Fine.TabStop = False
        Me.mon3_Adjust_ScaleY_Fine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Scale y"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mon3_Adjust_ScaleX
        '
        Me.mon3_Adjust_ScaleX.DecimalPlaces = 3
        Me.mon3_Adjust_ScaleX.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.mon3_Adjust_ScaleX.Location = New System.Drawing.Point(55, 70)
        Me.mon3_Adjust_ScaleX.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon3_Adjust_ScaleX.Name = "mon3_Adjust_ScaleX"
        Me.mon3_Adjust_ScaleX.Size = New System.Drawing.Size(52, 20)
        Me.mon3_Adjust_ScaleX.TabIndex = 74
        Me.mon3_Adjust_ScaleX.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'mon3_Adjust_ScaleX_Fine
        '
        Me.mon3_Adjust_ScaleX_Fine.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.mon3_Adjust_ScaleX_Fine.Location = New System.Drawing.Point(107, 70)
        Me.mon3_Adjust_ScaleX_Fine.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.mon3_Adjust_ScaleX_Fine.Name = "mon3_Adjust_ScaleX_Fine"
        Me.mon3_Adjust_ScaleX_Fine.Size = New System.Drawing.Size(15, 20)
        Me.mon3_Adjust_ScaleX_Fine.TabIndex = 73
        Me.mon3_Adjust_ScaleX_Fine.TabStop = False
        Me.mon3_Adjust_ScaleX_Fine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'mon3_Adjust_OffsetY
        '
        Me.mon3_Adjust_OffsetY.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.mon3_Adjust_OffsetY.Location = New System.Drawing.Point(55, 35)
        Me.mon3_Adjust_OffsetY.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.mon3_Adjust_OffsetY.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.mon3_Adjust_OffsetY.Name = "mon3_Adjust_OffsetY"
        Me.mon3_Adjust_OffsetY.Size = New System.Drawing.Size(50, 20)
        Me.mon3_Adjust_OffsetY.TabIndex = 72
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 35)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "Offset y"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mon3_Adjust_OffsetY_Fine
        '
        Me.mon3_Adjust_OffsetY_Fine.Location = New System.Drawing.Point(105, 35)
        Me.mon3_Adjust_OffsetY_Fine.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.mon3_Adjust_OffsetY_Fine.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.mon3_Adjust_OffsetY_Fine.Name = "mon3_Adjust_OffsetY_Fine"
        Me.mon3_Adjust_OffsetY_Fine.Size = New System.Drawing.Size(15, 20)
        Me.mon3_Adjust_OffsetY_Fine.TabIndex = 71
        Me.mon3_Adjust_OffsetY_Fine.TabStop = False
        '
        'mon3_Adjust_OffsetX
        '
        Me.mon3_Adjust_OffsetX.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.mon3_Adjust_OffsetX.Location = New System.Drawing.Point(55, 15)
        Me.mon3_Adjust_OffsetX.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.mon3_Adjust_OffsetX.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.mon3_Adjust_OffsetX.Name = "mon3_Adjust_OffsetX"
        Me.mon3_Adjust_OffsetX.Size = New System.Drawing.Size(50, 20)
        Me.mon3_Adjust_OffsetX.TabIndex = 70
        '
        'mon3_Adjust_OffsetX_Fine
        '
        Me.mon3_Adjust_OffsetX_Fine.Location = New System.Drawing.Point(105, 15)
        Me.mon3_Adjust_OffsetX_Fine.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.mon3_Adjust_OffsetX_Fine.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.mon3_Adjust_OffsetX_Fine.Name = "mon3_Adjust_OffsetX_Fine"
        Me.mon3_Adjust_OffsetX_Fine.Size = New System.Drawing.Size(15, 20)
        Me.mon3_Adjust_OffsetX_Fine.TabIndex = 69
        Me.mon3_Adjust_OffsetX_Fine.TabStop = False
        '
        'mon3_color
        '
        Me.mon3_color.Controls.Add(Me.Label13)
        Me.mon3_color.Location = New System.Drawing.Point(4, 21)
        Me.mon3_color.Name = "mon3_color"
        Me.mon3_color.Size = New System.Drawing.Size(152, 150)
        Me.mon3_color.TabIndex = 1
        Me.mon3_color.Text = "color"
        Me.mon3_color.UseVisualStyleBackColor = True
        Me.mon3_color.Visible = False
        '
        'Label13
        '
        Me.Label13.Enabled = False
        Me.Label13.Location = New System.Drawing.Point(30, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 45)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "color adjust still to be implemented"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'mon3_view
        '
        Me.mon3_view.Controls.Add(Me.Label17)
        Me.mon3_view.Controls.Add(Me.mon3_view_anaglyph)
        Me.mon3_view.Controls.Add(Me.mon3_view_crosseye)
        Me.mon3_view.Controls.Add(Me.mon3_view_parallel)
        Me.mon3_view.Controls.Add(Me.mon3_view_mirror)
        Me.mon3_view.Controls.Add(Me.mon3_view_right)
        Me.mon3_view.Controls.Add(Me.mon3_view_left)
        Me.mon3_view.Controls.Add(Me.mon3_view_anaselect)
        Me.mon3_view.Location = New System.Drawing.Point(4, 21)
        Me.mon3_view.Name = "mon3_view"
        Me.mon3_view.Size = New System.Drawing.Size(152, 150)
        Me.mon3_view.TabIndex = 2
        Me.mon3_view.Text = "view"
        Me.mon3_view.UseVisualStyleBackColor = True
        '
        'mon3_Show
        '
        Me.mon3_Show.Controls.Add(Me.mon3_Show_White)
        Me.mon3_Show.Controls.Add(Me.mon3_Show_Black)
        Me.mon3_Show.Controls.Add(Me.mon3_Show_View)
        Me.mon3_Show.Location = New System.Drawing.Point(10, 20)
        Me.mon3_Show.Name = "mon3_Show"
        Me.mon3_Show.Size = New System.Drawing.Size(135, 85)
        Me.mon3_Show.TabIndex = 0
        Me.mon3_Show.TabStop = False
        Me.mon3_Show.Text = "show"
        '
        'mon3_Show_White
        '
        Me.mon3_Show_White.Location = New System.Drawing.Point(12, 60)
        Me.mon3_Show_White.Name = "mon3_Show_White"
        Me.mon3_Show_White.Size = New System.Drawing.Size(90, 15)
        Me.mon3_Show_White.TabIndex = 2
        Me.mon3_Show_White.Text = "blank white"
        '
        'mon3_Show_Black
        '
        Me.mon3_Show_Black.Location = New System.Drawing.Point(12, 40)
        Me.mon3_Show_Black.Name = "mon3_Show_Black"
        Me.mon3_Show_Black.Size = New System.Drawing.Size(90, 15)
        Me.mon3_Show_Black.TabIndex = 1
        Me.mon3_Show_Black.Text = "blank black"
        '
        'mon3_Show_View
        '
        Me.mon3_Show_View.Checked = True
        Me.mon3_Show_View.Location = New System.Drawing.Point(12, 20)
        Me.mon3_Show_View.Name = "mon3_Show_View"
        Me.mon3_Show_View.Size = New System.Drawing.Size(90, 15)
        Me.mon3_Show_View.TabIndex = 0
        Me.mon3_Show_View.TabStop = True
        Me.mon3_Show_View.Text = "view"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.SystemColors.Control
        Me.btnSave.Location = New System.Drawing.Point(93, 370)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 20)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "SaveAs Default"
        Me.btnSave.UseVisualStyleBackColor = False
        Me.btnSave.Visible = False
        '
        'rbSlideView
        '
        Me.rbSlideView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbSlideView.Location = New System.Drawing.Point(110, 25)
        Me.rbSlideView.Name = "rbSlideView"
        Me.rbSlideView.Size = New System.Drawing.Size(114, 20)
        Me.rbSlideView.TabIndex = 9
        Me.rbSlideView.Text = "Slide View"
        '
        'rbAlignView
        '
        Me.rbAlignView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbAlignView.Checked = True
        Me.rbAlignView.Location = New System.Drawing.Point(210, 25)
        Me.rbAlignView.Name = "rbAlignView"
        Me.rbAlignView.Size = New System.Drawing.Size(114, 20)
        Me.rbAlignView.TabIndex = 10
        Me.rbAlignView.TabStop = True
        Me.rbAlignView.Text = "Align View"
        '
        'rbTwinView
        '
        Me.rbTwinView.Location = New System.Drawing.Point(300, 25)
        Me.rbTwinView.Name = "rbTwinView"
        Me.rbTwinView.Size = New System.Drawing.Size(105, 20)
        Me.rbTwinView.TabIndex = 11
        Me.rbTwinView.Text = "Twin Align View"
        '
        'mon2_view_crosseye
        '
        Me.mon2_view_crosseye.AutoSize = True
        Me.mon2_view_crosseye.Checked = True
        Me.mon2_view_crosseye.Location = New System.Drawing.Point(15, 15)
        Me.mon2_view_crosseye.Name = "mon2_view_crosseye"
        Me.mon2_view_crosseye.Size = New System.Drawing.Size(67, 17)
        Me.mon2_view_crosseye.TabIndex = 0
        Me.mon2_view_crosseye.TabStop = True
        Me.mon2_view_crosseye.Text = "crosseye"
        Me.mon2_view_crosseye.UseVisualStyleBackColor = True
        '
        'mon2_view_mirror
        '
        Me.mon2_view_mirror.AutoSize = True
        Me.mon2_view_mirror.Location = New System.Drawing.Point(64, 65)
        Me.mon2_view_mirror.Name = "mon2_view_mirror"
        Me.mon2_view_mirror.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mon2_view_mirror.Size = New System.Drawing.Size(51, 17)
        Me.mon2_view_mirror.TabIndex = 1
        Me.mon2_view_mirror.Text = "mirror"
        Me.mon2_view_mirror.UseVisualStyleBackColor = True
        '
        'mon2_view_anaselect
        '
        Me.mon2_view_anaselect.BackColor = System.Drawing.SystemColors.Control
        Me.mon2_view_anaselect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mon2_view_anaselect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mon2_view_anaselect.FormattingEnabled = True
        Me.mon2_view_anaselect.Location = New System.Drawing.Point(31, 92)
        Me.mon2_view_anaselect.Name = "mon2_view_anaselect"
        Me.mon2_view_anaselect.Size = New System.Drawing.Size(119, 21)
        Me.mon2_view_anaselect.TabIndex = 3
        '
        'mon2_view_parallel
        '
        Me.mon2_view_parallel.AutoSize = True
        Me.mon2_view_parallel.Location = New System.Drawing.Point(15, 31)
        Me.mon2_view_parallel.Name = "mon2_view_parallel"
        Me.mon2_view_parallel.Size = New System.Drawing.Size(58, 17)
        Me.mon2_view_parallel.TabIndex = 4
        Me.mon2_view_parallel.Text = "parallel"
        Me.mon2_view_parallel.UseVisualStyleBackColor = True
        '
        'mon2_view_right
        '
        Me.mon2_view_right.AutoSize = True
        Me.mon2_view_right.Location = New System.Drawing.Point(15, 55)
        Me.mon2_view_right.Name = "mon2_view_right"
        Me.mon2_view_right.Size = New System.Drawing.Size(45, 17)
        Me.mon2_view_right.TabIndex = 5
        Me.mon2_view_right.TabStop = True
        Me.mon2_view_right.Text = "right"
        Me.mon2_view_right.UseVisualStyleBackColor = True
        '
        'mon2_view_left
        '
        Me.mon2_view_left.AutoSize = True
        Me.mon2_view_left.Location = New System.Drawing.Point(15, 72)
        Me.mon2_view_left.Name = "mon2_view_left"
        Me.mon2_view_left.Size = New System.Drawing.Size(39, 17)
        Me.mon2_view_left.TabIndex = 6
        Me.mon2_view_left.TabStop = True
        Me.mon2_view_left.Text = "left"
        Me.mon2_view_left.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Location = New System.Drawing.Point(65, 59)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(1, 25)
        Me.Label16.TabIndex = 8
        '
        'mon3_view_parallel
        '
        Me.mon3_view_parallel.AutoSize = True
        Me.mon3_view_parallel.Location = New System.Drawing.Point(15, 31)
        Me.mon3_view_parallel.Name = "mon3_view_parallel"
        Me.mon3_view_parallel.Size = New System.Drawing.Size(58, 17)
        Me.mon3_view_parallel.TabIndex = 4
        Me.mon3_view_parallel.Text = "parallel"
        Me.mon3_view_parallel.UseVisualStyleBackColor = True
        '
        'mon3_view_right
        '
        Me.mon3_view_right.AutoSize = True
        Me.mon3_view_right.Location = New System.Drawing.Point(15, 55)
        Me.mon3_view_right.Name = "mon3_view_right"
        Me.mon3_view_right.Size = New System.Drawing.Size(45, 17)
        Me.mon3_view_right.TabIndex = 5
        Me.mon3_view_right.TabStop = True
        Me.mon3_view_right.Text = "right"
        Me.mon3_view_right.UseVisualStyleBackColor = True
        '
        'mon3_view_anaselect
        '
        Me.mon3_view_anaselect.BackColor = System.Drawing.SystemColors.Control
        Me.mon3_view_anaselect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mon3_view_anaselect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mon3_view_anaselect.FormattingEnabled = True
        Me.mon3_view_anaselect.Location = New System.Drawing.Point(31, 92)
        Me.mon3_view_anaselect.Name = "mon3_view_anaselect"
        Me.mon3_view_anaselect.Size = New System.Drawing.Size(119, 21)
        Me.mon3_view_anaselect.TabIndex = 3
        '
        'mon3_view_left
        '
        Me.mon3_view_left.AutoSize = True
        Me.mon3_view_left.Location = New System.Drawing.Point(15, 72)
        Me.mon3_view_left.Name = "mon3_view_left"
        Me.mon3_view_left.Size = New System.Drawing.Size(39, 17)
        Me.mon3_view_left.TabIndex = 6
        Me.mon3_view_left.TabStop = True
        Me.mon3_view_left.Text = "left"
        Me.mon3_view_left.UseVisualStyleBackColor = True
        '
        'mon3_view_mirror
        '
        Me.mon3_view_mirror.AutoSize = True
        Me.mon3_view_mirror.Location = New System.Drawing.Point(64, 65)
        Me.mon3_view_mirror.Name = "mon3_view_mirror"
        Me.mon3_view_mirror.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mon3_view_mirror.Size = New System.Drawing.Size(51, 17)
        Me.mon3_view_mirror.TabIndex = 1
        Me.mon3_view_mirror.Text = "mirror"
        Me.mon3_view_mirror.UseVisualStyleBackColor = True
        '
        'mon3_view_crosseye
        '
        Me.mon3_view_crosseye.AutoSize = True
        Me.mon3_view_crosseye.Checked = True
        Me.mon3_view_crosseye.Location = New System.Drawing.Point(15, 15)
        Me.mon3_view_crosseye.Name = "mon3_view_crosseye"
        Me.mon3_view_crosseye.Size = New System.Drawing.Size(67, 17)
        Me.mon3_view_crosseye.TabIndex = 0
        Me.mon3_view_crosseye.TabStop = True
        Me.mon3_view_crosseye.Text = "crosseye"
        Me.mon3_view_crosseye.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Location = New System.Drawing.Point(65, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(1, 25)
        Me.Label17.TabIndex = 8
        '
        'mon2_view_anaglyph
        '
        Me.mon2_view_anaglyph.AutoSize = True
        Me.mon2_view_anaglyph.Location = New System.Drawing.Point(15, 95)
        Me.mon2_view_anaglyph.Name = "mon2_view_anaglyph"
        Me.mon2_view_anaglyph.Size = New System.Drawing.Size(14, 13)
        Me.mon2_view_anaglyph.TabIndex = 7
        Me.mon2_view_anaglyph.TabStop = True
        Me.mon2_view_anaglyph.UseVisualStyleBackColor = True
        '
        'mon3_view_anaglyph
        '
        Me.mon3_view_anaglyph.AutoSize = True
        Me.mon3_view_anaglyph.Location = New System.Drawing.Point(15, 95)
        Me.mon3_view_anaglyph.Name = "mon3_view_anaglyph"
        Me.mon3_view_anaglyph.Size = New System.Drawing.Size(14, 13)
        Me.mon3_view_anaglyph.TabIndex = 7
        Me.mon3_view_anaglyph.TabStop = True
        Me.mon3_view_anaglyph.UseVisualStyleBackColor = True
        '
        'fAlign
        '
        Me.AcceptButton = Me.btnDone
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(519, 399)
        Me.Controls.Add(Me.rbTwinView)
        Me.Controls.Add(Me.rbAlignView)
        Me.Controls.Add(Me.rbSlideView)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.mon3_gb)
        Me.Controls.Add(Me.mon2_gb)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.main_gb)
        Me.Controls.Add(Me.btnDone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fAlign"
        Me.main_gb.ResumeLayout(False)
        Me.main_TabControl.ResumeLayout(False)
        Me.main_spacial.ResumeLayout(False)
        Me.main_spacial.PerformLayout()
        CType(Me.main_Adjust_ScaleY_XFine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_ScaleX_XFine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_OffsetY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_OffsetY_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_OffsetX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_OffsetX_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_ScaleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_ScaleY_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_ScaleX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.main_Adjust_ScaleX_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.main_color.ResumeLayout(False)
        Me.main_view.ResumeLayout(False)
        Me.main_view.PerformLayout()
        Me.main_Show.ResumeLayout(False)
        Me.mon2_gb.ResumeLayout(False)
        Me.mon2_TabControl.ResumeLayout(False)
        Me.mon2_spacial.ResumeLayout(False)
        Me.mon2_spacial.PerformLayout()
        CType(Me.mon2_Adjust_ScaleY_XFine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_ScaleX_XFine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_ScaleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_ScaleY_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_ScaleX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_ScaleX_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_OffsetY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_OffsetY_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_OffsetX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon2_Adjust_OffsetX_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mon2_color.ResumeLayout(False)
        Me.mon2_view.ResumeLayout(False)
        Me.mon2_view.PerformLayout()
        Me.mon2_Show.ResumeLayout(False)
        Me.mon3_gb.ResumeLayout(False)
        Me.mon3_TabControl.ResumeLayout(False)
        Me.mon3_spacial.ResumeLayout(False)
        Me.mon3_spacial.PerformLayout()
        CType(Me.mon3_Adjust_ScaleY_XFine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_ScaleX_XFine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_ScaleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_ScaleY_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_ScaleX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_ScaleX_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_OffsetY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_OffsetY_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_OffsetX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mon3_Adjust_OffsetX_Fine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mon3_color.ResumeLayout(False)
        Me.mon3_view.ResumeLayout(False)
        Me.mon3_view.PerformLayout()
        Me.mon3_Show.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
