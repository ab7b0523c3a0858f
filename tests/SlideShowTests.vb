Imports System.Reflection
Imports PresData.a_EVBEVELType
Imports StereoSlideShow

''' <summary>
''' The slide show (SlideShow3DP) from its start: slides, keys, timed show, filter, view types, full
''' screen and settings, run on folders of side by side pairs made here.
''' </summary>
Public Class SlideShowTests
    Implements IDisposable

    ''' <summary>
    ''' Captured when xUnit creates this class for a test; xUnit calls Dispose after each test,
    ''' which restores the working folder that Start changes.
    ''' </summary>
    Private ReadOnly mCwd As String = Directory.GetCurrentDirectory()

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(mCwd)
    End Sub

    ''' <summary>
    ''' Covers public and non-public instance members, so the helpers reach private controls, fields
    ''' and handlers.
    ''' </summary>
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ' A folder of side by side pairs, left view red and right view blue, each 40x30 with a white bar
    ' on the view's left quarter; .jps holds the right view on the left. Saved as PNG data, which
    ' loads through the same path and keeps the colours exact. Names ending in / are sub folders.
    Private Shared Function NewDir(ByVal ParamArray files() As String) As String
        ' A GUID in the name gives each call its own folder. Each pair is 80 by 30, two 40-pixel
        ' views; for .jps the brushes swap so the blue right view lands on the left half.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "slideshow_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f As String In files
            Dim jps As Boolean = f.EndsWith(".jps")
            If f.EndsWith("/") Then Directory.CreateDirectory(Path.Combine(dir, f)) Else _
                SavePair(Path.Combine(dir, f), 80, 30, If(jps, Brushes.Blue, Brushes.Red), If(jps, Brushes.Red, Brushes.Blue), Imaging.ImageFormat.Png, 10)
        Next
        Return dir
    End Function

    ''' <summary>
    ''' Tries a property first, then a field: VB exposes WithEvents members as properties, so
    ''' controls are found by the first lookup; a name that is neither ends in a
    ''' NullReferenceException.
    ''' </summary>
    Private Shared Function Member(ByVal o As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = o.GetType.GetProperty(name, BF)
        If p IsNot Nothing Then Return p.GetValue(o, Nothing)
        Return o.GetType.GetField(name, BF).GetValue(o)
    End Function

    ''' <summary>
    ''' Looks the method up by name only, so an overloaded name throws AmbiguousMatchException;
    ''' exceptions raised inside come back wrapped in TargetInvocationException.
    ''' </summary>
    Private Shared Function [Call](ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return o.GetType.GetMethod(name, BF).Invoke(o, args)
    End Function

    Private Shared Sub Click(ByVal f As SlideShow3DP, ByVal menu As String)
        ' DoEvents lets the redraw and status updates that follow a click finish before the next
        ' assertion.
        CType(Member(f, menu), MenuItem).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Sub Key(ByVal f As SlideShow3DP, ByVal k As Keys)
        ' Calls OnKeyDown directly, skipping focus and message routing; the toolbar test sends
        ' keys through the message path instead.
        [Call](f, "OnKeyDown", New KeyEventArgs(k))
        Application.DoEvents()
    End Sub

    Private Shared Function Status(ByVal f As SlideShow3DP) As String
        ' Only the file name of the third panel is kept, so expected strings need not contain the
        ' temporary folder.
        Return CType(Member(f, "Status_FileNum"), StatusBarPanel).Text & " | " & _
            CType(Member(f, "Status_ShowTiming"), StatusBarPanel).Text & " | " & _
            Path.GetFileName(CType(Member(f, "Status_FileName"), StatusBarPanel).Text)
    End Function

    ' The picture a monitor shows, sampled at a fraction of its width, in the middle row.
    Private Shared Function Pixel(ByVal f As SlideShow3DP, ByVal mon As Type_Monitor, ByVal fx As Double) As Color
        ' View3D takes the monitor as an argument, so it is reached through its getter method
        ' get_View3D; 0.3 falls in the left half of the buffer and 0.8 in the right, whatever its
        ' width.
        Dim v As View3D = CType([Call](Member(f, "mobjVM"), "get_View3D", mon), View3D)
        Return v.bmBuffer.GetPixel(CInt(v.bmBuffer.Width * fx), v.bmBuffer.Height \ 2)
    End Function

    ' Starts the program in its own working folder (where SlideShow3DP.config lives), on the
    ' folder saved there as misc.dir.
    Private Shared Function Start(ByVal work As String, Optional ByVal folder As String = Nothing) As SlideShow3DP
        ' The working folder is set before the form is built, so it reads SlideShow3DP.config from
        ' there; passing a folder overwrites the config with only misc.dir, while passing none
        ' keeps whatever an earlier form saved.
        Directory.SetCurrentDirectory(work)
        If folder IsNot Nothing Then
            File.WriteAllText("SlideShow3DP.config", "<Configuration><appSettings><add key=""misc.dir"" value=""" & folder & """ /></appSettings></Configuration>")
        End If
        Dim f As New SlideShow3DP
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub Start_shows_the_first_slide_the_count_and_the_unregistered_title()
        ' Three images are counted while notes.txt and the sub folder are not, and a1.jpg comes
        ' first although b1.jps was created first.
        Dim f As SlideShow3DP = Start(NewDir(), NewDir("b1.jps", "a1.jpg", "a2.jpg", "notes.txt", "sub/"))
        Try
            Assert.Equal("Image File 1 of 3 | Slide Show Stopped | a1.jpg", Status(f))
            Assert.Contains("Unregistered", f.Text)
            ' Cross-eye by default: the right view (blue) on the left half.
            Assert.Equal(Color.Blue.ToArgb, Pixel(f, Type_Monitor.Preview, 0.3).ToArgb)
            Assert.Equal(Color.Red.ToArgb, Pixel(f, Type_Monitor.Preview, 0.8).ToArgb)
            ' The licence stays in force: no folder chooser, no "Save Settings include".
            Assert.False(CType(Member(f, "mnuFile_Directory"), MenuItem).Visible)
            Assert.False(CType(Member(f, "mnuFile_SettingsInc"), MenuItem).Visible)
            ' The second-monitor item is expected enabled exactly when more than one screen is
            ' attached, so this holds on any machine.
            Assert.Equal(Screen.AllScreens.Length > 1, CType(Member(f, "mnuView_2ndMonitor"), MenuItem).Enabled)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Start_on_a_folder_without_images_says_so()
        Dim empty As String = NewDir()
        Dim f As SlideShow3DP = Start(NewDir(), empty)
        Try
            Assert.Equal("", CType(Member(f, "Status_FileNum"), StatusBarPanel).Text)
            ' With no images the count panel is empty and the name panel gives the message with
            ' the folder path.
            Assert.Equal("No jps image files in:  " & empty, CType(Member(f, "Status_FileName"), StatusBarPanel).Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Menu_keys_click_and_toolbar_move_through_the_slides_and_wrap()
        Dim f As SlideShow3DP = Start(NewDir(), NewDir("a1.jpg", "a2.jpg", "b1.jps"))
        Try
            ' Each expected position follows from the one before, so order matters: Last 3, Next
            ' wraps to 1, Previous wraps to 3, First 1; Right, Down, PageDown, Space and Enter
            ' move forward, PageDown wrapping 3 to 1; Left, Up, PageUp and Back move back, PageUp
            ' wrapping 1 to 3; Home and End jump; the click wraps 3 to 1 and the toolbar goes on
            ' to 2.
            Dim steps As Object()() = {
                New Object() {"mnuShow_Last", 3}, New Object() {"mnuShow_Next", 1}, New Object() {"mnuShow_Previous", 3},
                New Object() {"mnuShow_First", 1}, New Object() {Keys.Right, 2}, New Object() {Keys.Down, 3},
                New Object() {Keys.PageDown, 1}, New Object() {Keys.Space, 2}, New Object() {Keys.Enter, 3},
                New Object() {Keys.Left, 2}, New Object() {Keys.Up, 1}, New Object() {Keys.PageUp, 3},
                New Object() {Keys.Back, 2}, New Object() {Keys.Home, 1}, New Object() {Keys.End, 3},
                New Object() {"click", 1}, New Object() {"toolbar", 2}}
            For Each s As Object() In steps
                If TypeOf s(0) Is Keys Then
                    Key(f, CType(s(0), Keys))
                ElseIf s(0).Equals("click") Then
                    [Call](f, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                ElseIf s(0).Equals("toolbar") Then
                    ' Assigning cmd_GoNext to the toolbar's current command is expected to advance
                    ' the show as its Next button would.
                    CType(Member(f, "ShowTooBar"), belleroLib.cShowToolBar).Show_CurrentCommand() = belleroLib.cShowToolBar.Type_ShowCmd.cmd_GoNext
                Else
                    Click(f, CStr(s(0)))
                End If
                Assert.StartsWith("Image File " & s(1).ToString & " of 3 |", Status(f))
            Next
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub F5_runs_the_timed_show_and_the_Timing_dialog_sets_its_seconds()
        Dim f As SlideShow3DP = Start(NewDir(), NewDir("a1.jpg", "a2.jpg"))
        Try
            Dim timer As Timer = CType(Member(f, "mShowTimer"), Timer)
            Key(f, Keys.F5)
            Assert.True(timer.Enabled)
            ' Five seconds is the interval F5 starts with.
            Assert.Equal(5000, timer.Interval)
            Assert.Contains("Slide Show Running", Status(f))
            ' Calling the tick handler directly, with the timer as sender, moves on one slide
            ' without waiting five seconds.
            [Call](f, "mShowTimer_Tick", timer, EventArgs.Empty)
            Assert.StartsWith("Image File 2 of 2", Status(f))
            Click(f, "mnuShow_Run")
            Assert.False(timer.Enabled)
            Assert.Contains("Slide Show Stopped", Status(f))

            ' The dialog's smallest value must still make a valid timer interval.
            OnDialog(Of fTiming)(Sub() Click(f, "mnuShow_Timing"),
                Sub(dlg)
                    Dim ud As NumericUpDown = Ctl(Of NumericUpDown)(dlg, "TimingUpDown")
                    ' At the minimum the menu is expected to read 1 sec and the interval 1000 ms.
                    ud.Value = ud.Minimum
                    Ctl(Of Button)(dlg, "btnOK").PerformClick()
                End Sub)
            Assert.Equal("Timing 1 sec...", CType(Member(f, "mnuShow_Timing"), MenuItem).Text)
            Assert.Equal(1000, timer.Interval)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Stereo_files_only_lists_only_jps_files()
        Dim f As SlideShow3DP = Start(NewDir(), NewDir("a1.jpg", "b1.jps", "b2.jps"))
        Try
            ' Stereo only narrows the list to the two .jps files and the label to Stereo File;
            ' after End leaves it on b2.jps, switching back to all files shows a1.jpg as 1 of 3.
            Click(f, "mnuFile_Options_StereoImageFilesOnly")
            Assert.Equal("Stereo File 1 of 2 | Slide Show Stopped | b1.jps", Status(f))
            Key(f, Keys.End)
            Assert.StartsWith("Stereo File 2 of 2 |", Status(f))
            Click(f, "mnuFile_Options_AllImageFiles")
            Assert.Equal("Image File 1 of 3 | Slide Show Stopped | a1.jpg", Status(f))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' A click on a show-toolbar button, sent as the mouse messages the button gets, then keys as
    ' the message loop hands them to the control that has the focus.
    <Fact>
    Public Sub Keys_still_move_through_the_slides_after_a_click_on_the_show_toolbar()
        Dim f As SlideShow3DP = Start(NewDir(), NewDir("a1.jpg", "a2.jpg", "a3.jpg"))
        Try
            Dim show As Control = CType(Member(f, "ShowTooBar"), Control)
            Dim bar As ToolBar = Ctl(Of ToolBar)(show, "ShowToolBar")
            Dim r As Rectangle = CType(Member(show, "show_btnGoNext"), ToolBarButton).Rectangle
            ' lParam packs y into the high 16 bits and x into the low 16, here the centre of the
            ' Next button in the toolbar's client coordinates.
            Dim at As New IntPtr((r.Y + r.Height \ 2) << 16 Or (r.X + r.Width \ 2))
            For Each msg As Integer In New Integer() {&H201, &H202}   ' left button down, up
                ' wParam 1 on the down message flags the left button as held; WndProc is
                ' protected, so it is invoked through reflection.
                GetType(Control).GetMethod("WndProc", BF).Invoke(bar, New Object() {Message.Create(bar.Handle, msg, New IntPtr(If(msg = &H201, 1, 0)), at)})
            Next
            Application.DoEvents()
            Assert.StartsWith("Image File 2 of 3 |", Status(f))
            For Each k As Keys In New Keys() {Keys.Right, Keys.Home, Keys.End}
                Dim c As Control = f.ActiveControl
                ' Follows nested ActiveControl links down to the innermost focused control, which
                ' after the click may sit inside the toolbar's own container.
                Do While TypeOf c Is ContainerControl AndAlso CType(c, ContainerControl).ActiveControl IsNot Nothing
                    c = CType(c, ContainerControl).ActiveControl
                Loop
                Dim m As Message = Message.Create(c.Handle, &H100, New IntPtr(k), IntPtr.Zero)   ' key down
                ' PreProcessMessage runs first, as the message loop does, giving command-key and
                ' dialog-key handling such as arrows, Home and End their chance; only a message it
                ' does not consume goes on to WndProc.
                If Not c.PreProcessMessage(m) Then GetType(Control).GetMethod("WndProc", BF).Invoke(c, New Object() {m})
                Application.DoEvents()
                ' From 2, Right gives 3, Home 1 and End 3.
                Assert.StartsWith("Image File " & If(k = Keys.Home, 1, 3) & " of 3 |", Status(f))
            Next
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Tool_strip_Main_View_menu_and_S_choose_the_view()
        Dim f As SlideShow3DP = Start(NewDir(), NewDir("a1.jpg"))
        Try
            Dim strip As cViewType2 = CType(Member(f, "vTypeToolStrip"), cViewType2)
            ' Items finds the button by its Name; a missing name returns Nothing and fails on
            ' PerformClick.
            Ctl(Of ToolStrip)(strip, "ToolStrip").Items("mnuParallel").PerformClick()
            Application.DoEvents()
            Assert.Equal(Color.Red.ToArgb, Pixel(f, Type_Monitor.Preview, 0.3).ToArgb)
            Assert.Equal(ViewTypes.Parallel, strip.vt_SelectedView)
            For Each mi As MenuItem In CType(Member(f, "mnuView_MainView"), MenuItem).MenuItems
                If mi.Text = "Right" Then mi.PerformClick()
            Next
            Application.DoEvents()
            Assert.Equal(Color.Blue.ToArgb, Pixel(f, Type_Monitor.Preview, 0.6).ToArgb)
            ' S swaps Right to Left, so the sampled single view turns red and the tool strip
            ' follows the change.
            Key(f, Keys.S)
            Assert.Equal(Color.Red.ToArgb, Pixel(f, Type_Monitor.Preview, 0.6).ToArgb)
            Assert.Equal(ViewTypes.Left, strip.vt_SelectedView)
            For Each mi As MenuItem In CType(Member(f, "mnuView_MainView"), MenuItem).MenuItems
                If mi.Text = "LeftMirrored" Then mi.PerformClick()
            Next
            Key(f, Keys.S)   ' a mirrored view stays as it is
            Assert.Equal(ViewTypes.LeftMirrored, strip.vt_SelectedView)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Full_screen_blanks_with_B_and_W_and_Esc_returns_to_the_preview()
        Dim f As SlideShow3DP = Start(NewDir(), NewDir("a1.jpg", "a2.jpg"))
        Try
            Dim vm As ViewManager = CType(Member(f, "mobjVM"), ViewManager)
            Click(f, "mnuView_FullScreen")
            Assert.True(vm.mon_Visible(Type_Monitor.Main))
            Assert.Equal(Color.Red.ToArgb, Pixel(f, Type_Monitor.Main, 0.8).ToArgb)
            ' Blanking is tried with the show running: B once blanks the main monitor black, B
            ' again restores the slide, and W blanks it white.
            Key(f, Keys.F5)
            Key(f, Keys.B)
            Assert.Equal(Color.Black.ToArgb, Pixel(f, Type_Monitor.Main, 0.8).ToArgb)
            Key(f, Keys.B)
            Assert.Equal(Color.Red.ToArgb, Pixel(f, Type_Monitor.Main, 0.8).ToArgb)
            Key(f, Keys.W)
            Assert.Equal(Color.White.ToArgb, Pixel(f, Type_Monitor.Main, 0.8).ToArgb)
            Key(f, Keys.Escape)
            Assert.False(vm.mon_Visible(Type_Monitor.Main))
            Assert.False(vm.hot_AreMonitorsBlanked)
            Assert.Contains("Slide Show Stopped", Status(f))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Settings_saved_on_exit_are_read_back_at_the_next_start()
        Dim work As String = NewDir()
        Dim folder As String = NewDir("a1.jpg", "b1.jps")
        Dim f As SlideShow3DP = Start(work, folder)
        ' Manual start position lets the set bounds stand; they are read back after setting, so
        ' the comparison uses what the form actually took.
        f.StartPosition = FormStartPosition.Manual
        f.Bounds = New Rectangle(30, 40, 640, 420)
        Click(f, "mnuFile_Options_StereoImageFilesOnly")
        ' S switches the default cross-eye view to Parallel, which the second start expects.
        Key(f, Keys.S)
        [Call](f, "Show_SetTiming", 7)
        Click(f, "mnuFile_SaveSettingsOnExit")
        Dim saved As Rectangle = f.Bounds
        ' With save on exit checked, Close writes the config that the assertion below reads.
        f.Close()
        f.Dispose()
        Assert.Contains("""option.StereoOnly"" value=""True""", File.ReadAllText(Path.Combine(work, "SlideShow3DP.config")))

        ' No folder is passed, so the config written on exit is kept and must carry the folder as
        ' well; with stereo only, b1.jps is the single file of the two.
        f = Start(work)
        Try
            Assert.Equal(saved.Size, f.Size)
            Assert.Equal(saved.Location, f.Location)
            Assert.True(f.StereoOnly)
            Assert.Equal("Stereo File 1 of 1 | Slide Show Stopped | b1.jps", Status(f))
            Assert.Equal(ViewTypes.Parallel, CType(Member(f, "mobjVM"), ViewManager).ViewType(Type_Monitor.Preview))
            Assert.Equal("Timing 7 sec...", CType(Member(f, "mnuShow_Timing"), MenuItem).Text)
            Assert.True(CType(Member(f, "mnuFile_SaveSettingsOnExit"), MenuItem).Checked)
        Finally
            f.Dispose()
        End Try
    End Sub

    ' The folder's list: folders and other files left out, sorted by name whatever the case,
    ' and Next / Previous wrap round unless told not to.
    <Fact>
    Public Sub FileManager2_orders_filters_and_wraps()
        Dim dir As String = NewDir("b.jpg", "A.jps", "c.jps", "sub/")
        File.WriteAllText(Path.Combine(dir, "notes.txt"), "")
        Dim fm As New FileManager2(dir)
        Assert.Equal(New String() {"A.jps", "b.jpg", "c.jps"}, Array.ConvertAll(fm.Files_Paths, Function(p) Path.GetFileName(p)))
        Assert.Equal(2, fm.Files_Count(Type_FileExt.StereoRL))
        fm.Sel_All()
        Assert.Equal(3, fm.Selected_FileItems.Length)
        Assert.True(fm.Selected_IsSelected(Path.Combine(dir, "A.jps")))

        ' From the last file, c.jps, Next wraps to A.jps and Previous wraps back to c.jps; Next
        ' with wrapping off runs past the end and leaves an empty path.
        fm.Cur_SetTo_FirstLast(FileManager2.Type_FileSet.Filtered, FileManager2.Type_FirstLast.Last)
        fm.Cur_SetTo_PreviousNext(FileManager2.Type_FileSet.Filtered, FileManager2.Type_PreviousNext.NextItem)
        Assert.Equal("A.jps", Path.GetFileName(fm.Cur_Path))
        fm.Cur_SetTo_PreviousNext(FileManager2.Type_FileSet.Filtered, FileManager2.Type_PreviousNext.Previous)
        Assert.Equal("c.jps", Path.GetFileName(fm.Cur_Path))
        fm.Cur_SetTo_PreviousNext(FileManager2.Type_FileSet.Filtered, FileManager2.Type_PreviousNext.NextItem, False)
        Assert.Equal("", fm.Cur_Path)

        ' Filtering to StereoRL narrows Files_Paths to the two .jps files, matching Files_Count
        ' above.
        fm.Filter_extension = Type_FileExt.StereoRL
        Assert.Equal(New String() {"A.jps", "c.jps"}, Array.ConvertAll(fm.Files_Paths, Function(p) Path.GetFileName(p)))
    End Sub

    ' Each view type drawn from a known pair, the same from .jpg (left view on the left) and .jps
    ' (right view on the left). Samples at x = 5, 25, 55, 70 of 80: W white bar, R left view,
    ' B right view, K background, M red/blue anaglyph, D grey anaglyph.
    <Theory>
    <InlineData(ViewTypes.CrossEye, "WBRR")>
    <InlineData(ViewTypes.Parallel, "WRBB")>
    <InlineData(ViewTypes.Left, "KWRK")>
    <InlineData(ViewTypes.Right, "KWBK")>
    <InlineData(ViewTypes.LeftMirrored, "KRWK")>
    <InlineData(ViewTypes.RightMirrored, "KBWK")>
    <InlineData(ViewTypes.Anaglyph_RBColor, "KWMK")>
    <InlineData(ViewTypes.Anaglyph_RBTrueColor, "KWMK")>
    <InlineData(ViewTypes.Anaglyph_RBGrey, "KWDK")>
    Public Sub View_types_render_the_pair_as_named(ByVal vt As ViewTypes, ByVal expected As String)
        Dim dir As String = NewDir("p.jpg", "p.jps")
        ' A sample matches a letter when its red, green and blue differ from that colour by less
        ' than 30 in total; a sample matching none adds no letter, so the string comes out short.
        Dim colours As New Dictionary(Of Char, Color) From {
            {"W"c, Color.White}, {"R"c, Color.Red}, {"B"c, Color.Blue}, {"K"c, Color.Black},
            {"M"c, Color.Magenta}, {"D"c, Color.FromArgb(76, 29, 29)}}
        For Each name As String In New String() {"p.jpg", "p.jps"}
            Dim objBM As New belleroLib.Bitmap_GDI
            ' True for .jps tells the loader the views are stored right first.
            Assert.True(objBM.Load(Path.Combine(dir, name), name.EndsWith(".jps")))
            Using bm As Bitmap = objBM.bm_RenderToBitmap(New Size(80, 30), vt)
                Dim seen As String = ""
                ' Samples are taken from the middle row, 15 of 30.
                For Each x As Integer In New Integer() {5, 25, 55, 70}
                    Dim c As Color = bm.GetPixel(x, 15)
                    For Each kv As KeyValuePair(Of Char, Color) In colours
                        If Math.Abs(CInt(c.R) - kv.Value.R) + Math.Abs(CInt(c.G) - kv.Value.G) + Math.Abs(CInt(c.B) - kv.Value.B) < 30 Then seen &= kv.Key
                    Next
                Next
                ' The file name is prefixed to both sides so a failure shows whether .jpg or .jps
                ' differed.
                Assert.Equal(name & " " & expected, name & " " & seen)
            End Using
        Next
    End Sub

End Class
