Namespace belleroLib
Partial Class cShowToolBar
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cShowToolBar))
        Me.ilShow = New System.Windows.Forms.ImageList(Me.components)
        Me.ShowToolBar = New System.Windows.Forms.ToolBar
        Me.show_btnRun = New System.Windows.Forms.ToolBarButton
        Me.show_btnPause = New System.Windows.Forms.ToolBarButton
        Me.show_btnGoPrevious = New System.Windows.Forms.ToolBarButton
        Me.show_btnGoNext = New System.Windows.Forms.ToolBarButton
        Me.show_btnStop = New System.Windows.Forms.ToolBarButton
        Me.SuspendLayout()
        '
        'ilShow
        '
        Me.ilShow.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilShow.ImageStream = CType(resources.GetObject("ilShow.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilShow.TransparentColor = System.Drawing.Color.Transparent
        '
        'ShowToolBar
        '
        Me.ShowToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ShowToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.show_btnRun, Me.show_btnPause, Me.show_btnGoPrevious, Me.show_btnGoNext, Me.show_btnStop})
        Me.ShowToolBar.Divider = False
        Me.ShowToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ShowToolBar.DropDownArrows = True
        Me.ShowToolBar.ImageList = Me.ilShow
        Me.ShowToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ShowToolBar.Name = "ShowToolBar"
        Me.ShowToolBar.ShowToolTips = True
        Me.ShowToolBar.Size = New System.Drawing.Size(125, 26)
        Me.ShowToolBar.TabIndex = 1
        '
        'show_btnRun
        '
        Me.show_btnRun.ImageIndex = 4
        Me.show_btnRun.ToolTipText = "run slide show"
        '
        'show_btnPause
        '
        Me.show_btnPause.ImageIndex = 2
        Me.show_btnPause.ToolTipText = "pause slide show"
        '
        'show_btnGoPrevious
        '
        Me.show_btnGoPrevious.ImageIndex = 0
        Me.show_btnGoPrevious.ToolTipText = "goto previous slide"
        '
        'show_btnGoNext
        '
        Me.show_btnGoNext.ImageIndex = 1
        Me.show_btnGoNext.ToolTipText = "goto next slide"
        '
        'show_btnStop
        '
        Me.show_btnStop.ImageIndex = 3
        Me.show_btnStop.ToolTipText = "stop slide show"
        '
        'cShowToolBar
        '
        Me.Controls.Add(Me.ShowToolBar)
        Me.Name = "cShowToolBar"
        Me.Size = New System.Drawing.Size(130, 35)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ilShow As System.Windows.Forms.ImageList
    Friend WithEvents ShowToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents show_btnRun As System.Windows.Forms.ToolBarButton
    Friend WithEvents show_btnPause As System.Windows.Forms.ToolBarButton
    Friend WithEvents show_btnStop As System.Windows.Forms.ToolBarButton
    Friend WithEvents show_btnGoPrevious As System.Windows.Forms.ToolBarButton
    Friend WithEvents show_btnGoNext As System.Windows.Forms.ToolBarButton

End Class
End Namespace
