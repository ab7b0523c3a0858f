Partial Class cFiles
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

    Private WithEvents files_ToolBar As System.Windows.Forms.ToolBar
    Private WithEvents pan_Controls As System.Windows.Forms.Panel
    Private WithEvents mnuView As System.Windows.Forms.ContextMenu
    Private WithEvents ilIcons As System.Windows.Forms.ImageList
    Private WithEvents mnuPopup As System.Windows.Forms.ContextMenu
    Private WithEvents mnuView_Icons As System.Windows.Forms.MenuItem
    Private WithEvents mnuView_List As System.Windows.Forms.MenuItem
    Private WithEvents mnuView_Details As System.Windows.Forms.MenuItem
    Private WithEvents mnuPopup_View As System.Windows.Forms.MenuItem
    Private WithEvents mnuPopup_Sort As System.Windows.Forms.MenuItem
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Private WithEvents mnuSort As System.Windows.Forms.ContextMenu
    Private WithEvents mnuSort_Extension As System.Windows.Forms.MenuItem
    Private WithEvents mnuSort_Name As System.Windows.Forms.MenuItem
    Private WithEvents mnuSort_Size As System.Windows.Forms.MenuItem
    Private WithEvents mnuSort_Date As System.Windows.Forms.MenuItem
    Private WithEvents mnuSort_Forward As System.Windows.Forms.MenuItem
    Private WithEvents mnuSort_Reverse As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSort_sep1 As System.Windows.Forms.MenuItem
    Private WithEvents mnuSort_Type As System.Windows.Forms.MenuItem
    Private WithEvents ColumnHeaderSize As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeaderType As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeaderModifyDate As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeaderName As System.Windows.Forms.ColumnHeader
    Private WithEvents btnView As System.Windows.Forms.ToolBarButton
    Private WithEvents btnSort As System.Windows.Forms.ToolBarButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cFiles))
        Me.mnuView = New System.Windows.Forms.ContextMenu
        Me.mnuView_Icons = New System.Windows.Forms.MenuItem
        Me.mnuView_List = New System.Windows.Forms.MenuItem
        Me.mnuView_Details = New System.Windows.Forms.MenuItem
        Me.ilIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuPopup = New System.Windows.Forms.ContextMenu
        Me.mnuPopup_View = New System.Windows.Forms.MenuItem
        Me.mnuPopup_Sort = New System.Windows.Forms.MenuItem
        Me.files_ToolBar = New System.Windows.Forms.ToolBar
        Me.btnView = New System.Windows.Forms.ToolBarButton
        Me.btnSort = New System.Windows.Forms.ToolBarButton
        Me.mnuSort = New System.Windows.Forms.ContextMenu
        Me.mnuSort_Extension = New System.Windows.Forms.MenuItem
        Me.mnuSort_Name = New System.Windows.Forms.MenuItem
        Me.mnuSort_Type = New System.Windows.Forms.MenuItem
        Me.mnuSort_Size = New System.Windows.Forms.MenuItem
        Me.mnuSort_Date = New System.Windows.Forms.MenuItem
        Me.mnuSort_sep1 = New System.Windows.Forms.MenuItem
        Me.mnuSort_Forward = New System.Windows.Forms.MenuItem
        Me.mnuSort_Reverse = New System.Windows.Forms.MenuItem
        Me.ListView = New System.Windows.Forms.ListView
        Me.ColumnHeaderName = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderSize = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderType = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderModifyDate = New System.Windows.Forms.ColumnHeader
        Me.pan_Controls = New System.Windows.Forms.Panel
        Me.pan_Controls.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuView
        '
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuView_Icons, Me.mnuView_List, Me.mnuView_Details})
        '
        'mnuView_Icons
        '
        Me.mnuView_Icons.Index = 0
        Me.mnuView_Icons.Text = "Icons"
        '
        'mnuView_List
        '
        Me.mnuView_List.Index = 1
        Me.mnuView_List.Text = "List"
        '
        'mnuView_Details
        '
        Me.mnuView_Details.Index = 2
        Me.mnuView_Details.Text = "Details"
        '
        'ilIcons
        '
        Me.ilIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilIcons.ImageStream = CType(resources.GetObject("ilIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuPopup
        '
        Me.mnuPopup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPopup_View, Me.mnuPopup_Sort})
        '
        'mnuPopup_View
        '
        Me.mnuPopup_View.Index = 0
        Me.mnuPopup_View.Text = "View"
        '
        'mnuPopup_Sort
        '
        Me.mnuPopup_Sort.Index = 1
        Me.mnuPopup_Sort.Text = "Sort"
        '
        'files_ToolBar
        '
        Me.files_ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnView, Me.btnSort})
        Me.files_ToolBar.ButtonSize = New System.Drawing.Size(50, 20)
        Me.files_ToolBar.Divider = False
        Me.files_ToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.files_ToolBar.DropDownArrows = True
        Me.files_ToolBar.ImageList = Me.ilIcons
        Me.files_ToolBar.Location = New System.Drawing.Point(25, 5)
        Me.files_ToolBar.Name = "files_ToolBar"
        Me.files_ToolBar.ShowToolTips = True
        Me.files_ToolBar.Size = New System.Drawing.Size(165, 26)
        Me.files_ToolBar.TabIndex = 2
        Me.files_ToolBar.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btnView
        '
        Me.btnView.DropDownMenu = Me.mnuView
        Me.btnView.ImageIndex = 0
        Me.btnView.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.btnView.Text = "view"
        '
        'btnSort
        '
        Me.btnSort.DropDownMenu = Me.mnuSort
        Me.btnSort.ImageIndex = 5
        Me.btnSort.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.btnSort.Text = "sort"
        '
        'mnuSort
        '
        Me.mnuSort.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSort_Extension, Me.mnuSort_Name, Me.mnuSort_Type, Me.mnuSort_Size, Me.mnuSort_Date, Me.mnuSort_sep1, Me.mnuSort_Forward, Me.mnuSort_Reverse})
        '
        'mnuSort_Extension
        '
        Me.mnuSort_Extension.Index = 0
        Me.mnuSort_Extension.Text = "Extension"
        '
        'mnuSort_Name
        '
        Me.mnuSort_Name.Index = 1
        Me.mnuSort_Name.Text = "Name"
        '
        'mnuSort_Type
        '
        Me.mnuSort_Type.Index = 2
        Me.mnuSort_Type.Text = "Type"
        '
        'mnuSort_Size
        '
        Me.mnuSort_Size.Index = 3
        Me.mnuSort_Size.Text = "Size"
        '
        'mnuSort_Date
        '
        Me.mnuSort_Date.Index = 4
        Me.mnuSort_Date.Text = "Date"
        '
        'mnuSort_sep1
        '
        Me.mnuSort_sep1.Index = 5
        Me.mnuSort_sep1.Text = "-"
        '
        'mnuSort_Forward
        '
        Me.mnuSort_Forward.Checked = True
        Me.mnuSort_Forward.Index = 6
        Me.mnuSort_Forward.Text = "Forward"
        '
        'mnuSort_Reverse
        '
        Me.mnuSort_Reverse.Index = 7
        Me.mnuSort_Reverse.Text = "Reverse"
        '
        'ListView
        '
        Me.ListView.AllowColumnReorder = True
        Me.ListView.BackColor = System.Drawing.Color.Silver
        Me.ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderName, Me.ColumnHeaderSize, Me.ColumnHeaderType, Me.ColumnHeaderModifyDate})
        Me.ListView.ContextMenu = Me.mnuPopup
        Me.ListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView.FullRowSelect = True
        Me.ListView.HideSelection = False
        Me.ListView.Location = New System.Drawing.Point(0, 30)
        Me.ListView.Name = "ListView"
        Me.ListView.Size = New System.Drawing.Size(555, 355)
        Me.ListView.TabIndex = 1
        '
        'ColumnHeaderName
        '
        Me.ColumnHeaderName.Text = "Name"
        Me.ColumnHeaderName.Width = 180
        '
        'ColumnHeaderSize
        '
        Me.ColumnHeaderSize.Text = "Size"
        Me.ColumnHeaderSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeaderSize.Width = 80
        '
        'ColumnHeaderType
        '
        Me.ColumnHeaderType.Text = "Type"
        Me.ColumnHeaderType.Width = 120
        '
        'ColumnHeaderModifyDate
        '
        Me.ColumnHeaderModifyDate.Text = "Modified"
        Me.ColumnHeaderModifyDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeaderModifyDate.Width = 130
        '
        'pan_Controls
        '
        Me.pan_Controls.BackColor = System.Drawing.SystemColors.Control
        Me.pan_Controls.Controls.Add(Me.files_ToolBar)
        Me.pan_Controls.Dock = System.Windows.Forms.DockStyle.Top
        Me.pan_Controls.Location = New System.Drawing.Point(0, 0)
        Me.pan_Controls.Name = "pan_Controls"
        Me.pan_Controls.Size = New System.Drawing.Size(555, 30)
        Me.pan_Controls.TabIndex = 3
        '
        'cFiles
        '
        Me.Controls.Add(Me.ListView)
        Me.Controls.Add(Me.pan_Controls)
        Me.Name = "cFiles"
        Me.Size = New System.Drawing.Size(555, 385)
        Me.pan_Controls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
