Partial Public Class Page_Prep
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PreviewViewPanel = New System.Windows.Forms.Panel
        Me.Preview = New System.Windows.Forms.Panel
        Me.PreviewControlsPanel = New System.Windows.Forms.Panel
        Me.PreviewPageNum = New System.Windows.Forms.NumericUpDown
        Me.PreviewPageTotal = New System.Windows.Forms.Label
        Me.PreviewShow = New System.Windows.Forms.CheckBox
        Me.TabPanel = New System.Windows.Forms.Panel
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.DataTab = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.DataGroupingCBO = New System.Windows.Forms.ComboBox
        Me.DataCopy = New System.Windows.Forms.NumericUpDown
        Me.DataStartingSlideCBO = New System.Windows.Forms.ComboBox
        Me.DataSelectedOnly = New System.Windows.Forms.CheckBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.DataDescription = New System.Windows.Forms.TextBox
        Me.DataBTNSaveAsNew = New System.Windows.Forms.Button
        Me.DataBTNRemove = New System.Windows.Forms.Button
        Me.DataSelectorCBO = New System.Windows.Forms.ComboBox
        Me.PageTab = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.zPageBkgColor = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.zPageHeight = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.zPageWidth = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.zCardHeight = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.zCardLeft = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.zCardWidth = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.zCardTop = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.zNumCols = New System.Windows.Forms.NumericUpDown
        Me.zNumRows = New System.Windows.Forms.NumericUpDown
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.zPageViewHeight = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.zPageViewLeft = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.zBorderLbl = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.zPageViewTop = New System.Windows.Forms.TextBox
        Me.zPageViewWidth = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.CardTab = New System.Windows.Forms.TabPage
        Me.CardAreasGroupBox = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.crdTitleView = New System.Windows.Forms.Label
        Me.crdTitleCard = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.crdEnableViewChk = New System.Windows.Forms.CheckBox
        Me.crdEditViewBtn = New System.Windows.Forms.Button
        Me.crdEditCardBtn = New System.Windows.Forms.Button
        Me.crdBorderGroupBox = New System.Windows.Forms.GroupBox
        Me.crdBorderWidth = New System.Windows.Forms.NumericUpDown
        Me.crdBorderLblColor = New System.Windows.Forms.Label
        Me.crdBorderLblWidth = New System.Windows.Forms.Label
        Me.crdBorderVisible = New System.Windows.Forms.CheckBox
        Me.crdBorderColor = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtColor = New System.Windows.Forms.Button
        Me.crdBkgLblBackground = New System.Windows.Forms.Label
        Me.crdBkgColor = New System.Windows.Forms.Button
        Me.ViewTab = New System.Windows.Forms.TabPage
        Me.imgFrameGroupBox = New System.Windows.Forms.GroupBox
        Me.imgFrameLblColor = New System.Windows.Forms.Label
        Me.imgFrameLblWidth = New System.Windows.Forms.Label
        Me.imgFrameWidth = New System.Windows.Forms.NumericUpDown
        Me.imgFrameVisible = New System.Windows.Forms.CheckBox
        Me.imgFrameColor = New System.Windows.Forms.Button
        Me.imgViewGroupBox = New System.Windows.Forms.GroupBox
        Me.imgViewTypeCBO = New System.Windows.Forms.ComboBox
        Me.imgRotateCBO = New System.Windows.Forms.ComboBox
        Me.imgFlipCBO = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.zViewHeight = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.zViewLeft = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.zViewWidth = New System.Windows.Forms.TextBox
        Me.zViewLblCardSize = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.zViewSeptum = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.zViewTop = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.LabelTab = New System.Windows.Forms.TabPage
        Me.CardLabelsGroupBox = New System.Windows.Forms.GroupBox
        Me.crdTitleText4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.crdTitleText3 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.crdEnableText4Chk = New System.Windows.Forms.CheckBox
        Me.crdEnableText3Chk = New System.Windows.Forms.CheckBox
        Me.crdEditText4Btn = New System.Windows.Forms.Button
        Me.crdEditText3Btn = New System.Windows.Forms.Button
        Me.crdTitleText2 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.crdTitleText1 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.crdEnableText2Chk = New System.Windows.Forms.CheckBox
        Me.crdEnableText1Chk = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.crdEditText2Btn = New System.Windows.Forms.Button
        Me.crdEditText1Btn = New System.Windows.Forms.Button
        Me.PageLabelsGroupBox = New System.Windows.Forms.GroupBox
        Me.PageEnableText2Chk = New System.Windows.Forms.CheckBox
        Me.PageEnableText1Chk = New System.Windows.Forms.CheckBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.PageEditText2Btn = New System.Windows.Forms.Button
        Me.PageEditText1Btn = New System.Windows.Forms.Button
        Me.Label50 = New System.Windows.Forms.Label
        Me.PageTitleText2 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.PageTitleText1 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.DataBTNSave = New System.Windows.Forms.Button
        Me.TabTitle = New System.Windows.Forms.Label
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider
        Me.HeaderPanel = New System.Windows.Forms.Panel
        Me.PreviewViewPanel.SuspendLayout()
        Me.PreviewControlsPanel.SuspendLayout()
        CType(Me.PreviewPageNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPanel.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.DataTab.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DataCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageTab.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.zNumCols, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.zNumRows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.CardTab.SuspendLayout()
        Me.CardAreasGroupBox.SuspendLayout()
        Me.crdBorderGroupBox.SuspendLayout()
        CType(Me.crdBorderWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.ViewTab.SuspendLayout()
        Me.imgFrameGroupBox.SuspendLayout()
        CType(Me.imgFrameWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.imgViewGroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.LabelTab.SuspendLayout()
        Me.CardLabelsGroupBox.SuspendLayout()
        Me.PageLabelsGroupBox.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviewViewPanel
        '
        Me.PreviewViewPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PreviewViewPanel.Controls.Add(Me.Preview)
        Me.PreviewViewPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PreviewViewPanel.Location = New System.Drawing.Point(264, 24)
        Me.PreviewViewPanel.Name = "PreviewViewPanel"
        Me.PreviewViewPanel.Size = New System.Drawing.Size(202, 286)
        Me.PreviewViewPanel.TabIndex = 21
        '
        'Preview
        '
        Me.Preview.BackColor = System.Drawing.SystemColors.Control
        Me.Preview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Preview.Location = New System.Drawing.Point(12, 8)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(180, 248)
        Me.Preview.TabIndex = 0
        '
        'PreviewControlsPanel
        '
        Me.PreviewControlsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PreviewControlsPanel.Controls.Add(Me.PreviewPageNum)
        Me.PreviewControlsPanel.Controls.Add(Me.PreviewPageTotal)
        Me.PreviewControlsPanel.Controls.Add(Me.PreviewShow)
        Me.PreviewControlsPanel.Location = New System.Drawing.Point(264, 0)
        Me.PreviewControlsPanel.Name = "PreviewControlsPanel"
        Me.PreviewControlsPanel.Size = New System.Drawing.Size(202, 28)
        Me.PreviewControlsPanel.TabIndex = 20
        '
        'PreviewPageNum
        '
        Me.PreviewPageNum.Location = New System.Drawing.Point(8, 4)
        Me.PreviewPageNum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.PreviewPageNum.Name = "PreviewPageNum"
        Me.PreviewPageNum.Size = New System.Drawing.Size(40, 20)
        Me.PreviewPageNum.TabIndex = 17
        Me.PreviewPageNum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PreviewPageTotal
        '
        Me.PreviewPageTotal.AutoSize = True
        Me.PreviewPageTotal.Location = New System.Drawing.Point(56, 8)
        Me.PreviewPageTotal.Name = "PreviewPageTotal"
        Me.PreviewPageTotal.Size = New System.Drawing.Size(39, 16)
        Me.PreviewPageTotal.TabIndex = 19
        Me.PreviewPageTotal.Text = "1 page"
        '
        'PreviewShow
        '
        Me.PreviewShow.Location = New System.Drawing.Point(104, 8)
        Me.PreviewShow.Name = "PreviewShow"
        Me.PreviewShow.Size = New System.Drawing.Size(92, 18)
        Me.PreviewShow.TabIndex = 6
        Me.PreviewShow.Text = "Show Images"
        '
        'TabPanel
        '
        Me.TabPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPanel.Controls.Add(Me.TabControl)
        Me.TabPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.TabPanel.Location = New System.Drawing.Point(0, 24)
        Me.TabPanel.Name = "TabPanel"
        Me.TabPanel.Size = New System.Drawing.Size(264, 286)
        Me.TabPanel.TabIndex = 25
        '
        'TabControl
        '
        Me.TabControl.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl.Controls.Add(Me.DataTab)
        Me.TabControl.Controls.Add(Me.PageTab)
        Me.TabControl.Controls.Add(Me.CardTab)
        Me.TabControl.Controls.Add(Me.ViewTab)
        Me.TabControl.Controls.Add(Me.LabelTab)
        Me.TabControl.Location = New System.Drawing.Point(0, 4)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(265, 276)
        Me.TabControl.TabIndex = 21
        '
        'DataTab
        '
        Me.DataTab.Controls.Add(Me.GroupBox3)
        Me.DataTab.Controls.Add(Me.Label23)
        Me.DataTab.Controls.Add(Me.DataDescription)
        Me.DataTab.Controls.Add(Me.DataBTNSaveAsNew)
        Me.DataTab.Controls.Add(Me.DataBTNRemove)
        Me.DataTab.Controls.Add(Me.DataSelectorCBO)
        Me.DataTab.Location = New System.Drawing.Point(4, 4)
        Me.DataTab.Name = "DataTab"
        Me.DataTab.Size = New System.Drawing.Size(257, 250)
        Me.DataTab.TabIndex = 2
        Me.DataTab.Text = "Data"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DataGroupingCBO)
        Me.GroupBox3.Controls.Add(Me.DataCopy)
        Me.GroupBox3.Controls.Add(Me.DataStartingSlideCBO)
        Me.GroupBox3.Controls.Add(Me.DataSelectedOnly)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(164, 120)
        Me.GroupBox3.TabIndex = 34
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Group Slides"
        '
        'DataGroupingCBO
        '
        Me.DataGroupingCBO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataGroupingCBO.Location = New System.Drawing.Point(60, 20)
        Me.DataGroupingCBO.Name = "DataGroupingCBO"
        Me.DataGroupingCBO.Size = New System.Drawing.Size(100, 21)
        Me.DataGroupingCBO.TabIndex = 37
        '
        'DataCopy
        '
        Me.DataCopy.Location = New System.Drawing.Point(85, 76)
        Me.DataCopy.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.DataCopy.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.DataCopy.Name = "DataCopy"
        Me.DataCopy.Size = New System.Drawing.Size(35, 20)
        Me.DataCopy.TabIndex = 32
        Me.DataCopy.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'DataStartingSlideCBO
        '
        Me.DataStartingSlideCBO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataStartingSlideCBO.Location = New System.Drawing.Point(60, 48)
        Me.DataStartingSlideCBO.Name = "DataStartingSlideCBO"
        Me.DataStartingSlideCBO.Size = New System.Drawing.Size(100, 21)
        Me.DataStartingSlideCBO.TabIndex = 30
        '
        'DataSelectedOnly
        '
        Me.DataSelectedOnly.Enabled = False
        Me.DataSelectedOnly.Location = New System.Drawing.Point(30, 80)
        Me.DataSelectedOnly.Name = "DataSelectedOnly"
        Me.DataSelectedOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DataSelectedOnly.Size = New System.Drawing.Size(15, 15)
        Me.DataSelectedOnly.TabIndex = 29
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(75, 96)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 15)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "copy each"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label25
        '
        Me.Label25.Enabled = False
        Me.Label25.Location = New System.Drawing.Point(5, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(70, 15)
        Me.Label25.TabIndex = 35
        Me.Label25.Text = "selected only"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(4, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 16)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "start with"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 16)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "grouping"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(10, 45)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 15)
        Me.Label23.TabIndex = 28
        Me.Label23.Text = "Description"
        '
        'DataDescription
        '
        Me.DataDescription.Location = New System.Drawing.Point(10, 60)
        Me.DataDescription.Multiline = True
        Me.DataDescription.Name = "DataDescription"
        Me.DataDescription.Size = New System.Drawing.Size(238, 40)
        Me.DataDescription.TabIndex = 27
        Me.DataDescription.Text = "TextBox1"
        '
        'DataBTNSaveAsNew
        '
        Me.DataBTNSaveAsNew.Location = New System.Drawing.Point(184, 188)
        Me.DataBTNSaveAsNew.Name = "DataBTNSaveAsNew"
        Me.DataBTNSaveAsNew.Size = New System.Drawing.Size(65, 20)
        Me.DataBTNSaveAsNew.TabIndex = 26
        Me.DataBTNSaveAsNew.Text = "SaveAs"
        '
        'DataBTNRemove
        '
        Me.DataBTNRemove.Location = New System.Drawing.Point(184, 220)
        Me.DataBTNRemove.Name = "DataBTNRemove"
        Me.DataBTNRemove.Size = New System.Drawing.Size(65, 20)
        Me.DataBTNRemove.TabIndex = 25
        Me.DataBTNRemove.Text = "Remove"
        '
        'DataSelectorCBO
        '
        Me.DataSelectorCBO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataSelectorCBO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataSelectorCBO.Location = New System.Drawing.Point(10, 15)
        Me.DataSelectorCBO.Name = "DataSelectorCBO"
        Me.DataSelectorCBO.Size = New System.Drawing.Size(210, 21)
        Me.DataSelectorCBO.TabIndex = 23
        '
        'PageTab
        '
        Me.PageTab.BackColor = System.Drawing.SystemColors.Control
        Me.PageTab.Controls.Add(Me.GroupBox8)
        Me.PageTab.Controls.Add(Me.GroupBox2)
        Me.PageTab.Controls.Add(Me.GroupBox4)
        Me.PageTab.Controls.Add(Me.Label43)
        Me.PageTab.Location = New System.Drawing.Point(4, 4)
        Me.PageTab.Name = "PageTab"
        Me.PageTab.Size = New System.Drawing.Size(257, 250)
        Me.PageTab.TabIndex = 1
        Me.PageTab.Text = "Page"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Controls.Add(Me.zPageBkgColor)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Controls.Add(Me.zPageHeight)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.zPageWidth)
        Me.GroupBox8.Location = New System.Drawing.Point(10, 5)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(95, 90)
        Me.GroupBox8.TabIndex = 28
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Page"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(22, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 15)
        Me.Label15.TabIndex = 75
        Me.Label15.Text = "background"
        '
        'zPageBkgColor
        '
        Me.zPageBkgColor.BackColor = System.Drawing.Color.White
        Me.zPageBkgColor.Location = New System.Drawing.Point(7, 64)
        Me.zPageBkgColor.Name = "zPageBkgColor"
        Me.zPageBkgColor.Size = New System.Drawing.Size(9, 16)
        Me.zPageBkgColor.TabIndex = 74
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "width"
        '
        'zPageHeight
        '
        Me.zPageHeight.Location = New System.Drawing.Point(44, 36)
        Me.zPageHeight.Name = "zPageHeight"
        Me.zPageHeight.Size = New System.Drawing.Size(30, 20)
        Me.zPageHeight.TabIndex = 16
        Me.zPageHeight.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 16)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "height"
        '
        'zPageWidth
        '
        Me.zPageWidth.Location = New System.Drawing.Point(44, 16)
        Me.zPageWidth.Name = "zPageWidth"
        Me.zPageWidth.Size = New System.Drawing.Size(30, 20)
        Me.zPageWidth.TabIndex = 13
        Me.zPageWidth.Text = "0"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.zCardHeight)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.zCardLeft)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.zCardWidth)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.zCardTop)
        Me.GroupBox2.Controls.Add(Me.Label45)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.zNumCols)
        Me.GroupBox2.Controls.Add(Me.zNumRows)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 148)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(245, 80)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Page Cards"
        '
        'zCardHeight
        '
        Me.zCardHeight.Location = New System.Drawing.Point(40, 40)
        Me.zCardHeight.Name = "zCardHeight"
        Me.zCardHeight.Size = New System.Drawing.Size(30, 20)
        Me.zCardHeight.TabIndex = 31
        Me.zCardHeight.Text = "1100"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(5, 45)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 16)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "height"
        '
        'zCardLeft
        '
        Me.zCardLeft.Location = New System.Drawing.Point(190, 20)
        Me.zCardLeft.Name = "zCardLeft"
        Me.zCardLeft.Size = New System.Drawing.Size(30, 20)
        Me.zCardLeft.TabIndex = 28
        Me.zCardLeft.Text = "1100"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(165, 45)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(20, 16)
        Me.Label35.TabIndex = 33
        Me.Label35.Text = "top"
        '
        'zCardWidth
        '
        Me.zCardWidth.Location = New System.Drawing.Point(40, 20)
        Me.zCardWidth.Name = "zCardWidth"
        Me.zCardWidth.Size = New System.Drawing.Size(30, 20)
        Me.zCardWidth.TabIndex = 30
        Me.zCardWidth.Text = "1100"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(5, 25)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(31, 16)
        Me.Label36.TabIndex = 34
        Me.Label36.Text = "width"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(165, 25)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(19, 16)
        Me.Label42.TabIndex = 32
        Me.Label42.Text = "left"
        '
        'zCardTop
        '
        Me.zCardTop.Location = New System.Drawing.Point(190, 40)
        Me.zCardTop.Name = "zCardTop"
        Me.zCardTop.Size = New System.Drawing.Size(30, 20)
        Me.zCardTop.TabIndex = 29
        Me.zCardTop.Text = "1100"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(75, 25)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(25, 15)
        Me.Label45.TabIndex = 24
        Me.Label45.Text = "cols"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(75, 45)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(30, 15)
        Me.Label46.TabIndex = 25
        Me.Label46.Text = "rows"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'zNumCols
        '
        Me.zNumCols.Location = New System.Drawing.Point(105, 20)
        Me.zNumCols.Name = "zNumCols"
        Me.zNumCols.Size = New System.Drawing.Size(35, 20)
        Me.zNumCols.TabIndex = 26
        '
        'zNumRows
        '
        Me.zNumRows.Location = New System.Drawing.Point(105, 40)
        Me.zNumRows.Name = "zNumRows"
        Me.zNumRows.Size = New System.Drawing.Size(35, 20)
        Me.zNumRows.TabIndex = 27
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(5, 65)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(120, 10)
        Me.Label48.TabIndex = 6
        Me.Label48.Text = "Cards replicated based on size"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(165, 5)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(57, 16)
        Me.Label49.TabIndex = 5
        Me.Label49.Text = "card offset"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.zPageViewHeight)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.zPageViewLeft)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.zBorderLbl)
        Me.GroupBox4.Controls.Add(Me.Label58)
        Me.GroupBox4.Controls.Add(Me.Label59)
        Me.GroupBox4.Controls.Add(Me.zPageViewTop)
        Me.GroupBox4.Controls.Add(Me.zPageViewWidth)
        Me.GroupBox4.Location = New System.Drawing.Point(112, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(142, 90)
        Me.GroupBox4.TabIndex = 26
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Page View Area"
        '
        'zPageViewHeight
        '
        Me.zPageViewHeight.Location = New System.Drawing.Point(105, 35)
        Me.zPageViewHeight.Name = "zPageViewHeight"
        Me.zPageViewHeight.Size = New System.Drawing.Size(30, 20)
        Me.zPageViewHeight.TabIndex = 16
        Me.zPageViewHeight.Text = "1100"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(70, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(35, 16)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "height"
        '
        'zPageViewLeft
        '
        Me.zPageViewLeft.Location = New System.Drawing.Point(35, 15)
        Me.zPageViewLeft.Name = "zPageViewLeft"
        Me.zPageViewLeft.Size = New System.Drawing.Size(30, 20)
        Me.zPageViewLeft.TabIndex = 13
        Me.zPageViewLeft.Text = "1100"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 40)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(20, 16)
        Me.Label29.TabIndex = 20
        Me.Label29.Text = "top"
        '
        'zBorderLbl
        '
        Me.zBorderLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zBorderLbl.Location = New System.Drawing.Point(10, 60)
        Me.zBorderLbl.Name = "zBorderLbl"
        Me.zBorderLbl.Size = New System.Drawing.Size(120, 20)
        Me.zBorderLbl.TabIndex = 6
        Me.zBorderLbl.Text = "Page lies within the current paper size of 300x700"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(70, 20)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(31, 16)
        Me.Label58.TabIndex = 21
        Me.Label58.Text = "width"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(10, 20)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(19, 16)
        Me.Label59.TabIndex = 19
        Me.Label59.Text = "left"
        '
        'zPageViewTop
        '
        Me.zPageViewTop.Location = New System.Drawing.Point(35, 35)
        Me.zPageViewTop.Name = "zPageViewTop"
        Me.zPageViewTop.Size = New System.Drawing.Size(30, 20)
        Me.zPageViewTop.TabIndex = 14
        Me.zPageViewTop.Text = "1100"
        '
        'zPageViewWidth
        '
        Me.zPageViewWidth.Location = New System.Drawing.Point(104, 16)
        Me.zPageViewWidth.Name = "zPageViewWidth"
        Me.zPageViewWidth.Size = New System.Drawing.Size(30, 20)
        Me.zPageViewWidth.TabIndex = 13
        Me.zPageViewWidth.Text = "1100"
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(150, 235)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(115, 10)
        Me.Label43.TabIndex = 14
        Me.Label43.Text = "Values in hundreds of an inch"
        '
        'CardTab
        '
        Me.CardTab.Controls.Add(Me.CardAreasGroupBox)
        Me.CardTab.Controls.Add(Me.crdBorderGroupBox)
        Me.CardTab.Controls.Add(Me.GroupBox7)
        Me.CardTab.Location = New System.Drawing.Point(4, 4)
        Me.CardTab.Name = "CardTab"
        Me.CardTab.Size = New System.Drawing.Size(257, 250)
        Me.CardTab.TabIndex = 5
        Me.CardTab.Text = "Card"
        '
        'CardAreasGroupBox
        '
        Me.CardAreasGroupBox.Controls.Add(Me.Label13)
        Me.CardAreasGroupBox.Controls.Add(Me.Label14)
        Me.CardAreasGroupBox.Controls.Add(Me.crdTitleView)
        Me.CardAreasGroupBox.Controls.Add(Me.crdTitleCard)
        Me.CardAreasGroupBox.Controls.Add(Me.Label51)
        Me.CardAreasGroupBox.Controls.Add(Me.Label6)
        Me.CardAreasGroupBox.Controls.Add(Me.crdEnableViewChk)
        Me.CardAreasGroupBox.Controls.Add(Me.crdEditViewBtn)
        Me.CardAreasGroupBox.Controls.Add(Me.crdEditCardBtn)
        Me.CardAreasGroupBox.Location = New System.Drawing.Point(4, 132)
        Me.CardAreasGroupBox.Name = "CardAreasGroupBox"
        Me.CardAreasGroupBox.Size = New System.Drawing.Size(252, 68)
        Me.CardAreasGroupBox.TabIndex = 28
        Me.CardAreasGroupBox.TabStop = False
        Me.CardAreasGroupBox.Text = "Card Areas"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(184, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 16)
        Me.Label13.TabIndex = 90
        Me.Label13.Text = "enable"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(224, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 16)
        Me.Label14.TabIndex = 89
        Me.Label14.Text = "edit"
        '
        'crdTitleView
        '
        Me.crdTitleView.Location = New System.Drawing.Point(44, 44)
        Me.crdTitleView.Name = "crdTitleView"
        Me.crdTitleView.Size = New System.Drawing.Size(150, 13)
        Me.crdTitleView.TabIndex = 88
        Me.crdTitleView.Text = "view size is 250x400"
        '
        'crdTitleCard
        '
        Me.crdTitleCard.Location = New System.Drawing.Point(44, 24)
        Me.crdTitleCard.Name = "crdTitleCard"
        Me.crdTitleCard.Size = New System.Drawing.Size(150, 13)
        Me.crdTitleCard.TabIndex = 87
        Me.crdTitleCard.Text = "card size is 300x700"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(4, 44)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(35, 13)
        Me.Label51.TabIndex = 85
        Me.Label51.Text = "view"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 83
        Me.Label6.Text = "card"
        '
        'crdEnableViewChk
        '
        Me.crdEnableViewChk.Checked = True
        Me.crdEnableViewChk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.crdEnableViewChk.Location = New System.Drawing.Point(204, 44)
        Me.crdEnableViewChk.Name = "crdEnableViewChk"
        Me.crdEnableViewChk.Size = New System.Drawing.Size(15, 15)
        Me.crdEnableViewChk.TabIndex = 86
        '
        'crdEditViewBtn
        '
        Me.crdEditViewBtn.Location = New System.Drawing.Point(229, 44)
        Me.crdEditViewBtn.Name = "crdEditViewBtn"
        Me.crdEditViewBtn.Size = New System.Drawing.Size(15, 10)
        Me.crdEditViewBtn.TabIndex = 84
        '
        'crdEditCardBtn
        '
        Me.crdEditCardBtn.Location = New System.Drawing.Point(229, 24)
        Me.crdEditCardBtn.Name = "crdEditCardBtn"
        Me.crdEditCardBtn.Size = New System.Drawing.Size(15, 10)
        Me.crdEditCardBtn.TabIndex = 82
        '
        'crdBorderGroupBox
        '
        Me.crdBorderGroupBox.Controls.Add(Me.crdBorderWidth)
        Me.crdBorderGroupBox.Controls.Add(Me.crdBorderLblColor)
        Me.crdBorderGroupBox.Controls.Add(Me.crdBorderLblWidth)
        Me.crdBorderGroupBox.Controls.Add(Me.crdBorderVisible)
        Me.crdBorderGroupBox.Controls.Add(Me.crdBorderColor)
        Me.crdBorderGroupBox.Location = New System.Drawing.Point(10, 5)
        Me.crdBorderGroupBox.Name = "crdBorderGroupBox"
        Me.crdBorderGroupBox.Size = New System.Drawing.Size(95, 90)
        Me.crdBorderGroupBox.TabIndex = 27
        Me.crdBorderGroupBox.TabStop = False
        Me.crdBorderGroupBox.Text = "Card Border"
        '
        'crdBorderWidth
        '
        Me.crdBorderWidth.Location = New System.Drawing.Point(10, 60)
        Me.crdBorderWidth.Name = "crdBorderWidth"
        Me.crdBorderWidth.Size = New System.Drawing.Size(40, 20)
        Me.crdBorderWidth.TabIndex = 16
        Me.crdBorderWidth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'crdBorderLblColor
        '
        Me.crdBorderLblColor.Location = New System.Drawing.Point(25, 40)
        Me.crdBorderLblColor.Name = "crdBorderLblColor"
        Me.crdBorderLblColor.Size = New System.Drawing.Size(35, 15)
        Me.crdBorderLblColor.TabIndex = 15
        Me.crdBorderLblColor.Text = "color"
        '
        'crdBorderLblWidth
        '
        Me.crdBorderLblWidth.Location = New System.Drawing.Point(55, 65)
        Me.crdBorderLblWidth.Name = "crdBorderLblWidth"
        Me.crdBorderLblWidth.Size = New System.Drawing.Size(35, 15)
        Me.crdBorderLblWidth.TabIndex = 14
        Me.crdBorderLblWidth.Text = "width"
        '
        'crdBorderVisible
        '
        Me.crdBorderVisible.Location = New System.Drawing.Point(10, 20)
        Me.crdBorderVisible.Name = "crdBorderVisible"
        Me.crdBorderVisible.Size = New System.Drawing.Size(60, 15)
        Me.crdBorderVisible.TabIndex = 12
        Me.crdBorderVisible.Text = "visible"
        '
        'crdBorderColor
        '
        Me.crdBorderColor.Location = New System.Drawing.Point(10, 40)
        Me.crdBorderColor.Name = "crdBorderColor"
        Me.crdBorderColor.Size = New System.Drawing.Size(10, 15)
        Me.crdBorderColor.TabIndex = 8
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.txtColor)
        Me.GroupBox7.Controls.Add(Me.crdBkgLblBackground)
        Me.GroupBox7.Controls.Add(Me.crdBkgColor)
        Me.GroupBox7.Location = New System.Drawing.Point(125, 5)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(110, 65)
        Me.GroupBox7.TabIndex = 26
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Card"
        '
        'Label4
        '
        Me.Label4.Enabled = False
        Me.Label4.Location = New System.Drawing.Point(25, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "default font"
        '
        'txtColor
        '
        Me.txtColor.BackColor = System.Drawing.Color.Black
        Me.txtColor.Enabled = False
        Me.txtColor.Location = New System.Drawing.Point(10, 40)
        Me.txtColor.Name = "txtColor"
        Me.txtColor.Size = New System.Drawing.Size(9, 16)
        Me.txtColor.TabIndex = 10
        '
        'crdBkgLblBackground
        '
        Me.crdBkgLblBackground.Location = New System.Drawing.Point(25, 20)
        Me.crdBkgLblBackground.Name = "crdBkgLblBackground"
        Me.crdBkgLblBackground.Size = New System.Drawing.Size(65, 15)
        Me.crdBkgLblBackground.TabIndex = 7
        Me.crdBkgLblBackground.Text = "background"
        '
        'crdBkgColor
        '
        Me.crdBkgColor.BackColor = System.Drawing.Color.White
        Me.crdBkgColor.Location = New System.Drawing.Point(10, 20)
        Me.crdBkgColor.Name = "crdBkgColor"
        Me.crdBkgColor.Size = New System.Drawing.Size(9, 16)
        Me.crdBkgColor.TabIndex = 6
        '
        'ViewTab
        '
        Me.ViewTab.Controls.Add(Me.imgFrameGroupBox)
        Me.ViewTab.Controls.Add(Me.imgViewGroupBox)
        Me.ViewTab.Controls.Add(Me.GroupBox1)
        Me.ViewTab.Controls.Add(Me.Label47)
        Me.ViewTab.Location = New System.Drawing.Point(4, 4)
        Me.ViewTab.Name = "ViewTab"
        Me.ViewTab.Size = New System.Drawing.Size(257, 250)
        Me.ViewTab.TabIndex = 0
        Me.ViewTab.Text = "View"
        '
        'imgFrameGroupBox
        '
        Me.imgFrameGroupBox.Controls.Add(Me.imgFrameLblColor)
        Me.imgFrameGroupBox.Controls.Add(Me.imgFrameLblWidth)
        Me.imgFrameGroupBox.Controls.Add(Me.imgFrameWidth)
        Me.imgFrameGroupBox.Controls.Add(Me.imgFrameVisible)
        Me.imgFrameGroupBox.Controls.Add(Me.imgFrameColor)
        Me.imgFrameGroupBox.Location = New System.Drawing.Point(10, 5)
        Me.imgFrameGroupBox.Name = "imgFrameGroupBox"
        Me.imgFrameGroupBox.Size = New System.Drawing.Size(95, 95)
        Me.imgFrameGroupBox.TabIndex = 30
        Me.imgFrameGroupBox.TabStop = False
        Me.imgFrameGroupBox.Text = "View Frame"
        '
        'imgFrameLblColor
        '
        Me.imgFrameLblColor.Location = New System.Drawing.Point(25, 40)
        Me.imgFrameLblColor.Name = "imgFrameLblColor"
        Me.imgFrameLblColor.Size = New System.Drawing.Size(35, 15)
        Me.imgFrameLblColor.TabIndex = 15
        Me.imgFrameLblColor.Text = "color"
        '
        'imgFrameLblWidth
        '
        Me.imgFrameLblWidth.Location = New System.Drawing.Point(55, 60)
        Me.imgFrameLblWidth.Name = "imgFrameLblWidth"
        Me.imgFrameLblWidth.Size = New System.Drawing.Size(35, 15)
        Me.imgFrameLblWidth.TabIndex = 14
        Me.imgFrameLblWidth.Text = "width"
        '
        'imgFrameWidth
        '
        Me.imgFrameWidth.Location = New System.Drawing.Point(10, 60)
        Me.imgFrameWidth.Name = "imgFrameWidth"
        Me.imgFrameWidth.Size = New System.Drawing.Size(40, 20)
        Me.imgFrameWidth.TabIndex = 13
        Me.imgFrameWidth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'imgFrameVisible
        '
        Me.imgFrameVisible.Location = New System.Drawing.Point(10, 20)
        Me.imgFrameVisible.Name = "imgFrameVisible"
        Me.imgFrameVisible.Size = New System.Drawing.Size(60, 15)
        Me.imgFrameVisible.TabIndex = 12
        Me.imgFrameVisible.Text = "visible"
        '
        'imgFrameColor
        '
        Me.imgFrameColor.Location = New System.Drawing.Point(10, 40)
        Me.imgFrameColor.Name = "imgFrameColor"
        Me.imgFrameColor.Size = New System.Drawing.Size(10, 15)
        Me.imgFrameColor.TabIndex = 8
        '
        'imgViewGroupBox
        '
        Me.imgViewGroupBox.Controls.Add(Me.imgViewTypeCBO)
        Me.imgViewGroupBox.Controls.Add(Me.imgRotateCBO)
        Me.imgViewGroupBox.Controls.Add(Me.imgFlipCBO)
        Me.imgViewGroupBox.Location = New System.Drawing.Point(125, 5)
        Me.imgViewGroupBox.Name = "imgViewGroupBox"
        Me.imgViewGroupBox.Size = New System.Drawing.Size(115, 95)
        Me.imgViewGroupBox.TabIndex = 24
        Me.imgViewGroupBox.TabStop = False
        Me.imgViewGroupBox.Text = "View"
        '
        'imgViewTypeCBO
        '
        Me.imgViewTypeCBO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.imgViewTypeCBO.Location = New System.Drawing.Point(10, 15)
        Me.imgViewTypeCBO.Name = "imgViewTypeCBO"
        Me.imgViewTypeCBO.Size = New System.Drawing.Size(100, 21)
        Me.imgViewTypeCBO.TabIndex = 26
        '
        'imgRotateCBO
        '
        Me.imgRotateCBO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.imgRotateCBO.Location = New System.Drawing.Point(10, 40)
        Me.imgRotateCBO.Name = "imgRotateCBO"
        Me.imgRotateCBO.Size = New System.Drawing.Size(100, 21)
        Me.imgRotateCBO.TabIndex = 28
        '
        'imgFlipCBO
        '
        Me.imgFlipCBO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.imgFlipCBO.Location = New System.Drawing.Point(10, 65)
        Me.imgFlipCBO.Name = "imgFlipCBO"
        Me.imgFlipCBO.Size = New System.Drawing.Size(100, 21)
        Me.imgFlipCBO.TabIndex = 27
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.zViewHeight)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.zViewLeft)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.zViewWidth)
        Me.GroupBox1.Controls.Add(Me.zViewLblCardSize)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.zViewSeptum)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.zViewTop)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 110)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 102)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "View Area"
        '
        'zViewHeight
        '
        Me.zViewHeight.Location = New System.Drawing.Point(120, 35)
        Me.zViewHeight.Name = "zViewHeight"
        Me.zViewHeight.Size = New System.Drawing.Size(30, 20)
        Me.zViewHeight.TabIndex = 16
        Me.zViewHeight.Text = "1100"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(85, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 16)
        Me.Label21.TabIndex = 22
        Me.Label21.Text = "height"
        '
        'zViewLeft
        '
        Me.zViewLeft.Location = New System.Drawing.Point(50, 15)
        Me.zViewLeft.Name = "zViewLeft"
        Me.zViewLeft.Size = New System.Drawing.Size(30, 20)
        Me.zViewLeft.TabIndex = 13
        Me.zViewLeft.Text = "1100"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(25, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(20, 16)
        Me.Label27.TabIndex = 20
        Me.Label27.Text = "top"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(80, 65)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(31, 16)
        Me.Label32.TabIndex = 25
        Me.Label32.Text = "width"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(5, 65)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(41, 16)
        Me.Label39.TabIndex = 17
        Me.Label39.Text = "septum"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'zViewWidth
        '
        Me.zViewWidth.Location = New System.Drawing.Point(120, 16)
        Me.zViewWidth.Name = "zViewWidth"
        Me.zViewWidth.Size = New System.Drawing.Size(32, 20)
        Me.zViewWidth.TabIndex = 26
        Me.zViewWidth.Text = "1100"
        '
        'zViewLblCardSize
        '
        Me.zViewLblCardSize.AutoSize = True
        Me.zViewLblCardSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zViewLblCardSize.Location = New System.Drawing.Point(5, 85)
        Me.zViewLblCardSize.Name = "zViewLblCardSize"
        Me.zViewLblCardSize.Size = New System.Drawing.Size(151, 13)
        Me.zViewLblCardSize.TabIndex = 6
        Me.zViewLblCardSize.Text = "View lies within the card size of 300x700"
        Me.zViewLblCardSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(85, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(31, 16)
        Me.Label26.TabIndex = 21
        Me.Label26.Text = "width"
        '
        'zViewSeptum
        '
        Me.zViewSeptum.Location = New System.Drawing.Point(50, 60)
        Me.zViewSeptum.Name = "zViewSeptum"
        Me.zViewSeptum.Size = New System.Drawing.Size(30, 20)
        Me.zViewSeptum.TabIndex = 18
        Me.zViewSeptum.Text = "1100"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(25, 20)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(19, 16)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "left"
        '
        'zViewTop
        '
        Me.zViewTop.Location = New System.Drawing.Point(50, 35)
        Me.zViewTop.Name = "zViewTop"
        Me.zViewTop.Size = New System.Drawing.Size(30, 20)
        Me.zViewTop.TabIndex = 14
        Me.zViewTop.Text = "1100"
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(150, 235)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(115, 10)
        Me.Label47.TabIndex = 5
        Me.Label47.Text = "Values in hundreds of an inch"
        '
        'LabelTab
        '
        Me.LabelTab.Controls.Add(Me.CardLabelsGroupBox)
        Me.LabelTab.Controls.Add(Me.PageLabelsGroupBox)
        Me.LabelTab.Location = New System.Drawing.Point(4, 4)
        Me.LabelTab.Name = "LabelTab"
        Me.LabelTab.Size = New System.Drawing.Size(257, 250)
        Me.LabelTab.TabIndex = 4
        Me.LabelTab.Text = "Labels"
        '
        'CardLabelsGroupBox
        '
        Me.CardLabelsGroupBox.Controls.Add(Me.crdTitleText4)
        Me.CardLabelsGroupBox.Controls.Add(Me.Label9)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdTitleText3)
        Me.CardLabelsGroupBox.Controls.Add(Me.Label12)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdEnableText4Chk)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdEnableText3Chk)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdEditText4Btn)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdEditText3Btn)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdTitleText2)
        Me.CardLabelsGroupBox.Controls.Add(Me.Label55)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdTitleText1)
        Me.CardLabelsGroupBox.Controls.Add(Me.Label53)
        Me.CardLabelsGroupBox.Controls.Add(Me.Label2)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdEnableText2Chk)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdEnableText1Chk)
        Me.CardLabelsGroupBox.Controls.Add(Me.Label3)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdEditText2Btn)
        Me.CardLabelsGroupBox.Controls.Add(Me.crdEditText1Btn)
        Me.CardLabelsGroupBox.Location = New System.Drawing.Point(0, 92)
        Me.CardLabelsGroupBox.Name = "CardLabelsGroupBox"
        Me.CardLabelsGroupBox.Size = New System.Drawing.Size(255, 100)
        Me.CardLabelsGroupBox.TabIndex = 26
        Me.CardLabelsGroupBox.TabStop = False
        Me.CardLabelsGroupBox.Text = "Card Labels"
        '
        'crdTitleText4
        '
        Me.crdTitleText4.Enabled = False
        Me.crdTitleText4.Location = New System.Drawing.Point(45, 80)
        Me.crdTitleText4.Name = "crdTitleText4"
        Me.crdTitleText4.Size = New System.Drawing.Size(150, 13)
        Me.crdTitleText4.TabIndex = 88
        Me.crdTitleText4.Text = "--- none ---"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(5, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 86
        Me.Label9.Text = "label 4"
        '
        'crdTitleText3
        '
        Me.crdTitleText3.Enabled = False
        Me.crdTitleText3.Location = New System.Drawing.Point(45, 60)
        Me.crdTitleText3.Name = "crdTitleText3"
        Me.crdTitleText3.Size = New System.Drawing.Size(150, 13)
        Me.crdTitleText3.TabIndex = 84
        Me.crdTitleText3.Text = "--- none ---"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(5, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 83
        Me.Label12.Text = "label 3"
        '
        'crdEnableText4Chk
        '
        Me.crdEnableText4Chk.Enabled = False
        Me.crdEnableText4Chk.Location = New System.Drawing.Point(205, 80)
        Me.crdEnableText4Chk.Name = "crdEnableText4Chk"
        Me.crdEnableText4Chk.Size = New System.Drawing.Size(15, 15)
        Me.crdEnableText4Chk.TabIndex = 89
        '
        'crdEnableText3Chk
        '
        Me.crdEnableText3Chk.Enabled = False
        Me.crdEnableText3Chk.Location = New System.Drawing.Point(205, 60)
        Me.crdEnableText3Chk.Name = "crdEnableText3Chk"
        Me.crdEnableText3Chk.Size = New System.Drawing.Size(15, 15)
        Me.crdEnableText3Chk.TabIndex = 87
        '
        'crdEditText4Btn
        '
        Me.crdEditText4Btn.Location = New System.Drawing.Point(230, 80)
        Me.crdEditText4Btn.Name = "crdEditText4Btn"
        Me.crdEditText4Btn.Size = New System.Drawing.Size(15, 10)
        Me.crdEditText4Btn.TabIndex = 85
        '
        'crdEditText3Btn
        '
        Me.crdEditText3Btn.Location = New System.Drawing.Point(230, 60)
        Me.crdEditText3Btn.Name = "crdEditText3Btn"
        Me.crdEditText3Btn.Size = New System.Drawing.Size(15, 10)
        Me.crdEditText3Btn.TabIndex = 82
        '
        'crdTitleText2
        '
        Me.crdTitleText2.Enabled = False
        Me.crdTitleText2.Location = New System.Drawing.Point(45, 40)
        Me.crdTitleText2.Name = "crdTitleText2"
        Me.crdTitleText2.Size = New System.Drawing.Size(150, 13)
        Me.crdTitleText2.TabIndex = 79
        Me.crdTitleText2.Text = "--- none ---"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(5, 40)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(40, 13)
        Me.Label55.TabIndex = 78
        Me.Label55.Text = "label 2"
        '
        'crdTitleText1
        '
        Me.crdTitleText1.Enabled = False
        Me.crdTitleText1.Location = New System.Drawing.Point(45, 20)
        Me.crdTitleText1.Name = "crdTitleText1"
        Me.crdTitleText1.Size = New System.Drawing.Size(150, 13)
        Me.crdTitleText1.TabIndex = 75
        Me.crdTitleText1.Text = "--- none ---"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(5, 20)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(40, 13)
        Me.Label53.TabIndex = 74
        Me.Label53.Text = "label 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(185, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "enable"
        '
        'crdEnableText2Chk
        '
        Me.crdEnableText2Chk.Enabled = False
        Me.crdEnableText2Chk.Location = New System.Drawing.Point(205, 40)
        Me.crdEnableText2Chk.Name = "crdEnableText2Chk"
        Me.crdEnableText2Chk.Size = New System.Drawing.Size(15, 15)
        Me.crdEnableText2Chk.TabIndex = 80
        '
        'crdEnableText1Chk
        '
        Me.crdEnableText1Chk.Enabled = False
        Me.crdEnableText1Chk.Location = New System.Drawing.Point(205, 20)
        Me.crdEnableText1Chk.Name = "crdEnableText1Chk"
        Me.crdEnableText1Chk.Size = New System.Drawing.Size(15, 15)
        Me.crdEnableText1Chk.TabIndex = 79
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(225, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 16)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "edit"
        '
        'crdEditText2Btn
        '
        Me.crdEditText2Btn.Location = New System.Drawing.Point(230, 40)
        Me.crdEditText2Btn.Name = "crdEditText2Btn"
        Me.crdEditText2Btn.Size = New System.Drawing.Size(15, 10)
        Me.crdEditText2Btn.TabIndex = 77
        '
        'crdEditText1Btn
        '
        Me.crdEditText1Btn.Location = New System.Drawing.Point(230, 20)
        Me.crdEditText1Btn.Name = "crdEditText1Btn"
        Me.crdEditText1Btn.Size = New System.Drawing.Size(15, 10)
        Me.crdEditText1Btn.TabIndex = 73
        '
        'PageLabelsGroupBox
        '
        Me.PageLabelsGroupBox.BackColor = System.Drawing.SystemColors.Control
        Me.PageLabelsGroupBox.Controls.Add(Me.PageEnableText2Chk)
        Me.PageLabelsGroupBox.Controls.Add(Me.PageEnableText1Chk)
        Me.PageLabelsGroupBox.Controls.Add(Me.Label56)
        Me.PageLabelsGroupBox.Controls.Add(Me.PageEditText2Btn)
        Me.PageLabelsGroupBox.Controls.Add(Me.PageEditText1Btn)
        Me.PageLabelsGroupBox.Controls.Add(Me.Label50)
        Me.PageLabelsGroupBox.Controls.Add(Me.PageTitleText2)
        Me.PageLabelsGroupBox.Controls.Add(Me.Label10)
        Me.PageLabelsGroupBox.Controls.Add(Me.PageTitleText1)
        Me.PageLabelsGroupBox.Controls.Add(Me.Label44)
        Me.PageLabelsGroupBox.Location = New System.Drawing.Point(4, 12)
        Me.PageLabelsGroupBox.Name = "PageLabelsGroupBox"
        Me.PageLabelsGroupBox.Size = New System.Drawing.Size(250, 60)
        Me.PageLabelsGroupBox.TabIndex = 16
        Me.PageLabelsGroupBox.TabStop = False
        Me.PageLabelsGroupBox.Text = "Page Labels"
        '
        'PageEnableText2Chk
        '
        Me.PageEnableText2Chk.Enabled = False
        Me.PageEnableText2Chk.Location = New System.Drawing.Point(200, 40)
        Me.PageEnableText2Chk.Name = "PageEnableText2Chk"
        Me.PageEnableText2Chk.Size = New System.Drawing.Size(15, 15)
        Me.PageEnableText2Chk.TabIndex = 78
        '
        'PageEnableText1Chk
        '
        Me.PageEnableText1Chk.Enabled = False
        Me.PageEnableText1Chk.Location = New System.Drawing.Point(200, 20)
        Me.PageEnableText1Chk.Name = "PageEnableText1Chk"
        Me.PageEnableText1Chk.Size = New System.Drawing.Size(15, 15)
        Me.PageEnableText1Chk.TabIndex = 77
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(180, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(38, 16)
        Me.Label56.TabIndex = 76
        Me.Label56.Text = "enable"
        '
        'PageEditText2Btn
        '
        Me.PageEditText2Btn.Location = New System.Drawing.Point(225, 40)
        Me.PageEditText2Btn.Name = "PageEditText2Btn"
        Me.PageEditText2Btn.Size = New System.Drawing.Size(15, 10)
        Me.PageEditText2Btn.TabIndex = 75
        '
        'PageEditText1Btn
        '
        Me.PageEditText1Btn.Location = New System.Drawing.Point(225, 20)
        Me.PageEditText1Btn.Name = "PageEditText1Btn"
        Me.PageEditText1Btn.Size = New System.Drawing.Size(15, 10)
        Me.PageEditText1Btn.TabIndex = 74
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(220, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(22, 16)
        Me.Label50.TabIndex = 73
        Me.Label50.Text = "edit"
        '
        'PageTitleText2
        '
        Me.PageTitleText2.Enabled = False
        Me.PageTitleText2.Location = New System.Drawing.Point(50, 40)
        Me.PageTitleText2.Name = "PageTitleText2"
        Me.PageTitleText2.Size = New System.Drawing.Size(140, 13)
        Me.PageTitleText2.TabIndex = 72
        Me.PageTitleText2.Text = "--- none ---"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(5, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 71
        Me.Label10.Text = "label 2"
        '
        'PageTitleText1
        '
        Me.PageTitleText1.Enabled = False
        Me.PageTitleText1.Location = New System.Drawing.Point(50, 20)
        Me.PageTitleText1.Name = "PageTitleText1"
        Me.PageTitleText1.Size = New System.Drawing.Size(140, 13)
        Me.PageTitleText1.TabIndex = 68
        Me.PageTitleText1.Text = "--- none ---"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(5, 20)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(40, 13)
        Me.Label44.TabIndex = 67
        Me.Label44.Text = "label 1"
        '
        'DataBTNSave
        '
        Me.DataBTNSave.BackColor = System.Drawing.SystemColors.Control
        Me.DataBTNSave.Location = New System.Drawing.Point(4, 4)
        Me.DataBTNSave.Name = "DataBTNSave"
        Me.DataBTNSave.Size = New System.Drawing.Size(72, 20)
        Me.DataBTNSave.TabIndex = 24
        Me.DataBTNSave.Text = "save config"
        '
        'TabTitle
        '
        Me.TabTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabTitle.Location = New System.Drawing.Point(80, 8)
        Me.TabTitle.Name = "TabTitle"
        Me.TabTitle.Size = New System.Drawing.Size(179, 15)
        Me.TabTitle.TabIndex = 22
        Me.TabTitle.Text = "TabTitle"
        Me.TabTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        Me.ErrorProvider.DataMember = ""
        '
        'HeaderPanel
        '
        Me.HeaderPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.HeaderPanel.Controls.Add(Me.TabTitle)
        Me.HeaderPanel.Controls.Add(Me.DataBTNSave)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Size = New System.Drawing.Size(466, 24)
        Me.HeaderPanel.TabIndex = 26
        '
        'Page_Prep
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(466, 310)
        Me.ControlBox = False
        Me.Controls.Add(Me.PreviewViewPanel)
        Me.Controls.Add(Me.PreviewControlsPanel)
        Me.Controls.Add(Me.TabPanel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(468, 308)
        Me.Name = "Page_Prep"
        Me.ShowInTaskbar = False
        Me.PreviewViewPanel.ResumeLayout(False)
        Me.PreviewControlsPanel.ResumeLayout(False)
        CType(Me.PreviewPageNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPanel.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.DataTab.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.DataCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageTab.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.zNumCols, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.zNumRows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.CardTab.ResumeLayout(False)
        Me.CardAreasGroupBox.ResumeLayout(False)
        Me.crdBorderGroupBox.ResumeLayout(False)
        CType(Me.crdBorderWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.ViewTab.ResumeLayout(False)
        Me.imgFrameGroupBox.ResumeLayout(False)
        CType(Me.imgFrameWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.imgViewGroupBox.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.LabelTab.ResumeLayout(False)
        Me.CardLabelsGroupBox.ResumeLayout(False)
        Me.PageLabelsGroupBox.ResumeLayout(False)
        Me.HeaderPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
