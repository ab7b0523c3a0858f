' Runs a Windows Forms slide show of image pairs taken from one folder and shown on a preview
' panel and on up to three monitors. Load creates a file manager (mobjFM) that holds the filtered
' file list and the current file, a view manager (mobjVM) that draws into panImage and the other
' monitors, and a timer, then applies the saved XML settings. Toolbar buttons, menus, keys, mouse
' clicks, timer ticks and events forwarded by the view manager all go through Show_cmd, which
' either starts or stops the timer or moves mobjFM's current file. The picture is redrawn only in
' Slide_Show, which runs from mobjFM's ChangedCurrentFile event. View types go through
' View_SelectType and come back through Changed_ViewType, which keeps the menu checks and toolbar
' in step; settings are written on request, or on close when that option is checked.
Option Strict On
Option Explicit On 
Option Compare Binary

Imports System
Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms
Imports PresData.a_EVBEVELType

Namespace StereoSlideShow
''' <summary>EVBEVEL Slide Show Display</summary>
Public Class SlideShow3DP

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Constants "
    ''' <summary>
    ''' State_Load and State_Save both use this name, so settings are read from the same file they
    ''' are written to.
    ''' </summary>
    Private Const mCONFIGFILE As String = "SlideShow3DP.config"
    ''' <summary>
    ''' Used for any monitor whose view key is missing from the config file.
    ''' </summary>
    Private Const mVIEWDEFAULT As ViewTypes = ViewTypes.CrossEye
#End Region

#Region " Data Structures "
    ''' <summary>
    ''' Settings for the running show. Show_SetTiming stores Timing in milliseconds. Slide_Show
    ''' compares curViewFile with each requested file. flgStereoOnly backs the StereoOnly property.
    ''' </summary>
    Private Structure SlideShowProps
        ''' <summary>
        ''' Held in milliseconds; for example, 5 seconds is stored as 5000. State_Save divides it by
        ''' 1000 again.
        ''' </summary>
        Dim Timing As Integer
        Dim curViewFile As String
        Dim flgStereoOnly As Boolean
    End Structure
#End Region

#Region " Variables "
    ''' <summary>
    ''' Declared WithEvents so that its ChangedCurrentFile event reaches Slide_Show, which redraws
    ''' the picture.
    ''' </summary>
    Private WithEvents mobjFM As FileManager2
    ''' <summary>
    ''' Declared WithEvents so that view-type changes, show commands, keys and mouse clicks from the
    ''' other monitors reach this form.
    ''' </summary>
    Private WithEvents mobjVM As ViewManager
    ''' <summary>
    ''' Each tick advances one slide. Show_SetTiming sets the interval.
    ''' </summary>
    Private WithEvents mShowTimer As Timer
    Private mudtProps As SlideShowProps

    ''' <summary>
    ''' Load points this at the same object as bellero_Global.gLicense, so a user-type change raised
    ''' by the license re-runs init_UserType.
    ''' </summary>
    Private WithEvents mLicense As bellero_License  'Program Registration Codes/options

    ''' <summary>
    ''' In this form it is used only as the Timing dialog's background.
    ''' </summary>
    Private mDialogBackColor As Color = Color.Tan       'Dialog backColor

    ''' <summary>
    ''' init_Toolbar fills this from the toolstrip. ViewMenu_Prep builds its submenus from it, so
    ''' init_Toolbar must run first.
    ''' </summary>
    Private mViewTypes() As ViewTypes

    ''' <summary>
    ''' The view, with its overlays, that View Properties and Overlays both edit for as long as the
    ''' program runs.
    ''' </summary>
    Private mobjOutView As New outView

#End Region

#Region " Main "
    ''' <summary>
    ''' Process entry point; the message loop runs until this form closes.
    ''' </summary>
    Public Shared Sub Main()
        Application.Run(New SlideShow3DP())
    End Sub
#End Region

#Region " Load / Close "
    ''' <summary>
    ''' The steps run in dependency order: license, managers, toolbar and menus first, then saved
    ''' state, then title and folder, then the first slide.
    ''' </summary>
    Private Sub SlideShow3DP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()

#If DEBUG Then
        mnuDevTest.Visible = True
#End If
        ' Starts empty, so the first real file always differs from it in Slide_Show.
        mudtProps.curViewFile = String.Empty

        ' The global license must exist before State_Load, which calls License_Load on it, and
        ' before init_Version and init_UserType, which read it.
        bellero_Global.gLicense = New bellero_License
        mLicense = bellero_Global.gLicense

        ' The managers and the timer are created before State_Load, because loading writes view
        ' types, the file filter, the timing and the folder into them.
        mobjFM = New FileManager2
        mobjVM = New ViewManager(panImage)
        mShowTimer = New Timer

        init_Toolbar()
        ' The show starts stopped, and the toolbar is told so.
        Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_Stop)

        ' Builds the view submenus with Left checked. View selections made during State_Load then
        ' move the checks through Changed_ViewType.
        ViewMenu_Prep()

        State_Load()
        init_Version()
        ' Runs after init_Version, so the title and menus reflect any user type that was raised
        ' there.
        init_UserType(bellero_Global.gLicense.UserType)
        ' Runs after State_Load, so a folder restored from the config can still be replaced by a
        ' command-line folder.
        init_Dir()
        ' Selects the first file in whichever folder init_Dir settled on.
        Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoFirst)
        ' A folder without images leaves the current file empty from the start, so no change is
        ' raised; the empty status is shown here.
        If mobjFM.Cur_Path = String.Empty Then Slide_Show(String.Empty)

        Me.ResumeLayout()
    End Sub

    Private Sub init_Toolbar()
        'No pause button on EVBEVEL Show since EVBEVELViewer only shows two photos
        ShowTooBar.VisiblePauseBtn = False

        ' Only the view types the toolstrip reports as active get menu entries.
        mViewTypes = vTypeToolStrip.vt_ActiveViewTypes
    End Sub

    Private Sub init_Version()
        ' Any user type ranked below Unregistered in the enum order is passed to UserTypeOverride
        ' as Unregistered.
        If bellero_Global.gLicense.UserType < Type_User.Unregistered Then
            bellero_Global.gLicense.UserTypeOverride(Type_User.Unregistered)
        End If
    End Sub

    Private Sub init_UserType(ByVal ut As Type_User)
        Dim blnDebug As Boolean

        ' True for any user type ranked above Unregistered in the enum order.
        blnDebug = (ut > Type_User.Unregistered)

        ' Besides hiding menus, this decides what State_Save writes: misc.dir and
        ' misc.saveMonAdjust are saved only while mnuFile_SettingsInc is visible.
        mnuFile_Directory.Visible = blnDebug
        mnuFile_sep1.Visible = blnDebug
        mnuFile_SettingsInc.Visible = blnDebug

        Dim tx As New StringBuilder
        Dim ver As New System.Version(Application.ProductVersion)

        tx.Append(" " & Application.ProductName)
        tx.Append("  " & ver.Major & "." & ver.Minor)

        ' User types not listed here get only the name and the major.minor version.
        Select Case ut
            Case Type_User.DevDebug
                mnuDevTest.Visible = True

                tx.Append("   *** Debug build " & ver.Build & "." & ver.Revision & " not for distribution ***")

            Case Type_User.Registered
                tx.Append("   >>> Registered to " & bellero_Global.gLicense.OwnerName & " <<<")

            Case Type_User.Unregistered
                tx.Append("   >>> Unregistered, not for distribution <<<")

        End Select

        Me.Text = tx.ToString
    End Sub

    ''' <summary>
    ''' Picks the folder in this order: a command-line folder, then mobjFM.Dir as restored by
    ''' State_Load, then the startup path, then the current directory.
    ''' </summary>
    Private Sub init_Dir()
        'Set path to the process directory
        Try
            'Check for state file saved dir
            Dim dir As String = mobjFM.Dir

            'Check for a commandline override
            Dim sArgs() As String = System.Environment.GetCommandLineArgs
            ' Only the first argument after the program path is looked at, and only if it names an
            ' existing directory.
            If sArgs.Length > 1 Then
                If Directory.Exists(sArgs(1)) Then
                    dir = sArgs(1)
                    ' Unchecking this makes State_Save write the placeholder text instead of this
                    ' folder, so a folder given on the command line is not kept for the next run.
                    mnuFile_SettingsInc_CurDir.Checked = False
                End If
            End If

            'Default directory to the application start directory
            If dir = String.Empty Then
                ' If the startup path throws, the process's current directory is used instead.
                Try
                    dir = Application.StartupPath
                Catch ex As Exception
                    dir = Directory.GetCurrentDirectory
                End Try
            End If

            ' Any exception in this method is swallowed, and mobjFM.Dir then keeps whatever value
            ' it had before.
            mobjFM.Dir = dir
        Catch ex As Exception
        End Try
    End Sub

    Private Sub State_Load()
        ' Hands the XmlDocument overload below to State.xml_Load as a delegate.
        State.xml_Load(mCONFIGFILE, AddressOf State_Load)
    End Sub
    ''' <summary>
    ''' Applies each saved setting. Where a key is missing, the current value or a built-in default
    ''' is used instead.
    ''' </summary>
    Private Sub State_Load(ByVal xDoc As System.Xml.XmlDocument)
        Const cNode As String = "appSettings"
        Dim b As Boolean
        Dim s As String

        'load program options
        bellero_Global.gLicense.License_Load(xDoc)

        'load form info
        State.xml_LoadProp(Me.Width, Me.Width, "form.width", cNode, xDoc)
        ' The form's current size and position serve as the fallbacks.
        State.xml_LoadProp(Me.Height, Me.Height, "form.height", cNode, xDoc)
        State.xml_LoadProp(Me.Left, Me.Left, "form.x", cNode, xDoc)
        State.xml_LoadProp(Me.Top, Me.Top, "form.y", cNode, xDoc)

        'default view type (crosseye)
        s = State.xml_GetProp(xDoc, cNode, "view.preview")
        ' View types are saved as integers, so CType turns the text into a number; for example,
        ' "2" becomes the ViewTypes member with value 2.
        If s Is Nothing Then
            Me.View_SelectType(mVIEWDEFAULT, Type_Monitor.Preview)
        Else
            Me.View_SelectType(CType(s, ViewTypes), Type_Monitor.Preview)
        End If

        ' View_SelectType sets Preview and Main together. Because view.main is applied after
        ' view.preview, its value ends up on both.
        s = State.xml_GetProp(xDoc, cNode, "view.main")
        If s Is Nothing Then
            Me.View_SelectType(mVIEWDEFAULT, Type_Monitor.Main)
        Else
            Me.View_SelectType(CType(s, ViewTypes), Type_Monitor.Main)
        End If

        s = State.xml_GetProp(xDoc, cNode, "view.2ndMon")
        If s Is Nothing Then
            Me.View_SelectType(mVIEWDEFAULT, Type_Monitor.Second)
        Else
            Me.View_SelectType(CType(s, ViewTypes), Type_Monitor.Second)
        End If

        s = State.xml_GetProp(xDoc, cNode, "view.3rdMon")
        If s Is Nothing Then
            Me.View_SelectType(mVIEWDEFAULT, Type_Monitor.Third)
        Else
            Me.View_SelectType(CType(s, ViewTypes), Type_Monitor.Third)
        End If

        'stereo pair file limit
        b = Me.StereoOnly
        State.xml_LoadProp(b, False, "option.StereoOnly", cNode, xDoc)
        Me.StereoOnly = b

        'save settings on exit option
        With mnuFile_SaveSettingsOnExit
            b = .Checked
            State.xml_LoadProp(b, False, "misc.SaveSettingsOnExit", cNode, xDoc)
            .Checked = b
        End With

        'timing
        s = State.xml_GetProp(xDoc, cNode, "misc.timing")
        If s Is Nothing Then
            ' With no saved timing, the show advances every 5 seconds.
            Show_SetTiming(5)
        Else
            Show_SetTiming(CType(s, Integer))
        End If

        'directory
        s = State.xml_GetProp(xDoc, cNode, "misc.dir")
        ' Directory.Exists returns False for a missing key (Nothing) and for the placeholder text
        ' State_Save may write, so only a real folder is restored.
        If Directory.Exists(s) Then
            mobjFM.Dir = s
            ' A restored folder is saved again on exit, because this option is turned back on.
            mnuFile_SettingsInc_CurDir.Checked = True
        End If

        'misc advanced settings
        'load MonAdjust
        With mnuFile_SettingsInc_MonAdjust
            b = .Checked
            State.xml_LoadProp(b, False, "misc.saveMonAdjust", cNode, xDoc)
            .Checked = b
        End With
        ' Monitor adjustments are read only when their include option was saved as checked.
        If mnuFile_SettingsInc_MonAdjust.Checked Then
            mobjVM.MonAdjust_Load(xDoc)
        End If

    End Sub

    Private Function State_Save() As Boolean
        ' Returns whether the save succeeded, which the Save Settings menu reports to the user.
        Return State.xml_Save(mCONFIGFILE, AddressOf State_Save)
    End Function
    Private Sub State_Save(ByVal xDoc As System.Xml.XmlDocument)
        Const cNode As String = "appSettings"

        'save program options
        bellero_Global.gLicense.License_Save(xDoc)

        'save form info
        State.xml_SetProp(xDoc, cNode, "form.width", Me.Width.ToString)
        State.xml_SetProp(xDoc, cNode, "form.height", Me.Height.ToString)
        ' Location.X and Location.Y equal the Left and Top values that State_Load reads back.
        State.xml_SetProp(xDoc, cNode, "form.x", Me.Location.X.ToString)
        State.xml_SetProp(xDoc, cNode, "form.y", Me.Location.Y.ToString)

        'view info
        With mobjVM
            ' Written as integers so that CType in State_Load can convert them back to ViewTypes.
            State.xml_SetProp(xDoc, cNode, "view.preview", CType(.ViewType(Type_Monitor.Preview), Integer).ToString)
            State.xml_SetProp(xDoc, cNode, "view.main", CType(.ViewType(Type_Monitor.Main), Integer).ToString)
            State.xml_SetProp(xDoc, cNode, "view.2ndMon", CType(.ViewType(Type_Monitor.Second), Integer).ToString)
            State.xml_SetProp(xDoc, cNode, "view.3rdMon", CType(.ViewType(Type_Monitor.Third), Integer).ToString)
        End With

        'Custom settings
        State.xml_SetProp(xDoc, cNode, "misc.SoftwareName", "StereoSlideShow")
        State.xml_SetProp(xDoc, cNode, "misc.Version", Application.ProductVersion)

        'Obey timing settings on exit
        State.xml_SetProp(xDoc, cNode, "misc.SaveSettingsOnExit", mnuFile_SaveSettingsOnExit.Checked.ToString)
        ' Integer division turns milliseconds back into seconds; for example, 5000 is saved as
        ' "5".
        State.xml_SetProp(xDoc, cNode, "misc.timing", (mudtProps.Timing \ 1000).ToString)

        ' While the advanced menus are hidden, no misc.dir or misc.saveMonAdjust key is written.
        If mnuFile_SettingsInc.Visible Then

            'Store current directory info
            If mnuFile_SettingsInc_CurDir.Checked Then
                State.xml_SetProp(xDoc, cNode, "misc.dir", mobjFM.Dir)
            Else
                ' The placeholder fails Directory.Exists on the next load, so no folder is
                ' restored from it.
                State.xml_SetProp(xDoc, cNode, "misc.dir", "specify directory path here")
            End If

            'Store MonAdjust information
            If mnuFile_SettingsInc_MonAdjust.Checked Then
                State.xml_SetProp(xDoc, cNode, "misc.saveMonAdjust", "True")
                mobjVM.MonAdjust_Save(xDoc)
            Else
                State.xml_SetProp(xDoc, cNode, "misc.saveMonAdjust", "False")
            End If
        End If

        State.xml_SetProp(xDoc, cNode, "option.StereoOnly", Me.StereoOnly.ToString)
    End Sub

    ''' <summary>
    ''' Settings are saved only when the option is checked. A failed save is ignored and does not
    ''' stop the form from closing.
    ''' </summary>
    Private Sub SlideShow3DP_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'save state
        If mnuFile_SaveSettingsOnExit.Checked Then
            State_Save()
        End If
    End Sub

    Public Property StereoOnly() As Boolean
        Get
            Return mudtProps.flgStereoOnly
        End Get
        Set(ByVal value As Boolean)
            ' The two menu items act as a pair, with exactly one of them checked.
            mnuFile_Options_AllImageFiles.Checked = Not value
            mnuFile_Options_StereoImageFilesOnly.Checked = value

            'Screen image list for images only
            If value Then
                ' Stereo-only mode limits the list to StereoRL files; otherwise any image type is
                ' listed.
                mobjFM.Filter_extension = Type_FileExt.StereoRL
            Else
                mobjFM.Filter_extension = Type_FileExt.Image
            End If

            mudtProps.flgStereoOnly = value
            ' Because the filter changed, the show restarts at the first file of the new list.
            Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoFirst)
        End Set
    End Property
#End Region

#Region " Slide Show Control "
    ''' <summary>
    ''' Converts seconds to milliseconds; for example, 7 gives an interval of 7000. Timer.Interval
    ''' rejects values below 1, so sec must be at least 1.
    ''' </summary>
    Private Sub Show_SetTiming(ByVal sec As Integer)
        mnuShow_Timing.Text = "Timing " & sec.ToString & " sec..."
        mudtProps.Timing = sec * 1000
        mShowTimer.Interval = mudtProps.Timing
    End Sub

    ''' <summary>
    ''' Every show command passes through here. Run, Stop and Pause only change the timer and
    ''' labels; the Go commands move mobjFM's current file, and the picture follows through
    ''' ChangedCurrentFile.
    ''' </summary>
    Friend Sub Show_cmd(ByVal cmd As belleroLib.cShowToolBar.Type_ShowCmd)
        'change the file name
        Select Case cmd
            Case belleroLib.cShowToolBar.Type_ShowCmd.cmd_Run
                mShowTimer.Start()
                Status_ShowTiming.Text = "Slide Show Running"
                mnuShow_Run.Text = "Stop Show"

            Case belleroLib.cShowToolBar.Type_ShowCmd.cmd_Stop
                mShowTimer.Stop()
                Status_ShowTiming.Text = "Slide Show Stopped"
                mnuShow_Run.Text = "Run Show"

            ' Pause behaves exactly like Stop.
            Case belleroLib.cShowToolBar.Type_ShowCmd.cmd_Pause
                mShowTimer.Stop()
                Status_ShowTiming.Text = "Slide Show Stopped"
                mnuShow_Run.Text = "Run Show"

            Case belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoFirst
                ' Navigation always works on the filtered file set.
                mobjFM.Cur_SetTo_FirstLast(FileManager2.Type_FileSet.Filtered, FileManager2.Type_FirstLast.First)

            Case belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoLast
                mobjFM.Cur_SetTo_FirstLast(FileManager2.Type_FileSet.Filtered, FileManager2.Type_FirstLast.Last)

            Case belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoNext
                mobjFM.Cur_SetTo_PreviousNext(FileManager2.Type_FileSet.Filtered, FileManager2.Type_PreviousNext.NextItem, True)

            Case belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoPrevious
                mobjFM.Cur_SetTo_PreviousNext(FileManager2.Type_FileSet.Filtered, FileManager2.Type_PreviousNext.Previous, True)

        End Select

        'send command to toolbar
        ShowTooBar.Show_CurrentCommand(False) = cmd

    End Sub

    ''' <summary>
    ''' Uses the timer's Enabled state to decide whether this call runs or stops the show.
    ''' </summary>
    Private Sub Show_StartStop()
        If mShowTimer.Enabled Then
            Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_Stop)
        Else
            Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_Run)
        End If
    End Sub


    ''' <summary>
    ''' Each tick moves to the next file, the same as pressing Next.
    ''' </summary>
    Private Sub mShowTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mShowTimer.Tick
        Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoNext)
    End Sub

    Private Sub ShowToolBar__ShowCmd(ByVal cmd As belleroLib.cShowToolBar.Type_ShowCmd) Handles ShowTooBar.a_ShowCmd
        Me.Show_cmd(cmd)
    End Sub

    ''' <summary>
    ''' Draws the given file on all views and updates the status bar. An empty path shows a blank
    ''' image and a "no files" message.
    ''' </summary>
    Private Sub Slide_Show(ByVal file As String)
        If String.IsNullOrEmpty(file) Then
            mobjVM.imgLoad("")
            mobjVM.imgShow()
            Status_FileNum.Text = ""
            Status_FileName.Text = "No jps image files in:  " & mobjFM.Dir
        ElseIf Not String.Equals(file, mudtProps.curViewFile) Then

            'Display status
            Dim blnMainHidden As Boolean = Not mobjVM.mon_Visible(Type_Monitor.Main)
            If blnMainHidden Then
                'Do not use ticking mouse cursor in fullscreen mode
                Me.Cursor = Cursors.WaitCursor  'disable ticking mouse cursors
            End If

            'Crossover time for timer, pause timer
            Dim blnTimerEnabled As Boolean = mShowTimer.Enabled
            mShowTimer.Enabled = False


            'load images
            Try
                ' StereoRL files are loaded with True and all other images with False;
                ' CurrentSlideBM uses the same rule.
                If File_IsType(file, Type_FileExt.StereoRL) Then
                    mobjVM.imgLoadTwin(file, True)
                Else
                    mobjVM.imgLoadTwin(file, False)
                End If

                'show selected image pair
                mobjVM.imgShow()

                'update status
                Dim sText As New StringBuilder
                If mudtProps.flgStereoOnly Then
                    sText.Append("Stereo File ")
                Else
                    sText.Append("Image File ")
                End If
                ' For example, "Stereo File 3 of 12".
                sText.Append(mobjFM.File_Number(file).ToString)
                sText.Append(" of " & mobjFM.Files_Count.ToString)
                Status_FileNum.Text = sText.ToString

                Status_FileName.Text = file

            Catch ex As Exception
                Status_FileNum.Text = ""
                Status_FileName.Text = "Unable to load image file:  " & file & "  (" & ex.Message & ")"
                mobjVM.imgLoad("")
                mobjVM.imgShow()
            End Try

            'Crossover time for timer
            If blnMainHidden Then
                Me.Cursor = Cursors.Default              'enable ticking mouse cursors
            End If
            mShowTimer.Enabled = blnTimerEnabled
        End If

    End Sub

    Private Sub mobjFM_ChangedCurrentFile() Handles mobjFM.ChangedCurrentFile
        Slide_Show(mobjFM.Cur_Path)
    End Sub

#End Region


#Region " Help "
    Private Sub Dialog_Help()

    End Sub
    ''' <summary>
    ''' The dialog is modal and is disposed once it closes.
    ''' </summary>
    Private Sub Dialog_Keyboard()
        Dim dlg As New fHelp_Keyboard
        dlg.ShowDialog()
        dlg.Dispose()
    End Sub
    Private Sub Dialog_About()
        ' The user type is recorded first, because the About dialog can load registration codes
        ' into the license.
        Dim UserType As Type_User = bellero_Global.gLicense.UserType

        Dim dlg As New belleroLib.fHelp_About(bellero_Global.gLicense) 'pass it the gloabal license object so it can switch to registered codes if loaded.
        Dim sA As New ArrayList
        With sA
            .Add(Application.ProductName & " is a stand alone program to show stereo twin image .jps and .jpg files in mono, crosseye, parallel or anaglyph view. Image files are displayed in alphabetical order from the program directory. " & Application.ProductName & " is multi-monitor enabled for twin-video presentations.")
            .Add("")
            .Add("The .jps file type is a simple jpeg image file of two images placed side-by-side with the right view on the left (Right/Left, cross-eye viewing format). .jpg files are assumed to be a side-by-side twin image files in Left/Right view.")
            .Add("")
            .Add(Application.ProductName & " is free for individual or educational use. ")
            .Add("Distribution of this software is not allowed without a license. ")
            .Add("Current versions of this software can be found at: http://www.vendor.example/StereoSlideshow")
            .Add("")
            .Add("This software is unsupported. Comments can be e-mailed to: mailto:slideshow@vendor.example")
            .Add(Application.ProductName & " requires latest version of Microsoft DotNet Framework to run.")
        End With
        ' Converts the ArrayList into the String() that AboutLines takes.
        dlg.AboutLines = CType(sA.ToArray(GetType(String)), String())

        dlg.ShowDialog()

        ' If the dialog changed the user type, the title and menus are rebuilt.
        If UserType <> bellero_Global.gLicense.UserType Then
            init_UserType(bellero_Global.gLicense.UserType)
        End If

        dlg.Dispose()

    End Sub
    Private Sub Dialog_Registration()
        ' Same pattern as Dialog_About: compare the user type before and after the dialog.
        Dim UserType As Type_User = bellero_Global.gLicense.UserType

        'Show License
        Dim dlg As New fHelp_License(bellero_Global.gLicense)
        dlg.ShowDialog()

        If UserType <> bellero_Global.gLicense.UserType Then
            init_UserType(bellero_Global.gLicense.UserType)
        End If

        dlg.Dispose()
    End Sub
#End Region

#Region " Viewer Select "

#Region " Preps "
    ''' <summary>
    ''' Gives each monitor menu one item per active view type. The 2nd and 3rd monitor menus are
    ''' disabled when there are too few screens; with two screens, only the 3rd is disabled.
    ''' </summary>
    Private Sub ViewMenu_Prep()

        ViewMenu_Prep_AddItem(mnuView_MainView, ViewTypes.Left)

        Me.ViewMenu_Prep_AddItem(mnuView_2ndMonitor, ViewTypes.Left)
        If Screen.AllScreens.Length <= 1 Then
            mnuView_2ndMonitor.Enabled = False
        End If

        Me.ViewMenu_Prep_AddItem(mnuView_3rdMonitor, ViewTypes.Left)
        If Screen.AllScreens.Length <= 2 Then
            mnuView_3rdMonitor.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each item's text is the enum member's name, which ViewMenu_Click later parses back into a
    ''' ViewTypes value.
    ''' </summary>
    Private Sub ViewMenu_Prep_AddItem(ByRef MnuItem As MenuItem, ByVal CheckedType As ViewTypes)
        Dim miSub As MenuItem
        For Each vType As ViewTypes In mViewTypes
            miSub = New MenuItem(vType.ToString)
            AddHandler miSub.Click, AddressOf ViewMenu_Click

            'Set default view
            If vType = CheckedType Then
                miSub.Checked = True
            End If

            MnuItem.MenuItems.Add(miSub)
        Next
    End Sub
#End Region

    Private Sub ViewMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mi As MenuItem = CType(sender, MenuItem)
        Dim miParent As MenuItem = CType(mi.Parent, MenuItem)
        ' Enum.Parse works only because the item text is exactly the ViewTypes member name.
        Dim vType As ViewTypes = CType([Enum].Parse(GetType(ViewTypes), mi.Text), ViewTypes)
        Dim Mon As Type_Monitor

        ' The parent menu tells which monitor the chosen item belongs to.
        If miParent Is mnuView_MainView Then
            Mon = Type_Monitor.Main
        ElseIf miParent Is mnuView_2ndMonitor Then
            Mon = Type_Monitor.Second
        ElseIf miParent Is mnuView_3rdMonitor Then
            Mon = Type_Monitor.Third
        End If

        View_SelectType(vType, Mon)
    End Sub
    ''' <summary>
    ''' Checks the single item whose text matches and unchecks all the others.
    ''' </summary>
    Private Sub ViewMenu_Select(ByVal mnuParent As MenuItem, ByVal CheckedName As String)
        Dim mi As MenuItem
        For Each mi In mnuParent.MenuItems
            If mi.Text = CheckedName Then
                mi.Checked = True
            Else
                mi.Checked = False
            End If
        Next
    End Sub

#Region " Viewer selection "
    'Controls selectign type of view on file image load, 
    Private Sub View_SelectType(ByVal vType As ViewTypes, ByVal Monitor As Type_Monitor)
        'Select type sets preview viewing mode, may force a type on 
        'other monitors in property of type of multimonitor system in use

        If Monitor = Type_Monitor.Main Or Monitor = Type_Monitor.Preview Then
            mobjVM.ViewType(Type_Monitor.Preview) = vType
            mobjVM.ViewType(Type_Monitor.Main) = vType
        Else
            mobjVM.ViewType(Monitor) = vType
        End If

    End Sub
#End Region

#Region " Viewer Events "
    Private Sub ViewTypeToolBar__ViewSelected(ByVal vType As ViewTypes)
        View_SelectType(vType, Type_Monitor.Preview)
    End Sub

    ''' <summary>
    ''' Picking a view on the toolstrip sets Preview, and therefore Main as well.
    ''' </summary>
    Private Sub vTypeToolStrip_vt_ViewSelected(ByVal vType As PresData.a_EVBEVELType.ViewTypes) Handles vTypeToolStrip.vt_ViewSelected
        View_SelectType(vType, Type_Monitor.Preview)
    End Sub

    ''' <summary>
    ''' Runs when mobjVM reports a view-type change, and keeps the toolstrip and menu checks
    ''' matching it. Preview and Main both update the main view menu.
    ''' </summary>
    Private Sub mobjVM_Changed_ViewType(ByVal mon As PresData.a_EVBEVELType.Type_Monitor, ByVal vType As PresData.a_EVBEVELType.ViewTypes) Handles mobjVM.Changed_ViewType
        Select Case mon
            Case Type_Monitor.Preview
                vTypeToolStrip.vt_SelectedView = vType

                ViewMenu_Select(mnuView_MainView, vType.ToString)

            Case Type_Monitor.Main
                ViewMenu_Select(mnuView_MainView, vType.ToString)

            Case Type_Monitor.Second
                ViewMenu_Select(mnuView_2ndMonitor, vType.ToString)

            Case Type_Monitor.Third
                ViewMenu_Select(mnuView_3rdMonitor, vType.ToString)
        End Select
    End Sub

#End Region

#End Region

#Region " User menu action "
    'User menu selections
    Private Sub mnuFile_Directory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Directory.Click
        Dim dlg As New FolderBrowserDialog
        dlg.ShowNewFolderButton = False
        dlg.SelectedPath = mobjFM.Dir
        If dlg.ShowDialog() = DialogResult.OK Then
            ' The comparison ignores case, so picking the same folder again does nothing.
            If String.Compare(dlg.SelectedPath, mobjFM.Dir, True) <> 0 Then
                'Make new directory current, get first image file
                mobjFM.Dir = dlg.SelectedPath
                Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoFirst)
            End If
        End If
        dlg.Dispose()
    End Sub

    Private Sub mnuFile_SaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SaveSettings.Click
        'Save program state
        If Me.State_Save() Then
            MessageBox.Show("Settings saved.", "Note", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Problem with save, setting not saved.", "Note", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub
    ''' <summary>
    ''' SlideShow3DP_Closing reads this check.
    ''' </summary>
    Private Sub mnuFile_SaveSettingsOnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SaveSettingsOnExit.Click
        'Toggle saving state on exit
        With mnuFile_SaveSettingsOnExit
            .Checked = Not .Checked
        End With
    End Sub

    ''' <summary>
    ''' State_Save and State_Load read this check to decide whether monitor adjustments are kept.
    ''' </summary>
    Private Sub mnuFile_SettingsInc_MonAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SettingsInc_MonAdjust.Click
        With mnuFile_SettingsInc_MonAdjust
            .Checked = Not .Checked
        End With
    End Sub

    ''' <summary>
    ''' When unchecked, State_Save writes the placeholder instead of the current folder.
    ''' </summary>
    Private Sub mnuFile_SettingsInc_CurDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_SettingsInc_CurDir.Click
        With mnuFile_SettingsInc_CurDir
            .Checked = Not .Checked
        End With
    End Sub
    Private Sub mnuFile_Options_AllImageFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Options_AllImageFiles.Click
        Me.StereoOnly = False
    End Sub
    Private Sub mnuFile_Options_StereoImageFilesOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Options_StereoImageFilesOnly.Click
        Me.StereoOnly = True
    End Sub
    Private Sub mnuFile_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Exit.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Makes the main monitor visible and draws the current image on it.
    ''' </summary>
    Private Sub mnuView_FullScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_FullScreen.Click
        mobjVM.mon_Visible(Type_Monitor.Main) = True
        mobjVM.imgShow(Type_Monitor.Main)
    End Sub
    Private Sub mnuView_Alignment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_Alignment.Click
        mobjVM.AdjustMon()
    End Sub

    Private Sub mnuShow_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_Next.Click
        Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoNext)
    End Sub
    Private Sub mnuShow_Previous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_Previous.Click
        Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoPrevious)
    End Sub
    Private Sub mnuShow_First_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_First.Click
        Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoFirst)
    End Sub
    Private Sub mnuShow_Last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_Last.Click
        Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoLast)
    End Sub

    Private Sub mnuShow_Run_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_Run.Click
        Me.Show_StartStop()
    End Sub
    Private Sub mnuShow_Timing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShow_Timing.Click
        Dim dlg As New fTiming()

        'load settings to dialog
        dlg.BackColor = mDialogBackColor
        ' Converts milliseconds to seconds for the dialog; for example, 5000 becomes 5.
        dlg.TimingUpDown.Value = CInt(mudtProps.Timing / 1000)

        'show dialog and get results
        If dlg.ShowDialog = DialogResult.OK Then
            ' A new value takes effect straight away through Show_SetTiming.
            Show_SetTiming(Convert.ToInt32(dlg.TimingUpDown.Value))
        End If

        dlg.Dispose()
    End Sub

    Private Sub mnuHelp_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Help.Click
        Me.Dialog_Help()
    End Sub
    Private Sub mnuHelp_Keyboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Keyboard.Click
        Me.Dialog_Keyboard()
    End Sub
    Private Sub mnuHelp_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_About.Click
        Me.Dialog_About()
    End Sub
    Private Sub mnuHelp_Registration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp_Registration.Click
        Me.Dialog_Registration()
    End Sub
    Private Sub mnuFile_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Print.Click
        Dim dlg As New xfPrint
        ' The print dialog is given the number of files in the current list.
        dlg.NumSlides = mobjFM.Files_Count
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub
    Private Sub mnuFile_PageLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_PageLayout.Click
        Dim pm As New PageManager
        pm.NumSlides = mobjFM.Files_Count
        pm.SelectTab(PageManager.Type_PageOut.Print)
        pm.ShowDialog()
        pm.Dispose()
    End Sub
    ''' <summary>
    ''' The current slide as a pair, loaded the way the slide show loads it.
    ''' </summary>
    Private Function CurrentSlideBM() As belleroLib.Bitmap_GDI
        Dim objBM As New belleroLib.Bitmap_GDI
        Dim file As String = mobjFM.Cur_Path
        If file <> "" Then objBM.Load(file, File_IsType(file, Type_FileExt.StereoRL))
        Return objBM
    End Function
    Private Sub mnuView_Overlays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_Overlays.Click
        Dim dlg As New fOutOverlay
        ' The overlays dialog edits the shared mobjOutView, so its changes last for the rest of
        ' the run.
        dlg.objView = mobjOutView
        dlg.objBM = CurrentSlideBM()
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub
    Private Sub mnuView_ViewProps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuView_ViewProps.Click
        ' The view is sized to the preview panel before the current slide is rendered into its
        ' buffer.
        mobjOutView.Size = New SizeF(panImage.Width, panImage.Height)
        mobjOutView.LoadRenderToBuff(CurrentSlideBM())
        Dim dlg As New fViewRoot(mobjOutView)
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub
#End Region


#Region " key and mouse action "
    ''' <summary>
    ''' A mouse press on the form, or one forwarded from another monitor, advances one slide.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)

        Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoNext)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)

        ' KeyData includes modifier keys, so Shift+Right, for example, matches no case, while
        ' Ctrl+M matches Keys.Control Or Keys.M.
        Select Case e.KeyData
            Case Keys.Right, Keys.Down, Keys.PageDown, Keys.Space, Keys.Enter
                Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoNext)

            Case Keys.Left, Keys.Up, Keys.PageUp, Keys.Back
                Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoPrevious)

            Case Keys.Home
                Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoFirst)

            Case Keys.End
                Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoLast)

            ' Escape removes blanking, shows the preview and stops the show.
            Case Keys.Escape
                mobjVM.hot_BlankMonitors(False)
                mobjVM.mon_Visible(Type_Monitor.Preview) = True
                Me.Show_cmd(belleroLib.cShowToolBar.Type_ShowCmd.cmd_Stop)

            Case Keys.F1
                Me.Dialog_Keyboard()

            Case Keys.F5
                Me.Show_StartStop()

            Case Keys.Control Or Keys.M
                mnuView_Alignment.PerformClick()

            ' B and W toggle blanking with black or white, based on the current blanked state.
            Case Keys.B
                'Toggle fullscreen image blanking on or off
                With mobjVM
                    .hot_BlankMonitors(Not .hot_AreMonitorsBlanked, Color.Black)
                End With

            Case Keys.W
                'Toggle fullscreen image blanking on or off
                With mobjVM
                    .hot_BlankMonitors(Not .hot_AreMonitorsBlanked, Color.White)
                End With

            Case Keys.S
                'Swap Left and Right channels
                mobjVM.hot_SwapLeftRight()

        End Select

    End Sub

    ''' <summary>
    ''' Show commands raised by the view manager follow the same path as toolbar commands.
    ''' </summary>
    Private Sub mobjVM_ShowCmd(ByVal cmd As belleroLib.cShowToolBar.Type_ShowCmd) Handles mobjVM.ShowCmd
        Me.Show_cmd(cmd)
    End Sub
    ''' <summary>
    ''' Keys pressed on another monitor run through the same key map as keys pressed on this form.
    ''' </summary>
    Private Sub mobjVM_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs) Handles mobjVM.KeyDown
        'pass key command since image was on full screen last mon
        Me.OnKeyDown(e)
    End Sub
    Private Sub mobjVM_MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs) Handles mobjVM.MouseDown
        Me.OnMouseDown(e)
    End Sub

    Private Sub vTypeToolStrip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles vTypeToolStrip.KeyDown
        Me.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' Keeps the title and menus current whenever the license reports a new user type.
    ''' </summary>
    Private Sub mLicense_ChangedUserType(ByVal UserType As PresData.a_EVBEVELType.Type_User) Handles mLicense.ChangedUserType
        init_UserType(UserType)
    End Sub
#End Region

    ''' <summary>
    ''' This menu item is visible only in debug builds or for the DevDebug user type.
    ''' </summary>
    Private Sub mnuDevTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDevTest.Click
        'Test Code
        Me.Dialog_Registration()
    End Sub
End Class

End Namespace
