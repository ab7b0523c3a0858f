Namespace StereoSlideShow
Partial Class SlideShow3DP
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents panControls As System.Windows.Forms.Panel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents nmuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_FullScreen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_MainView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_2ndMonitor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_3rdMonitor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_sep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow_Run As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_sep2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_Alignment As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow_sep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow_Timing As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_About As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents Status_FileNum As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Status_FileName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ilShow As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Keyboard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_SaveSettingsOnExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_SaveSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Help As System.Windows.Forms.MenuItem
    Friend WithEvents Status_ShowTiming As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuDevTest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow_Previous As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow_Next As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow_Last As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShow_First As System.Windows.Forms.MenuItem
    Friend WithEvents panImage As System.Windows.Forms.Panel
    Friend WithEvents mnuFile_Directory As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_SettingsInc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_SettingsInc_MonAdjust As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_SettingsInc_CurDir As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_sep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Registration As System.Windows.Forms.MenuItem
    Friend WithEvents ShowTooBar As belleroLib.cShowToolBar
    Friend WithEvents mnuFile_Options As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_sep2 As System.Windows.Forms.MenuItem
    Friend WithEvents vTypeToolStrip As cViewType2
    Friend WithEvents mnuFile_Options_AllImageFiles As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Options_StereoImageFilesOnly As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_sep3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Print As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_PageLayout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_Overlays As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView_ViewProps As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SlideShow3DP))
        Me.panControls = New System.Windows.Forms.Panel
        Me.ilShow = New System.Windows.Forms.ImageList(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.nmuFile = New System.Windows.Forms.MenuItem
        Me.mnuFile_Directory = New System.Windows.Forms.MenuItem
        Me.mnuFile_sep1 = New System.Windows.Forms.MenuItem
        Me.mnuFile_SaveSettings = New System.Windows.Forms.MenuItem
        Me.mnuFile_SaveSettingsOnExit = New System.Windows.Forms.MenuItem
        Me.mnuFile_SettingsInc = New System.Windows.Forms.MenuItem
        Me.mnuFile_SettingsInc_MonAdjust = New System.Windows.Forms.MenuItem
        Me.mnuFile_SettingsInc_CurDir = New System.Windows.Forms.MenuItem
        Me.mnuFile_sep2 = New System.Windows.Forms.MenuItem
        Me.mnuFile_Options = New System.Windows.Forms.MenuItem
        Me.mnuFile_sep3 = New System.Windows.Forms.MenuItem
        Me.mnuFile_Print = New System.Windows.Forms.MenuItem
        Me.mnuFile_PageLayout = New System.Windows.Forms.MenuItem
        Me.mnuFile_Exit = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuView_FullScreen = New System.Windows.Forms.MenuItem
        Me.mnuView_sep1 = New System.Windows.Forms.MenuItem
        Me.mnuView_MainView = New System.Windows.Forms.MenuItem
        Me.mnuView_2ndMonitor = New System.Windows.Forms.MenuItem
        Me.mnuView_3rdMonitor = New System.Windows.Forms.MenuItem
        Me.mnuView_sep2 = New System.Windows.Forms.MenuItem
        Me.mnuView_Alignment = New System.Windows.Forms.MenuItem
        Me.mnuView_Overlays = New System.Windows.Forms.MenuItem
        Me.mnuView_ViewProps = New System.Windows.Forms.MenuItem
        Me.mnuShow = New System.Windows.Forms.MenuItem
        Me.mnuShow_Next = New System.Windows.Forms.MenuItem
        Me.mnuShow_Previous = New System.Windows.Forms.MenuItem
        Me.mnuShow_First = New System.Windows.Forms.MenuItem
        Me.mnuShow_Last = New System.Windows.Forms.MenuItem
        Me.mnuShow_sep1 = New System.Windows.Forms.MenuItem
        Me.mnuShow_Run = New System.Windows.Forms.MenuItem
        Me.mnuShow_Timing = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelp_Help = New System.Windows.Forms.MenuItem
        Me.mnuHelp_Keyboard = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuHelp_About = New System.Windows.Forms.MenuItem
        Me.mnuHelp_Registration = New System.Windows.Forms.MenuItem
        Me.mnuDevTest = New System.Windows.Forms.MenuItem
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.Status_FileNum = New System.Windows.Forms.StatusBarPanel
        Me.Status_ShowTiming = New System.Windows.Forms.StatusBarPanel
        Me.Status_FileName = New System.Windows.Forms.StatusBarPanel
        Me.panImage = New System.Windows.Forms.Panel
        Me.mnuFile_Options_AllImageFiles = New System.Windows.Forms.MenuItem
        Me.mnuFile_Options_StereoImageFilesOnly = New System.Windows.Forms.MenuItem
        Me.vTypeToolStrip = New cViewType2
        Me.ShowTooBar = New belleroLib.cShowToolBar
        Me.panControls.SuspendLayout()
        CType(Me.Status_FileNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Status_ShowTiming, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Status_FileName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panControls
        '
        Me.panControls.Controls.Add(Me.vTypeToolStrip)
        Me.panControls.Controls.Add(Me.ShowTooBar)
        Me.panControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.panControls.Location = New System.Drawing.Point(0, 0)
        Me.panControls.Name = "panControls"
        Me.panControls.Size = New System.Drawing.Size(587, 23)
        Me.panControls.TabIndex = 0
        '
        'ilShow
        '
        Me.ilShow.ImageStream = CType(resources.GetObject("ilShow.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilShow.TransparentColor = System.Drawing.Color.Transparent
        Me.ilShow.Images.SetKeyName(0, "")
        Me.ilShow.Images.SetKeyName(1, "")
        Me.ilShow.Images.SetKeyName(2, "")
        Me.ilShow.Images.SetKeyName(3, "")
        Me.ilShow.Images.SetKeyName(4, "")
        Me.ilShow.Images.SetKeyName(5, "")
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.nmuFile, Me.mnuView, Me.mnuShow, Me.mnuHelp, Me.mnuDevTest})
        '
        'nmuFile
        '
        Me.nmuFile.Index = 0
        Me.nmuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile_Directory, Me.mnuFile_sep1, Me.mnuFile_SaveSettings, Me.mnuFile_SaveSettingsOnExit, Me.mnuFile_SettingsInc, Me.mnuFile_sep2, Me.mnuFile_Options, Me.mnuFile_Print, Me.mnuFile_PageLayout, Me.mnuFile_sep3, Me.mnuFile_Exit})
        Me.nmuFile.Text = "&File"
        '
        'mnuFile_Directory
        '
        Me.mnuFile_Directory.Index = 0
        Me.mnuFile_Directory.Text = "Directory..."
        Me.mnuFile_Directory.Visible = False
        '
        'mnuFile_sep1
        '
        Me.mnuFile_sep1.Index = 1
        Me.mnuFile_sep1.Text = "-"
        Me.mnuFile_sep1.Visible = False
        '
        'mnuFile_SaveSettings
        '
        Me.mnuFile_SaveSettings.Index = 2
        Me.mnuFile_SaveSettings.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuFile_SaveSettings.Text = "&Save Settings"
        '
        'mnuFile_SaveSettingsOnExit
        '
        Me.mnuFile_SaveSettingsOnExit.Checked = True
        Me.mnuFile_SaveSettingsOnExit.Index = 3
        Me.mnuFile_SaveSettingsOnExit.Text = "Save Settings on Exit"
        '
        'mnuFile_SettingsInc
        '
        Me.mnuFile_SettingsInc.Index = 4
        Me.mnuFile_SettingsInc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile_SettingsInc_MonAdjust, Me.mnuFile_SettingsInc_CurDir})
        Me.mnuFile_SettingsInc.Text = "Save Settings include"
        Me.mnuFile_SettingsInc.Visible = False
        '
        'mnuFile_SettingsInc_MonAdjust
        '
        Me.mnuFile_SettingsInc_MonAdjust.Index = 0
        Me.mnuFile_SettingsInc_MonAdjust.Text = "Monitor Adjust"
        '
        'mnuFile_SettingsInc_CurDir
        '
        Me.mnuFile_SettingsInc_CurDir.Index = 1
        Me.mnuFile_SettingsInc_CurDir.Text = "Current Dir"
        '
        'mnuFile_sep2
        '
        Me.mnuFile_sep2.Index = 5
        Me.mnuFile_sep2.Text = "-"
        '
        'mnuFile_Options
        '
        Me.mnuFile_Options.Index = 6
        Me.mnuFile_Options.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile_Options_AllImageFiles, Me.mnuFile_Options_StereoImageFilesOnly})
        Me.mnuFile_Options.Text = "Options"
        '
        'mnuFile_Print
        '
        Me.mnuFile_Print.Index = 7
        Me.mnuFile_Print.Text = "&Print..."
        '
        'mnuFile_PageLayout
        '
        Me.mnuFile_PageLayout.Index = 8
        Me.mnuFile_PageLayout.Text = "Page &Layout..."
        '
        'mnuFile_sep3
        '
        Me.mnuFile_sep3.Index = 9
        Me.mnuFile_sep3.Text = "-"
        '
        'mnuFile_Exit
        '
        Me.mnuFile_Exit.Index = 10
        Me.mnuFile_Exit.Text = "&Exit"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuView_FullScreen, Me.mnuView_sep1, Me.mnuView_MainView, Me.mnuView_2ndMonitor, Me.mnuView_3rdMonitor, Me.mnuView_sep2, Me.mnuView_Alignment, Me.mnuView_Overlays, Me.mnuView_ViewProps})
        Me.mnuView.Text = "&View"
        '
        'mnuView_FullScreen
        '
        Me.mnuView_FullScreen.Index = 0
        Me.mnuView_FullScreen.Text = "F&ull Screen"
        '
        'mnuView_sep1
        '
        Me.mnuView_sep1.Index = 1
        Me.mnuView_sep1.Text = "-"
        '
        'mnuView_MainView
        '
        Me.mnuView_MainView.Index = 2
        Me.mnuView_MainView.Text = "&Main View"
        '
        'mnuView_2ndMonitor
        '
        Me.mnuView_2ndMonitor.Index = 3
        Me.mnuView_2ndMonitor.Text = "&2nd monitor"
        '
        'mnuView_3rdMonitor
        '
        Me.mnuView_3rdMonitor.Index = 4
        Me.mnuView_3rdMonitor.Text = "&3rd monitor"
        '
        'mnuView_sep2
        '
        Me.mnuView_sep2.Index = 5
        Me.mnuView_sep2.Text = "-"
        '
        'mnuView_Alignment
        '
        Me.mnuView_Alignment.Index = 6
        Me.mnuView_Alignment.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.mnuView_Alignment.Text = "&Adjust monitors..."
        '
        'mnuView_Overlays
        '
        Me.mnuView_Overlays.Index = 7
        Me.mnuView_Overlays.Text = "&Overlays..."
        '
        'mnuView_ViewProps
        '
        Me.mnuView_ViewProps.Index = 8
        Me.mnuView_ViewProps.Text = "View &Properties..."
        '
        'mnuShow
        '
        Me.mnuShow.Index = 2
        Me.mnuShow.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShow_Next, Me.mnuShow_Previous, Me.mnuShow_First, Me.mnuShow_Last, Me.mnuShow_sep1, Me.mnuShow_Run, Me.mnuShow_Timing})
        Me.mnuShow.Text = "&Slideshow"
        '
        'mnuShow_Next
        '
        Me.mnuShow_Next.Index = 0
        Me.mnuShow_Next.Text = "&Next"
        '
        'mnuShow_Previous
        '
        Me.mnuShow_Previous.Index = 1
        Me.mnuShow_Previous.Text = "&Previous"
        '
        'mnuShow_First
        '
        Me.mnuShow_First.Index = 2
        Me.mnuShow_First.Text = "&First"
        '
        'mnuShow_Last
        '
        Me.mnuShow_Last.Index = 3
        Me.mnuShow_Last.Text = "&Last"
        '
        'mnuShow_sep1
        '
        Me.mnuShow_sep1.Index = 4
        Me.mnuShow_sep1.Text = "-"
        '
        'mnuShow_Run
        '
        Me.mnuShow_Run.Index = 5
        Me.mnuShow_Run.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuShow_Run.Text = "&Run Show"
        '
        'mnuShow_Timing
        '
        Me.mnuShow_Timing.Index = 6
        Me.mnuShow_Timing.Text = "&Timing"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp_Help, Me.mnuHelp_Keyboard, Me.MenuItem1, Me.mnuHelp_About, Me.mnuHelp_Registration})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelp_Help
        '
        Me.mnuHelp_Help.Index = 0
        Me.mnuHelp_Help.Text = "Help..."
        Me.mnuHelp_Help.Visible = False
        '
        'mnuHelp_Keyboard
        '
        Me.mnuHelp_Keyboard.Index = 1
        Me.mnuHelp_Keyboard.Text = "&Keyboard..."
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuHelp_About
        '
        Me.mnuHelp_About.Index = 3
        Me.mnuHelp_About.Text = "&About..."
        '
        'mnuHelp_Registration
        '
        Me.mnuHelp_Registration.Index = 4
        Me.mnuHelp_Registration.Text = "Registration..."
        '
        'mnuDevTest
        '
        Me.mnuDevTest.Index = 4
        Me.mnuDevTest.Text = "DevTest"
        Me.mnuDevTest.Visible = False
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 279)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.Status_FileNum, Me.Status_ShowTiming, Me.Status_FileName})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(587, 22)
        Me.StatusBar.TabIndex = 1
        Me.StatusBar.Text = "StatusBar"
        '
        'Status_FileNum
        '
        Me.Status_FileNum.Name = "Status_FileNum"
        Me.Status_FileNum.Text = "Status_FileNum"
        Me.Status_FileNum.Width = 150
        '
        'Status_ShowTiming
        '
        Me.Status_ShowTiming.Name = "Status_ShowTiming"
        Me.Status_ShowTiming.Text = "Status_ShowTiming"
        Me.Status_ShowTiming.Width = 120
        '
        'Status_FileName
        '
        Me.Status_FileName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.Status_FileName.Name = "Status_FileName"
        Me.Status_FileName.Text = "Status_FileName"
        Me.Status_FileName.Width = 300
        '
        'panImage
        '
        Me.panImage.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(192, Byte))
        Me.panImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panImage.Location = New System.Drawing.Point(0, 23)
        Me.panImage.Name = "panImage"
        Me.panImage.Size = New System.Drawing.Size(587, 256)
        Me.panImage.TabIndex = 4
        '
        'mnuFile_Options_AllImageFiles
        '
        Me.mnuFile_Options_AllImageFiles.Checked = True
        Me.mnuFile_Options_AllImageFiles.Index = 0
        Me.mnuFile_Options_AllImageFiles.RadioCheck = True
        Me.mnuFile_Options_AllImageFiles.Text = "All image files"
        '
        'mnuFile_Options_StereoImageFilesOnly
        '
        Me.mnuFile_Options_StereoImageFilesOnly.Index = 1
        Me.mnuFile_Options_StereoImageFilesOnly.RadioCheck = True
        Me.mnuFile_Options_StereoImageFilesOnly.Text = "Stereo image files only"
        '
        'vTypeToolStrip
        '
        Me.vTypeToolStrip.Location = New System.Drawing.Point(3, -3)
        Me.vTypeToolStrip.Name = "vTypeToolStrip"
        Me.vTypeToolStrip.Size = New System.Drawing.Size(151, 23)
        Me.vTypeToolStrip.TabIndex = 2
        Me.vTypeToolStrip.vt_ActiveViewTypes = New PresData.a_EVBEVELType.ViewTypes() {PresData.a_EVBEVELType.ViewTypes.CrossEye, PresData.a_EVBEVELType.ViewTypes.Parallel, PresData.a_EVBEVELType.ViewTypes.Right, PresData.a_EVBEVELType.ViewTypes.Left, PresData.a_EVBEVELType.ViewTypes.RightMirrored, PresData.a_EVBEVELType.ViewTypes.LeftMirrored, PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBColor, PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBGrey, PresData.a_EVBEVELType.ViewTypes.Anaglyph_RBTrueColor}
        Me.vTypeToolStrip.vt_SelectedView = PresData.a_EVBEVELType.ViewTypes.Right
        '
        'ShowTooBar
        '
        Me.ShowTooBar.Location = New System.Drawing.Point(215, 0)
        Me.ShowTooBar.Name = "ShowTooBar"
        Me.ShowTooBar.Size = New System.Drawing.Size(135, 35)
        Me.ShowTooBar.TabIndex = 0
        Me.ShowTooBar.VisiblePauseBtn = True
        '
        'SlideShow3DP
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(587, 301)
        Me.Controls.Add(Me.panImage)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.panControls)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "SlideShow3DP"
        Me.Text = "EVBEVEL Slide Show"
        Me.panControls.ResumeLayout(False)
        CType(Me.Status_FileNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Status_ShowTiming, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Status_FileName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

End Namespace
