Namespace belleroLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cViewType
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents ilStereo As System.Windows.Forms.ImageList
    Private WithEvents ViewToolbar As System.Windows.Forms.ToolBar
    Friend WithEvents mnuAnaglyph As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAna_Title As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAna_RBGrey As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAna_RBColor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAna_RBTrueColor As System.Windows.Forms.MenuItem
    Private WithEvents ViewBtn_Left As System.Windows.Forms.ToolBarButton
    Private WithEvents ViewBtn_Cross As System.Windows.Forms.ToolBarButton
    Private WithEvents ViewBtn_Parallel As System.Windows.Forms.ToolBarButton
    Private WithEvents ViewBtn_Right As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuMono As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LeftMirrored As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ViewBtn_Anaglyph As System.Windows.Forms.ToolBarButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cViewType))
        Me.ViewToolbar = New System.Windows.Forms.ToolBar
        Me.ViewBtn_Left = New System.Windows.Forms.ToolBarButton
        Me.ViewBtn_Cross = New System.Windows.Forms.ToolBarButton
        Me.ViewBtn_Parallel = New System.Windows.Forms.ToolBarButton
        Me.ViewBtn_Right = New System.Windows.Forms.ToolBarButton
        Me.ViewBtn_Anaglyph = New System.Windows.Forms.ToolBarButton
        Me.mnuAnaglyph = New System.Windows.Forms.ContextMenu
        Me.mnuAna_Title = New System.Windows.Forms.MenuItem
        Me.mnuAna_RBGrey = New System.Windows.Forms.MenuItem
        Me.mnuAna_RBColor = New System.Windows.Forms.MenuItem
        Me.mnuAna_RBTrueColor = New System.Windows.Forms.MenuItem
        Me.ilStereo = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuMono = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRight = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.LeftMirrored = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMono.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewToolbar
        '
        Me.ViewToolbar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ViewToolbar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ViewBtn_Left, Me.ViewBtn_Cross, Me.ViewBtn_Parallel, Me.ViewBtn_Right, Me.ViewBtn_Anaglyph})
        Me.ViewToolbar.Divider = False
        Me.ViewToolbar.Dock = System.Windows.Forms.DockStyle.None
        Me.ViewToolbar.DropDownArrows = True
        Me.ViewToolbar.ImageList = Me.ilStereo
        Me.ViewToolbar.Location = New System.Drawing.Point(0, 0)
        Me.ViewToolbar.Name = "ViewToolbar"
        Me.ViewToolbar.ShowToolTips = True
        Me.ViewToolbar.Size = New System.Drawing.Size(175, 26)
        Me.ViewToolbar.TabIndex = 1
        '
        'ViewBtn_Left
        '
        Me.ViewBtn_Left.ImageIndex = 5
        Me.ViewBtn_Left.Name = "ViewBtn_Left"
        Me.ViewBtn_Left.ToolTipText = "Left View"
        '
        'ViewBtn_Cross
        '
        Me.ViewBtn_Cross.ImageIndex = 3
        Me.ViewBtn_Cross.Name = "ViewBtn_Cross"
        Me.ViewBtn_Cross.ToolTipText = "CrossEye View"
        '
        'ViewBtn_Parallel
        '
        Me.ViewBtn_Parallel.ImageIndex = 2
        Me.ViewBtn_Parallel.Name = "ViewBtn_Parallel"
        Me.ViewBtn_Parallel.ToolTipText = "Parallel View"
        '
        'ViewBtn_Right
        '
        Me.ViewBtn_Right.ImageIndex = 4
        Me.ViewBtn_Right.Name = "ViewBtn_Right"
        Me.ViewBtn_Right.ToolTipText = "Right View"
        '
        'ViewBtn_Anaglyph
        '
        Me.ViewBtn_Anaglyph.DropDownMenu = Me.mnuAnaglyph
        Me.ViewBtn_Anaglyph.ImageIndex = 6
        Me.ViewBtn_Anaglyph.Name = "ViewBtn_Anaglyph"
        Me.ViewBtn_Anaglyph.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ViewBtn_Anaglyph.ToolTipText = "Anaglyph"
        '
        'mnuAnaglyph
        '
        Me.mnuAnaglyph.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAna_Title, Me.mnuAna_RBGrey, Me.mnuAna_RBColor, Me.mnuAna_RBTrueColor})
        '
        'mnuAna_Title
        '
        Me.mnuAna_Title.Index = 0
        Me.mnuAna_Title.Text = "***Anaglyph***"
        '
        'mnuAna_RBGrey
        '
        Me.mnuAna_RBGrey.Index = 1
        Me.mnuAna_RBGrey.Text = "RB Grey"
        '
        'mnuAna_RBColor
        '
        Me.mnuAna_RBColor.Index = 2
        Me.mnuAna_RBColor.Text = "RB Color"
        '
        'mnuAna_RBTrueColor
        '
        Me.mnuAna_RBTrueColor.Index = 3
        Me.mnuAna_RBTrueColor.Text = "RB True Color"
        '
        'ilStereo
        '
        Me.ilStereo.ImageStream = CType(resources.GetObject("ilStereo.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilStereo.TransparentColor = System.Drawing.Color.Transparent
        Me.ilStereo.Images.SetKeyName(0, "")
        Me.ilStereo.Images.SetKeyName(1, "")
        Me.ilStereo.Images.SetKeyName(2, "")
        Me.ilStereo.Images.SetKeyName(3, "")
        Me.ilStereo.Images.SetKeyName(4, "")
        Me.ilStereo.Images.SetKeyName(5, "")
        Me.ilStereo.Images.SetKeyName(6, "")
        '
        'mnuMono
        '
        Me.mnuMono.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRight, Me.mnuLeft, Me.LeftMirrored})
        Me.mnuMono.Name = "ContextMenuStrip1"
        Me.mnuMono.Size = New System.Drawing.Size(154, 70)
        '
        'mnuRight
        '
        Me.mnuRight.Name = "mnuRight"
        Me.mnuRight.Size = New System.Drawing.Size(153, 22)
        Me.mnuRight.Text = "Right"
        '
        'mnuLeft
        '
        Me.mnuLeft.Name = "mnuLeft"
        Me.mnuLeft.Size = New System.Drawing.Size(153, 22)
        Me.mnuLeft.Text = "Left"
        '
        'LeftMirrored
        '
        Me.LeftMirrored.Name = "LeftMirrored"
        Me.LeftMirrored.Size = New System.Drawing.Size(153, 22)
        Me.LeftMirrored.Text = "Right Mirrored"
        '
        'cViewType
        '
        Me.Controls.Add(Me.ViewToolbar)
        Me.Name = "cViewType"
        Me.Size = New System.Drawing.Size(192, 26)
        Me.mnuMono.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
