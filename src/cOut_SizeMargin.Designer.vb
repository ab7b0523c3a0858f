Partial Class cOut_SizeMargin
    Inherits System.Windows.Forms.UserControl

    'UserControl Überschreibungen löschen nach dem Löschen in der Komponentenliste
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub


    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWidth = New System.Windows.Forms.Label
        Me.margin_title = New System.Windows.Forms.Label
        Me.cMargin = New cMargin
        Me.size_width = New belleroLib.cNumUpDown
        Me.size_title = New System.Windows.Forms.Label
        Me.lblHeight = New System.Windows.Forms.Label
        Me.size_height = New belleroLib.cNumUpDown
        Me.SuspendLayout()
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(5, 50)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(22, 13)
        Me.lblWidth.TabIndex = 108
        Me.lblWidth.Text = "width"
        '
        'margin_title
        '
        Me.margin_title.Location = New System.Drawing.Point(10, 80)
        Me.margin_title.Name = "margin_title"
        Me.margin_title.Size = New System.Drawing.Size(150, 16)
        Me.margin_title.TabIndex = 109
        Me.margin_title.Text = "Margin"
        Me.margin_title.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cMargin
        '
        Me.cMargin.m_valBottom = 0.0!
        Me.cMargin.m_valLeft = 0.0!
        Me.cMargin.m_valRight = 0.0!
        Me.cMargin.m_valTop = 0.0!
        Me.cMargin.Location = New System.Drawing.Point(5, 100)
        Me.cMargin.Name = "margin"
        Me.cMargin.Size = New System.Drawing.Size(160, 80)
        Me.cMargin.TabIndex = 103
        '
        'size_width
        '
        Me.size_width.a_Value = 0.0!
        Me.size_width.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.size_width.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.size_width.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.size_width.Location = New System.Drawing.Point(5, 25)
        Me.size_width.Name = "size_width"
        Me.size_width.Size = New System.Drawing.Size(75, 20)
        Me.size_width.TabIndex = 107
        '
        'size_title
        '
        Me.size_title.Location = New System.Drawing.Point(10, 5)
        Me.size_title.Name = "size_title"
        Me.size_title.Size = New System.Drawing.Size(150, 15)
        Me.size_title.TabIndex = 104
        Me.size_title.Text = "Size"
        Me.size_title.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.Location = New System.Drawing.Point(90, 50)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(26, 13)
        Me.lblHeight.TabIndex = 106
        Me.lblHeight.Text = "height"
        '
        'size_height
        '
        Me.size_height.a_Value = 0.0!
        Me.size_height.Increment_course = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.size_height.Increment_fine = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.size_height.Increment_xfine = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.size_height.Location = New System.Drawing.Point(90, 25)
        Me.size_height.Name = "size_height"
        Me.size_height.Size = New System.Drawing.Size(75, 20)
        Me.size_height.TabIndex = 105
        '
        'cOut_SizeMargin
        '
        Me.Controls.Add(Me.lblWidth)
        Me.Controls.Add(Me.margin_title)
        Me.Controls.Add(Me.cMargin)
        Me.Controls.Add(Me.size_width)
        Me.Controls.Add(Me.size_title)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.size_height)
        Me.Name = "cOut_SizeMargin"
        Me.Size = New System.Drawing.Size(170, 190)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents margin_title As System.Windows.Forms.Label
    Friend WithEvents size_title As System.Windows.Forms.Label
    Private WithEvents lblWidth As System.Windows.Forms.Label
    Private WithEvents cMargin As cMargin
    Private WithEvents size_width As belleroLib.cNumUpDown
    Private WithEvents lblHeight As System.Windows.Forms.Label
    Private WithEvents size_height As belleroLib.cNumUpDown
End Class
