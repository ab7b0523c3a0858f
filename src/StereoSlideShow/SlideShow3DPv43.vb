' Runs a stereo slide show from one directory of .jps files, with .jpg files added when that
' option is on, and passes each file to a ViewManager that draws it on the preview panel and any
' extra monitors. Menus, toolbar, keys, mouse, view-manager events and a timer all send navigation
' through Show_cmd. Show_cmd calls Slide_Show, which wraps the index through Slide_SetCurrent. The
' state they share is the mFiles array and the mudtProps record of current index, file count and
' timing, both rebuilt by DirReset when the directory or the jpg option changes. Settings are read
' from and written to an XML config through the State helper, and startup order matters because
' later steps use objects created by earlier ones.
Option Strict On
Option Explicit On 

Imports System
Imports System.Runtime.InteropServices
Imports System.Timers
Imports belleroLib

Namespace StereoSlideShow
Public Class SlideShow3DPv43

    ''' <summary>
    ''' Holds the current slide index (-1 when none is current), the file count copied from
    ''' mFiles.Length and the show interval in milliseconds.
    ''' </summary>
    Private mudtProps As SlideShowProps
    ''' <summary>
    ''' Draws the current image on every monitor, and its events send view-type changes, show
    ''' commands and key or mouse input back to this form.
    ''' </summary>
    Private WithEvents mobjVM As ViewManager
    ''' <summary>
    ''' A Windows Forms timer, so Tick runs on the UI thread, and each tick advances one slide.
    ''' </summary>
    Private WithEvents mShowTimer As System.Windows.Forms.Timer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub SlideShow3DP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()

        ' The license is created first because init_Version, init_UserType and State_Load all read
        ' bellero_Global.gLicense.
        bellero_Global.gLicense = New bellero_License()

        ' Assigning the WithEvents field hooks ChangedUserType, so a license change refreshes the
        ' title bar and the menus.
        Me.mLicense = bellero_Global.gLicense
        ' The view manager and timer must exist before State_Load, which sets view types, monitor
        ' adjustments and the timer interval through them.
        Me.mobjVM = New ViewManager(Me.panImage)
        Me.mShowTimer = New System.Windows.Forms.Timer
        ' Fills mViewTypes, which ViewMenu_Prep needs to build the view submenus.
        Me.init_Toolbar()
        ' Puts the timer, status text and Run menu caption into the stopped state before any slide
        ' is shown.
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_Stop)
        Me.ViewMenu_Prep()
        ' Runs before init_Dir, so a directory saved in the config becomes the default that a
        ' command-line argument can still replace.
        Me.State_Load()
        Me.init_Version()
        Me.init_UserType(bellero_Global.gLicense.UserType)
        Me.init_Dir()
        ' DirReset left CurIndex at -1, so index 0 differs and the first file loads; if no
        ' directory was ever set, NumFiles is 0 and the no-files message shows instead.
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoFirst)
        Me.ResumeLayout()
    End Sub

#Region "Directory related"
    ''' <summary>
    ''' Stays empty until an existing directory is assigned through Dir.
    ''' </summary>
    Private mDir As String = String.Empty
    ''' <summary>
    ''' Full paths of the listed files; Nothing before the first DirReset, and an empty array after
    ''' a listing failure.
    ''' </summary>
    Private mFiles() As String
    Private Property Dir() As String
        Get
            Return Me.mDir
        End Get
        Set(ByVal Value As String)
            ' Only an existing directory that differs from the current one, ignoring case, is
            ' taken; anything else leaves mDir and the file list unchanged.
            If System.IO.Directory.Exists(Value) And _
            (String.Compare(Value, Me.mDir, True) <> 0) Then
                Me.mDir = Value
                Me.DirReset()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds mFiles from mDir and resets mudtProps, so the next Slide_Show call loads a file
    ''' even at an index that was current before.
    ''' </summary>
    Private Sub DirReset()
        Try
            Me.mFiles = System.IO.Directory.GetFiles(Me.mDir, "*.jps")
            ' The jpg paths are appended after the jps paths and the combined list is sorted by
            ' full path; for example, 2 jps and 3 jpg files give i = 2, the array grows to upper
            ' bound 4, and the jpg paths fill slots 2 to 4.
            If Me.mnuFile_Options_ShowJPG.Checked = True Then
                Dim i As Integer = Me.mFiles.Length
                Dim jpgs() As String = System.IO.Directory.GetFiles(Me.mDir, "*.jpg")
                ReDim Preserve Me.mFiles(i + jpgs.Length - 1)
                jpgs.CopyTo(Me.mFiles, i)
                Array.Sort(mFiles)
            End If
        Catch ex As System.Exception
            ' An empty list makes navigation show the no-files message instead of indexing into
            ' the array.
            Me.mFiles = New String() {}
            Windows.Forms.MessageBox.Show("Cannot list files in:  " & Me.mDir & Environment.NewLine & ex.Message, "Note", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
        End Try
        Me.mudtProps.NumFiles = mFiles.Length
        ' -1 marks no current slide and makes sure the next navigation index differs from
        ' CurIndex.
        Me.mudtProps.CurIndex = -1
    End Sub
#End Region

#Region "Initialization"


    ''' <summary>
    ''' The view types the toolstrip offers; each becomes an item in every view submenu.
    ''' </summary>
    Private mViewTypes() As PresData.a_EVBEVELType.ViewTypes
    Private Sub init_Toolbar()
        Me.ShowTooBar.VisiblePauseBtn = False
        Me.mViewTypes = Me.vTypeToolStrip.vt_ActiveViewTypes
    End Sub

    Private Sub init_Version()
        ' Lifts any user type below Unregistered to Unregistered, so init_UserType receives one of
        ' the types its Select Case names.
        If bellero_Global.gLicense.UserType < PresData.a_EVBEVELType.Type_User.Unregistered Then
            bellero_Global.gLicense.UserTypeOverride(PresData.a_EVBEVELType.Type_User.Unregistered)
        End If
    End Sub

    Private Sub init_UserType(ByVal ut As PresData.a_EVBEVELType.Type_User)
        ' Only user types above Unregistered get the directory menu and the "Save Settings include"
        ' submenu. State_Save also uses that submenu's visibility to decide whether the directory
        ' and monitor adjustments are written.
        Dim fFullAuth As Boolean = (ut > PresData.a_EVBEVELType.Type_User.Unregistered)
        Me.mnuFile_Directory.Visible = fFullAuth
        Me.mnuFile_sep1.Visible = fFullAuth
        Me.mnuFile_SettingsInc.Visible = fFullAuth
        ' The title holds the product name and only the Major.Minor part of the version, followed
        ' by a user-type banner.
        Dim sb As New System.Text.StringBuilder
        Dim v As New System.Version(System.Windows.Forms.Application.ProductVersion)
        sb.Append(" " & System.Windows.Forms.Application.ProductName)
        sb.Append("  " & v.Major & "." & v.Minor)

        Select Case ut
            Case PresData.a_EVBEVELType.Type_User.DevDebug
                ' This method shows the developer test menu but never hides it again.
                Me.mnuDevTest.Visible = True
                sb.Append("   *** Debug build " & v.Build & "." & v.Revision & " not for distribution ***")
            Case PresData.a_EVBEVELType.Type_User.Registered
                sb.Append("   >>> Registered to " & bellero_Global.gLicense.OwnerName & " <<<")
            Case PresData.a_EVBEVELType.Type_User.Unregistered
                sb.Append("   >>> Unregistered, not for distribution <<<")
        End Select
        Me.Text = sb.ToString
    End Sub

    ''' <summary>
    ''' Picks the starting directory in this order: the one already set from the config, then an
    ''' existing directory given as the first command-line argument, then the program's startup
    ''' folder.
    ''' </summary>
    Private Sub init_Dir()
        ' Any exception here is swallowed, which leaves the directory as it was.
        Try
            Dim RetDir As String = Me.Dir

            ' Element 0 is the program path, so the first real argument is at index 1.
            Dim CommandLineArgs() As String = Environment.GetCommandLineArgs
            If CommandLineArgs.Length > 1 Then
                If System.IO.Directory.Exists(CommandLineArgs(1)) Then
                    RetDir = CommandLineArgs(1)
                    ' Unchecked so that a later save writes the placeholder text to misc.dir
                    ' instead of this command-line path.
                    Me.mnuFile_SettingsInc_CurDir.Checked = False
                End If
            End If

            If RetDir = String.Empty Then
                Try
                    RetDir = System.Windows.Forms.Application.StartupPath
                Catch ex As System.Exception
                    ' Used only if reading the startup path throws.
                    RetDir = System.IO.Directory.GetCurrentDirectory
                End Try
            End If
            ' Goes through the Dir setter, so files are listed only when the directory exists and
            ' has changed.
            Me.Dir = RetDir
        Catch ex As System.Exception
        End Try
    End Sub

#End Region

#Region "State Related"
    ''' <summary>
    ''' One file name serves both loading and saving through State.
    ''' </summary>
    Private Const mCONFIGFILE As String = "SlideShow3DP.config"
    Private Const mVIEWDEFAULT As PresData.a_EVBEVELType.ViewTypes = PresData.a_EVBEVELType.ViewTypes.CrossEye
    Private Sub State_Load()
        ' State.xml_Load calls back into the XmlDocument overload below, which reads each setting.
        State.xml_Load(mCONFIGFILE, AddressOf Me.State_Load)
    End Sub

    ''' <summary>
    ''' Reads each appSettings key and falls back to a default when it is missing: CrossEye for
    ''' every monitor, 5 seconds for timing, ShowJPG on, save-on-exit off, monitor adjustment off.
    ''' </summary>
    Private Sub State_Load(ByVal xDoc As System.Xml.XmlDocument)
        Dim AppSettings As String = "appSettings"
        bellero_Global.gLicense.License_Load(xDoc)

        State.xml_LoadProp(Me.Width, Me.Width, "form.width", AppSettings, xDoc)
        State.xml_LoadProp(Me.Height, Me.Height, "form.height", AppSettings, xDoc)
        State.xml_LoadProp(Me.Left, Me.Left, "form.x", AppSettings, xDoc)
        State.xml_LoadProp(Me.Top, Me.Top, "form.y", AppSettings, xDoc)

        ' View types are stored as integers, because State_Save writes CInt of the enum, and CType
        ' converts them back.
        Dim str As String = State.xml_GetProp(xDoc, AppSettings, "view.preview")
        If str Is Nothing Then
            Me.View_SelectType(PresData.a_EVBEVELType.ViewTypes.CrossEye, PresData.a_EVBEVELType.Type_Monitor.Preview)
        Else
            Me.View_SelectType(CType(str, PresData.a_EVBEVELType.ViewTypes), PresData.a_EVBEVELType.Type_Monitor.Preview)
        End If

        ' This is read after view.preview, and View_SelectType sets Preview and Main together for
        ' either one, so when both keys exist this value wins for both.
        str = State.xml_GetProp(xDoc, AppSettings, "view.main")
        If str Is Nothing Then
            Me.View_SelectType(PresData.a_EVBEVELType.ViewTypes.CrossEye, PresData.a_EVBEVELType.Type_Monitor.Main)
        Else
            Me.View_SelectType(CType(str, PresData.a_EVBEVELType.ViewTypes), PresData.a_EVBEVELType.Type_Monitor.Main)
        End If

        str = State.xml_GetProp(xDoc, AppSettings, "view.2ndMon")
        If str Is Nothing Then
            Me.View_SelectType(PresData.a_EVBEVELType.ViewTypes.CrossEye, PresData.a_EVBEVELType.Type_Monitor.Second)
        Else
            Me.View_SelectType(CType(str, PresData.a_EVBEVELType.ViewTypes), PresData.a_EVBEVELType.Type_Monitor.Second)
        End If

        str = State.xml_GetProp(xDoc, AppSettings, "view.3rdMon")
        If str Is Nothing Then
            Me.View_SelectType(PresData.a_EVBEVELType.ViewTypes.CrossEye, PresData.a_EVBEVELType.Type_Monitor.Third)
        Else
            Me.View_SelectType(CType(str, PresData.a_EVBEVELType.ViewTypes), PresData.a_EVBEVELType.Type_Monitor.Third)
        End If

        ' Loaded before the saved directory is applied below, because DirReset reads this check to
        ' decide whether jpg files are listed.
        State.xml_LoadProp(Me.mnuFile_Options_ShowJPG.Checked, True, "option.ShowJPG", AppSettings, xDoc)

        State.xml_LoadProp(Me.mnuFile_SaveSettingsOnExit.Checked, False, "misc.SaveSettingsOnExit", AppSettings, xDoc)

        str = State.xml_GetProp(xDoc, AppSettings, "misc.timing")
        If str Is Nothing Then
            Me.Show_SetTiming(5)
        Else
            ' Stored in seconds: "5" becomes Show_SetTiming(5), an interval of 5000 ms.
            Me.Show_SetTiming(CType(str, System.Int32))
        End If

        str = State.xml_GetProp(xDoc, AppSettings, "misc.dir")
        ' Directory.Exists returns False for a missing key (Nothing) and for the placeholder text
        ' State_Save writes, so both leave the directory unchanged.
        If System.IO.Directory.Exists(str) Then
            Me.Dir = str
            ' Checked so that the next save writes this directory back.
            Me.mnuFile_SettingsInc_CurDir.Checked = True
        End If

        State.xml_LoadProp(Me.mnuFile_SettingsInc_MonAdjust.Checked, False, "misc.saveMonAdjust", AppSettings, xDoc)
        ' Monitor adjustments are read only when the saved flag asks for them.
        If Me.mnuFile_SettingsInc_MonAdjust.Checked = True Then
            Me.mobjVM.MonAdjust_Load(xDoc)
        End If

    End Sub

    ''' <summary>
    ''' Returns what State.xml_Save reports; the Save Settings menu uses it to pick its message.
    ''' </summary>
    Private Function State_Save() As Boolean
        Return State.xml_Save(mCONFIGFILE, AddressOf Me.State_Save)
    End Function

    ''' <summary>
    ''' Writes the same keys that State_Load reads, so a saved file restores the same state.
    ''' </summary>
    Private Sub State_Save(ByVal xDoc As System.Xml.XmlDocument)
        Dim AppSettings As String = "appSettings"
        bellero_Global.gLicense.License_Save(xDoc)
        State.xml_SetProp(xDoc, AppSettings, "form.width", Me.Width.ToString)
        State.xml_SetProp(xDoc, AppSettings, "form.height", Me.Height.ToString)
        ' Position is taken from Location here, while loading sets Left and Top; these are the
        ' same coordinates.
        State.xml_SetProp(xDoc, AppSettings, "form.x", Me.Location.X.ToString)
        State.xml_SetProp(xDoc, AppSettings, "form.y", Me.Location.Y.ToString)

        With Me.mobjVM
            ' Enums are written as integers so that State_Load's CType can convert them back.
            State.xml_SetProp(xDoc, AppSettings, "view.preview", CInt(.ViewType(PresData.a_EVBEVELType.Type_Monitor.Preview)).ToString)
            State.xml_SetProp(xDoc, AppSettings, "view.main", CInt(.ViewType(PresData.a_EVBEVELType.Type_Monitor.Main)).ToString)
            State.xml_SetProp(xDoc, AppSettings, "view.2ndMon", CInt(.ViewType(PresData.a_EVBEVELType.Type_Monitor.Second)).ToString)
            State.xml_SetProp(xDoc, AppSettings, "view.3rdMon", CInt(.ViewType(PresData.a_EVBEVELType.Type_Monitor.Third)).ToString)
        End With

        State.xml_SetProp(xDoc, AppSettings, "misc.SoftwareName", "StereoSlideShow")
        State.xml_SetProp(xDoc, AppSettings, "misc.Version", System.Windows.Forms.Application.ProductVersion)
        State.xml_SetProp(xDoc, AppSettings, "misc.SaveSettingsOnExit", Me.mnuFile_SaveSettingsOnExit.Checked.ToString)
        ' Milliseconds become seconds: 5000 / 1000 writes "5".
        State.xml_SetProp(xDoc, AppSettings, "misc.timing", (Me.mudtProps.Timing / 1000).ToString)
        ' This submenu is visible only for user types above Unregistered (see init_UserType), so
        ' other users never save the directory or monitor adjustments.
        If Me.mnuFile_SettingsInc.Visible = True Then
            If Me.mnuFile_SettingsInc_CurDir.Checked = True Then
                State.xml_SetProp(xDoc, AppSettings, "misc.dir", Me.mDir)
            Else
                ' Written when the directory option is off; State_Load ignores it because it is
                ' not an existing path.
                State.xml_SetProp(xDoc, AppSettings, "misc.dir", "specify directory path here")
            End If

            If Me.mnuFile_SettingsInc_MonAdjust.Checked = True Then
                State.xml_SetProp(xDoc, AppSettings, "misc.saveMonAdjust", "True")
                Me.mobjVM.MonAdjust_Save(xDoc)
            Else
                State.xml_SetProp(xDoc, AppSettings, "misc.saveMonAdjust", "False")
            End If

        End If
        State.xml_SetProp(xDoc, AppSettings, "option.ShowJPG", Me.mnuFile_Options_ShowJPG.Checked.ToString)

    End Sub

#End Region

#Region "UI Commands"
    ''' <summary>
    ''' Settings are saved on close only when Save Settings On Exit is checked.
    ''' </summary>
    Private Sub SlideShow3DP_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.mnuFile_SaveSettingsOnExit.Checked = True Then
            Me.State_Save()
        End If
    End Sub

    ''' <summary>
    ''' Takes seconds and keeps the menu caption, the stored milliseconds and the timer interval in
    ''' step; sec must be at least 1, because a Forms timer rejects a zero interval.
    ''' </summary>
    Private Sub Show_SetTiming(ByVal sec As Integer)
        Me.mnuShow_Timing.Text = "Timing " & sec.ToString & " sec..."
        Me.mudtProps.Timing = sec * 1000
        Me.mShowTimer.Interval = Me.mudtProps.Timing
    End Sub

    ''' <summary>
    ''' Single entry point for every show command: Run, Stop and Pause only switch the timer and the
    ''' labels, while the Go commands work out a target index from CurIndex and leave range handling
    ''' to Slide_Show.
    ''' </summary>
    Friend Sub Show_cmd(ByVal cmd As cShowToolBar.Type_ShowCmd)
        Select Case cmd
            Case cShowToolBar.Type_ShowCmd.cmd_Run
                Me.mShowTimer.Start()
                Me.Status_ShowTiming.Text = "Slide Show Running"
                Me.mnuShow_Run.Text = "Stop Show"
            Case cShowToolBar.Type_ShowCmd.cmd_Stop
                Me.mShowTimer.Stop()
                Me.Status_ShowTiming.Text = "Slide Show Stopped"
                Me.mnuShow_Run.Text = "Run Show"
            Case cShowToolBar.Type_ShowCmd.cmd_Pause
                Me.mShowTimer.Stop()
                Me.Status_ShowTiming.Text = "Slide Show Stopped"
                Me.mnuShow_Run.Text = "Run Show"
            Case cShowToolBar.Type_ShowCmd.cmd_GoFirst
                Me.Slide_Show(0)
            Case cShowToolBar.Type_ShowCmd.cmd_GoLast
                ' With an empty list this is -1, but Slide_Show checks NumFiles before using it.
                Me.Slide_Show(Me.mFiles.Length - 1)
            Case cShowToolBar.Type_ShowCmd.cmd_GoNext
                ' Next from the last slide passes NumFiles, which Slide_SetCurrent wraps to 0;
                ' Previous from the first slide passes -1, which wraps to the last.
                Me.Slide_Show(Me.mudtProps.CurIndex + 1)
            Case cShowToolBar.Type_ShowCmd.cmd_GoPrevious
                Me.Slide_Show(Me.mudtProps.CurIndex - 1)
        End Select
        ' Runs for every command, navigation included, so the toolbar always receives the latest
        ' one.
        Me.ShowTooBar.Show_CurrentCommand(False) = cmd
    End Sub

    ''' <summary>
    ''' Chooses by the timer's state, so F5 and the Run menu item act as one on/off switch.
    ''' </summary>
    Private Sub Show_StartStop()
        If Me.mShowTimer.Enabled = True Then
            Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_Stop)
        Else
            Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_Run)
        End If
    End Sub

    ''' <summary>
    ''' Each interval advances one slide and wraps to the first after the last.
    ''' </summary>
    Private Sub mShowTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mShowTimer.Tick
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoNext)
    End Sub

#Region "UI Commands - ToolBar"
    Private Sub ShowToolBar__ShowCmd(ByVal cmd As cShowToolBar.Type_ShowCmd) Handles ShowTooBar.a_ShowCmd
        Me.Show_cmd(cmd)
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' The comparison uses the raw index, so a call with the current index does nothing, while an
    ''' out-of-range index is wrapped and loaded even if it lands on the current file; with one
    ''' file, Next passes 1, which wraps to 0 and reloads it.
    ''' </summary>
    Private Sub Slide_Show(ByVal index As Integer)
        If Me.mudtProps.NumFiles = 0 Then
            ' An empty path clears the view when the directory has no listed files.
            Me.mobjVM.imgLoad("")
            Me.mobjVM.imgShow()
            Me.Status_FileNum.Text = ""
            Me.Status_FileName.Text = "No jps image files in:  " & Me.mDir
        ElseIf index <> Me.mudtProps.CurIndex Then
            ' The wait cursor is used only while the main monitor view is hidden, that is, while
            ' this form is what the user sees.
            Dim fMainHidden As Boolean = Not (Me.mobjVM.mon_Visible(PresData.a_EVBEVELType.Type_Monitor.Main))
            If fMainHidden = True Then Me.Cursor = Cursors.WaitCursor
            Dim timerWasEnabled As Boolean = Me.mShowTimer.Enabled
            ' Disabling and re-enabling restarts the countdown, so load time does not shorten the
            ' next interval; the earlier enabled state is restored afterwards.
            Me.mShowTimer.Enabled = False
            Try
                Me.Slide_SetCurrent(index)
                Dim file As String = Me.mFiles(Me.mudtProps.CurIndex)
                If PresData.a_EVBEVELType.File_IsType(file, PresData.a_EVBEVELType.Type_FileExt.StereoRL) Then
                    Me.mobjVM.imgLoadTwin(file, True)
                Else
                    Me.mobjVM.imgLoadTwin(file, False)
                End If
                Me.mobjVM.imgShow()
                Dim sb As New System.Text.StringBuilder
                ' The number is shown 1-based: CurIndex 0 of 12 files shows "Stereo File 1 of 12".
                sb.Append("Stereo File " & (Me.mudtProps.CurIndex + 1).ToString)
                sb.Append(" of " & Me.mudtProps.NumFiles.ToString)
                Me.Status_FileNum.Text = sb.ToString
                Me.Status_FileName.Text = Me.mFiles(Me.mudtProps.CurIndex)
            Catch ex As System.Exception
                ' CurIndex has already moved, so the next Next command goes past the file that
                ' failed.
                Me.Status_FileNum.Text = "Stereo File " & (Me.mudtProps.CurIndex + 1).ToString & " of " & Me.mudtProps.NumFiles.ToString
                Me.Status_FileName.Text = "Cannot load:  " & Me.mFiles(Me.mudtProps.CurIndex) & "  (" & ex.Message & ")"
            End Try
            If fMainHidden = True Then Me.Cursor = Cursors.Default
            Me.mShowTimer.Enabled = timerWasEnabled
        End If
    End Sub


    ''' <summary>
    ''' Makes sure |index| is in proper range for mFiles() and sets it
    ''' as the current index for Slide_Show().
    ''' </summary>
    Private Sub Slide_SetCurrent(ByVal index As Integer)
        If Me.mudtProps.NumFiles = 0 Then
            Me.mudtProps.CurIndex = -1
        ElseIf index > Me.mFiles.Length - 1 Then
            Me.mudtProps.CurIndex = 0
        ElseIf index < 0 Then
            Me.mudtProps.CurIndex = Me.mFiles.Length - 1
        Else
            Me.mudtProps.CurIndex = index
        End If
    End Sub

#Region "Dialogs"

    Private Sub Dialog_Help()
    End Sub

    Private Sub Dialog_Keyboard()
        ' Shown modally and disposed once it closes.
        Dim ff As New StereoSlideShow.fHelp_Keyboard
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    Private Sub Dialog_About()
        ' The user type is recorded before the dialog so that a change made inside it refreshes
        ' the title and menus afterwards.
        Dim ut As PresData.a_EVBEVELType.Type_User = bellero_Global.gLicense.UserType
        Dim ff As New belleroLib.fHelp_About(bellero_Global.gLicense)
        Dim al As New System.Collections.ArrayList
        With al
            .Add(System.Windows.Forms.Application.ProductName & " is a stand alone program to show stereo twin image .jps and .jpg files in mono, crosseye, parallel or anaglyph view. Image files are displayed in alphabetical order from the program directory. " & System.Windows.Forms.Application.ProductName & " is multi-monitor enabled for twin-video presentations.")
            .Add("")
            .Add("The .jps file type is a simple jpeg image file of two images placed side-by-side with the right view on the left (Right/Left, cross-eye viewing format). .jpg files are assumed to be a side-by-side twin image files in Left/Right view.")
            .Add("")
            .Add(System.Windows.Forms.Application.ProductName & " is free for individual or educational use. ")
            .Add("Distribution of this software is not allowed without a license. ")
            .Add("Current versions of this software can be found at: http://www.stereo-vendor.example/StereoSlideshow")
            .Add("")
            .Add("This software is unsupported. Comments can be e-mailed to: mailto:feedback@stereo-vendor.example")
            .Add(System.Windows.Forms.Application.ProductName & " requires latest version of Microsoft DotNet Framework to run.")
        End With
        ' ArrayList.ToArray with the String type gives the String array that AboutLines takes.
        ff.AboutLines = CType(al.ToArray(GetType(System.String)), String())
        ff.ShowDialog()
        If ut <> bellero_Global.gLicense.UserType Then
            Me.init_UserType(bellero_Global.gLicense.UserType)
        End If
        ff.Dispose()
    End Sub

    Private Sub Dialog_Registration()
        ' Uses the same before-and-after user type check as Dialog_About.
        Dim ut As PresData.a_EVBEVELType.Type_User = bellero_Global.gLicense.UserType
        Dim ff As New fHelp_License(bellero_Global.gLicense)
        ff.ShowDialog()
        If ut <> bellero_Global.gLicense.UserType Then
            Me.init_UserType(bellero_Global.gLicense.UserType)
        End If
        ff.Dispose()
    End Sub


#End Region

#Region "View Menu handlers"
    ''' <summary>
    ''' Builds the main, second and third monitor view submenus from mViewTypes with Left checked at
    ''' first; mobjVM_Changed_ViewType corrects the checks once real view types are set.
    ''' </summary>
    Private Sub ViewMenu_Prep()
        Me.ViewMenu_Prep_AddItem(Me.mnuView_MainView, PresData.a_EVBEVELType.ViewTypes.Left)
        Me.ViewMenu_Prep_AddItem(Me.mnuView_2ndMonitor, PresData.a_EVBEVELType.ViewTypes.Left)
        ' With one screen the second-monitor menu is disabled, and with fewer than three screens
        ' the third-monitor menu is disabled.
        If System.Windows.Forms.Screen.AllScreens.Length <= 1 Then
            Me.mnuView_2ndMonitor.Enabled = False
        End If
        Me.ViewMenu_Prep_AddItem(Me.mnuView_3rdMonitor, PresData.a_EVBEVELType.ViewTypes.Left)
        If System.Windows.Forms.Screen.AllScreens.Length <= 2 Then
            Me.mnuView_3rdMonitor.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Each item's text is the enum name, which ViewMenu_Click parses back into the enum and
    ''' ViewMenu_Select compares against.
    ''' </summary>
    Private Sub ViewMenu_Prep_AddItem(ByRef MnuItem As System.Windows.Forms.MenuItem, ByVal CheckedType As PresData.a_EVBEVELType.ViewTypes)
        Dim mnui As System.Windows.Forms.MenuItem
        Dim vt As PresData.a_EVBEVELType.ViewTypes
        For Each vt In Me.mViewTypes
            mnui = New System.Windows.Forms.MenuItem(vt.ToString)
            AddHandler mnui.Click, AddressOf Me.ViewMenu_Click
            If vt = CheckedType Then mnui.Checked = True
            MnuItem.MenuItems.Add(mnui)
        Next
    End Sub

    ''' <summary>
    ''' The view type comes from the clicked item's text and the monitor from the submenu that holds
    ''' it.
    ''' </summary>
    Private Sub ViewMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnui As System.Windows.Forms.MenuItem = DirectCast(sender, System.Windows.Forms.MenuItem)
        Dim mnuParent As System.Windows.Forms.MenuItem = CType(mnui.Parent, System.Windows.Forms.MenuItem)
        Dim vt As PresData.a_EVBEVELType.ViewTypes = CType([Enum].Parse(GetType(PresData.a_EVBEVELType.ViewTypes), mnui.Text), PresData.a_EVBEVELType.ViewTypes)
        Dim mon As PresData.a_EVBEVELType.Type_Monitor
        If mnuParent Is Me.mnuView_MainView Then
            mon = PresData.a_EVBEVELType.Type_Monitor.Main
        ElseIf mnuParent Is Me.mnuView_2ndMonitor Then
            mon = PresData.a_EVBEVELType.Type_Monitor.Second
        ElseIf mnuParent Is Me.mnuView_3rdMonitor Then
            mon = PresData.a_EVBEVELType.Type_Monitor.Third
        End If
        Me.View_SelectType(vt, mon)
    End Sub

    ''' <summary>
    ''' Checks the single item whose text equals CheckedName and unchecks the others, giving
    ''' radio-button behavior.
    ''' </summary>
    Private Sub ViewMenu_Select(ByVal mnuParent As System.Windows.Forms.MenuItem, ByVal CheckedName As String)
        Dim mnu As System.Windows.Forms.MenuItem
        For Each mnu In mnuParent.MenuItems
            If mnu.Text = CheckedName Then
                mnu.Checked = True
            Else
                mnu.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Main and Preview always share one view type, so choosing either sets both; Second and Third
    ''' are set on their own.
    ''' </summary>
    Private Sub View_SelectType(ByVal vType As PresData.a_EVBEVELType.ViewTypes, ByVal Monitor As PresData.a_EVBEVELType.Type_Monitor)
        If Monitor = PresData.a_EVBEVELType.Type_Monitor.Main Or Monitor = PresData.a_EVBEVELType.Type_Monitor.Preview Then
            Me.mobjVM.ViewType(PresData.a_EVBEVELType.Type_Monitor.Preview) = vType
            Me.mobjVM.ViewType(PresData.a_EVBEVELType.Type_Monitor.Main) = vType
        Else
            Me.mobjVM.ViewType(Monitor) = vType
        End If
    End Sub

    ''' <summary>
    ''' Toolbar choices go to the preview and so also change the main view.
    ''' </summary>
    Private Sub ViewTypeToolBar__ViewSelected(ByVal vType As PresData.a_EVBEVELType.ViewTypes)
        Me.View_SelectType(vType, PresData.a_EVBEVELType.Type_Monitor.Preview)
    End Sub
#End Region

    Private Sub vTypeToolStrip_vt_ViewSelected(ByVal vType As PresData.a_EVBEVELType.ViewTypes) Handles vTypeToolStrip.vt_ViewSelected
        Me.View_SelectType(vType, PresData.a_EVBEVELType.Type_Monitor.Preview)
    End Sub

    ''' <summary>
    ''' Keeps the toolstrip and the menu checks matching whatever the view manager reports,
    ''' including changes made by State_Load and the menus.
    ''' </summary>
    Private Sub mobjVM_Changed_ViewType(ByVal mon As PresData.a_EVBEVELType.Type_Monitor, ByVal vType As PresData.a_EVBEVELType.ViewTypes) Handles mobjVM.Changed_ViewType
        Select Case mon
            Case PresData.a_EVBEVELType.Type_Monitor.Preview
                ' A Preview change updates both the toolstrip and the main view submenu, because
                ' the two share one type.
                Me.vTypeToolStrip.vt_SelectedView = vType
                Me.ViewMenu_Select(Me.mnuView_MainView, vType.ToString)
            Case PresData.a_EVBEVELType.Type_Monitor.Main
                Me.ViewMenu_Select(Me.mnuView_MainView, vType.ToString)
            Case PresData.a_EVBEVELType.Type_Monitor.Second
                Me.ViewMenu_Select(Me.mnuView_2ndMonitor, vType.ToString)
            Case PresData.a_EVBEVELType.Type_Monitor.Third
                Me.ViewMenu_Select(Me.mnuView_3rdMonitor, vType.ToString)
        End Select
    End Sub

#Region "File/Settings Menu handlers"
    ''' <summary>
    ''' Only a different folder, compared ignoring case, resets the list and jumps to the first
    ''' slide; picking the same folder keeps the current position.
    ''' </summary>
    Private Sub mnuFile_Directory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_Directory.Click
        Dim dlg As New System.Windows.Forms.FolderBrowserDialog
        dlg.ShowNewFolderButton = False
        dlg.SelectedPath = Me.mDir
        If dlg.ShowDialog() = DialogResult.OK Then
            If String.Compare(dlg.SelectedPath, Me.mDir, True) <> 0 Then
                Me.Dir = dlg.SelectedPath
                Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoFirst)
            End If
        End If
        dlg.Dispose()
    End Sub
    Private Sub mnuFile_SaveSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_SaveSettings.Click
        If Me.State_Save() = True Then
            Windows.Forms.MessageBox.Show("Settings saved.", "Note", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        Else
            Windows.Forms.MessageBox.Show("Problem with save, setting not saved.", "Note", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)

        End If
    End Sub

    ''' <summary>
    ''' The flag is read in SlideShow3DP_Closing and saved with the other settings.
    ''' </summary>
    Private Sub mnuFile_SaveSettingsOnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_SaveSettingsOnExit.Click
        Me.mnuFile_SaveSettingsOnExit.Checked = Not (mnuFile_SaveSettingsOnExit.Checked)
    End Sub

    ''' <summary>
    ''' Only toggles the check; it takes effect at the next save.
    ''' </summary>
    Private Sub mnuFile_SettingsInc_MonAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SettingsInc_MonAdjust.Click
        Me.mnuFile_SettingsInc_MonAdjust.Checked = Not (Me.mnuFile_SettingsInc_MonAdjust.Checked)
    End Sub

    Private Sub mnuFile_SettingsInc_CurDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SettingsInc_CurDir.Click
        Me.mnuFile_SettingsInc_CurDir.Checked = Not (Me.mnuFile_SettingsInc_CurDir.Checked)
    End Sub

    ''' <summary>
    ''' Lists the directory again with or without jpg files and restarts from the first slide, since
    ''' the indexes change.
    ''' </summary>
    Private Sub mnuFile_Options_ShowJPG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Options_ShowJPG.Click
        Me.mnuFile_Options_ShowJPG.Checked = Not (Me.mnuFile_Options_ShowJPG.Checked)
        Me.DirReset()
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoFirst)
    End Sub

    Private Sub mnuFile_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile_Exit.Click
        ' Closing raises SlideShow3DP_Closing, which may save the settings.
        Me.Close()
    End Sub

#End Region

#Region "View menu handlers"
    Private Sub mnuView_FullScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView_FullScreen.Click
        ' Makes the main monitor view visible and draws the current image on it.
        Me.mobjVM.mon_Visible(PresData.a_EVBEVELType.Type_Monitor.Main) = True
        Me.mobjVM.imgShow(PresData.a_EVBEVELType.Type_Monitor.Main)
    End Sub

    Private Sub mnuView_Alignment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView_Alignment.Click
        Me.mobjVM.AdjustMon()
    End Sub
#End Region

#Region "Show menu handlers"
    Private Sub mnuShow_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_Next.Click
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoNext)
    End Sub

    Private Sub mnuShow_Previous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_Previous.Click
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoPrevious)
    End Sub

    Private Sub mnuShow_First_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_First.Click
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoFirst)
    End Sub

    Private Sub mnuShow_Last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_Last.Click
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoLast)
    End Sub

    Private Sub mnuShow_Run_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShow_Run.Click
        Me.Show_StartStop()
    End Sub

    ''' <summary>
    ''' Background colour applied to the timing dialog.
    ''' </summary>
    Private mDialogBackColor As Color = System.Drawing.Color.Tan
    Private Sub mnuShow_Timing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShow_Timing.Click
        Dim ff As New StereoSlideShow.fTiming
        ff.BackColor = Me.mDialogBackColor
        ' Seeds the dialog with the current interval in seconds, for example 5000 ms shows as 5.
        ff.TimingUpDown.Value = CInt(mudtProps.Timing / 1000)
        If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Show_SetTiming(CInt(ff.TimingUpDown.Value))
        End If
        ff.Dispose()
    End Sub

#End Region

#Region "Help menu handlers"
    Private Sub mnuHelp_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp_Help.Click
        Me.Dialog_Help()
    End Sub

    Private Sub mnuHelp_Keyboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp_Keyboard.Click
        Me.Dialog_Keyboard()
    End Sub

    Private Sub mnuHelp_About_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp_About.Click
        Me.Dialog_About()
    End Sub

    Private Sub mnuHelp_Registration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Registration.Click
        Me.Dialog_Registration()
    End Sub

#End Region

#Region "Key and Mouse down"
    ''' <summary>
    ''' Any mouse press on the form, or one passed on from the view manager, advances one slide.
    ''' </summary>
    Protected Overloads Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoNext)
    End Sub

    ''' <summary>
    ''' Matches the whole KeyData, modifiers included, so Shift+Space does nothing, while Ctrl+M is
    ''' matched by combining Keys.M with Keys.Control.
    ''' </summary>
    Protected Overloads Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        Select Case e.KeyData
            Case Keys.Space, Keys.PageDown, Keys.Enter, Keys.Down, Keys.Right
                Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoNext)
            Case Keys.Up, Keys.PageUp, Keys.Left, Keys.Back
                Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoPrevious)
            Case Keys.Home
                Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoFirst)
            Case Keys.End
                Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_GoLast)
            Case Keys.Escape
                ' Escape unblanks the monitors, brings back the preview and stops the show.
                Me.mobjVM.hot_BlankMonitors(False)
                Me.mobjVM.mon_Visible(PresData.a_EVBEVELType.Type_Monitor.Preview) = True
                Me.Show_cmd(cShowToolBar.Type_ShowCmd.cmd_Stop)
            Case Keys.F1
                Me.Dialog_Keyboard()
            Case Keys.F5
                Me.Show_StartStop()
            Case Keys.M Or Keys.Control
                Me.mnuView_Alignment.PerformClick()
            Case Keys.B
                With Me.mobjVM
                    ' B and W toggle blanking: they blank in black or white when the monitors are
                    ' not blanked and unblank them otherwise.
                    Me.mobjVM.hot_BlankMonitors(Not (.hot_AreMonitorsBlanked), Color.Black)
                End With
            Case Keys.W
                With Me.mobjVM
                    Me.mobjVM.hot_BlankMonitors(Not (.hot_AreMonitorsBlanked), Color.White)
                End With
            Case Keys.S
                Me.mobjVM.hot_SwapLeftRight()
        End Select
    End Sub

    ''' <summary>
    ''' Commands raised by the view manager take the same path as toolbar commands.
    ''' </summary>
    Private Sub mobjVM_ShowCmd(ByVal cmd As cShowToolBar.Type_ShowCmd) Handles mobjVM.ShowCmd
        Me.Show_cmd(cmd)
    End Sub

    ''' <summary>
    ''' Key and mouse input on the view manager's windows is sent to this form's handlers, so
    ''' shortcuts work wherever focus is.
    ''' </summary>
    Private Sub mobjVM_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs) Handles mobjVM.KeyDown
        Me.OnKeyDown(e)
    End Sub
    Private Sub mobjVM_MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs) Handles mobjVM.MouseDown
        Me.OnMouseDown(e)
    End Sub

    Private Sub ViewTypeToolBar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.OnKeyDown(e)
    End Sub
#End Region

#Region "bellero_License handlers"

    ''' <summary>
    ''' Refers to the same object as bellero_Global.gLicense, assigned in Load, and is declared
    ''' WithEvents so ChangedUserType is received.
    ''' </summary>
    Private WithEvents mLicense As bellero_License
    Private Sub mLicense_ChangedUserType(ByVal UserType As PresData.a_EVBEVELType.Type_User) Handles mLicense.ChangedUserType
        Me.init_UserType(UserType)
    End Sub

#End Region

    ''' <summary>
    ''' The developer test menu opens the registration dialog.
    ''' </summary>
    Private Sub mnuDevTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDevTest.Click
        Dialog_Registration()
    End Sub

    Private Structure SlideShowProps
        Dim CurIndex As Integer
        Dim NumFiles As Integer
        Dim Timing As Integer
    End Structure

End Class
End Namespace
