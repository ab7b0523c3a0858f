Partial Class PageProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.components = New System.ComponentModel.Container
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblPage = New System.Windows.Forms.Label
        Me.lblSlideTitle = New System.Windows.Forms.Label
        Me.lblSlide = New System.Windows.Forms.Label
        Me.lblCurrently = New System.Windows.Forms.Label
        Me.btnAbort = New System.Windows.Forms.Button
        Me.btnEnd = New System.Windows.Forms.Button
        Me.btnPause = New System.Windows.Forms.Button
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(359, 30)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Print/Save"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblPage
        '
        Me.lblPage.Location = New System.Drawing.Point(145, 55)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(120, 15)
        Me.lblPage.TabIndex = 1
        Me.lblPage.Text = "Page 1 of 5"
        '
        'lblSlideTitle
        '
        Me.lblSlideTitle.Location = New System.Drawing.Point(20, 100)
        Me.lblSlideTitle.Name = "lblSlideTitle"
        Me.lblSlideTitle.Size = New System.Drawing.Size(285, 15)
        Me.lblSlideTitle.TabIndex = 2
        Me.lblSlideTitle.Text = "Working on slide titled ""Align"""
        '
        'lblSlide
        '
        Me.lblSlide.Location = New System.Drawing.Point(145, 75)
        Me.lblSlide.Name = "lblSlide"
        Me.lblSlide.Size = New System.Drawing.Size(170, 15)
        Me.lblSlide.TabIndex = 3
        Me.lblSlide.Text = "Slide 1 of 12 slides on this page"
        '
        'lblCurrently
        '
        Me.lblCurrently.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrently.Location = New System.Drawing.Point(20, 55)
        Me.lblCurrently.Name = "lblCurrently"
        Me.lblCurrently.Size = New System.Drawing.Size(120, 15)
        Me.lblCurrently.TabIndex = 4
        Me.lblCurrently.Text = "Currently Rendering:"
        Me.lblCurrently.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnAbort
        '
        Me.btnAbort.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnAbort.Location = New System.Drawing.Point(265, 160)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(65, 20)
        Me.btnAbort.TabIndex = 5
        Me.btnAbort.Text = "Abort"
        Me.ToolTips.SetToolTip(Me.btnAbort, "Abort current printing")
        '
        'btnEnd
        '
        Me.btnEnd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEnd.Location = New System.Drawing.Point(265, 135)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(65, 20)
        Me.btnEnd.TabIndex = 6
        Me.btnEnd.Text = "End"
        Me.ToolTips.SetToolTip(Me.btnEnd, "End printing with current page")
        '
        'btnPause
        '
        Me.btnPause.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.btnPause.Enabled = False
        Me.btnPause.Location = New System.Drawing.Point(25, 155)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(65, 20)
        Me.btnPause.TabIndex = 7
        Me.btnPause.Text = "Pause"
        Me.ToolTips.SetToolTip(Me.btnPause, "Pause printing")
        '
        'PageProgress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(359, 191)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.lblCurrently)
        Me.Controls.Add(Me.lblSlide)
        Me.Controls.Add(Me.lblSlideTitle)
        Me.Controls.Add(Me.lblPage)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "PageProgress"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents lblSlide As System.Windows.Forms.Label
    Friend WithEvents lblSlideTitle As System.Windows.Forms.Label
    Friend WithEvents lblCurrently As System.Windows.Forms.Label
    Private WithEvents btnAbort As System.Windows.Forms.Button
    Private WithEvents btnEnd As System.Windows.Forms.Button
    Private WithEvents btnPause As System.Windows.Forms.Button

End Class
