Imports System.Drawing.Imaging
Imports belleroLib
Imports PresData

' Library controls and helpers: each hosted in a plain Form and worked through its own code.
Public Class LibraryTests
    Implements IDisposable

    ''' <summary>
    ''' Folders made by MakeFolder during one test; xUnit builds a new instance per test and calls
    ''' Dispose after it, so each test removes only its own folders.
    ''' </summary>
    Private mDirs As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each d As String In mDirs
            ' Recursive, since every folder holds files and the d.jpg sub folder.
            Directory.Delete(d, True)
        Next
    End Sub

    ' A folder with a.jps (200 bytes, 2022), b.jpg (1536 bytes, 2021), c.jpg (100 bytes, 2020),
    ' e.txt (50 bytes), and a sub folder named like an image, d.jpg.
    Private Function MakeFolder() As String
        ' A GUID in "N" form makes each folder name unique, so tests running at the same time
        ' never share files.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "libtests_" & Guid.NewGuid.ToString("N"))
        ' CreateDirectory also makes the missing parent, so this one call creates both dir and the
        ' d.jpg folder inside it.
        Directory.CreateDirectory(Path.Combine(dir, "d.jpg"))
        mDirs.Add(dir)
        ' Triples of name, byte count and year. By size the images run c (100) < a (200) < b
        ' (1536); by date c (2020) < b (2021) < a (2022); by name a < b < c, so each sort order
        ' gives a different sequence.
        Dim files() As Object = {"a.jps", 200, 2022, "b.jpg", 1536, 2021, "c.jpg", 100, 2020, "e.txt", 50, 2019}
        For i As Integer = 0 To files.Length - 1 Step 3
            Dim p As String = Path.Combine(dir, CStr(files(i)))
            ' An upper bound of n - 1 gives an array of n zero bytes, e.g. 200 gives indices 0 to
            ' 199, so the file length equals the listed size.
            File.WriteAllBytes(p, New Byte(CInt(files(i + 1)) - 1) {})
            File.SetLastWriteTime(p, New Date(CInt(files(i + 2)), 1, 1))
        Next
        Return dir
    End Function

    Private Shared Function Names(ByVal paths() As String) As String
        ' Names only, joined with commas, so a whole order can be checked with one string
        ' comparison.
        Return String.Join(",", Array.ConvertAll(paths, Function(p) Path.GetFileName(p)))
    End Function

    Private Shared Function Host(ByVal c As Control) As Form
        ' The form is shown and messages pumped so the control has its handle and layout before it
        ' is used; the Using that disposes the form also disposes the hosted control.
        Dim f As New Form
        f.Size = New Size(700, 500)
        c.Dock = DockStyle.Fill
        f.Controls.Add(c)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Rows(ByVal lv As ListView) As String
        Dim s As New List(Of String)
        ' Items are read in display order, so the string reflects the current sort.
        For Each li As ListViewItem In lv.Items
            s.Add(li.Text)
        Next
        Return String.Join(",", s)
    End Function

    <Fact>
    Public Sub cFiles_lists_a_folder_sorted_and_filtered()
        Dim fm As New FileManager
        Dim cf As New cFiles(fm)
        Using f As Form = Host(cf)
            ' The folder is set after the control is hosted, and the message pump lets the list
            ' fill before it is read.
            fm.Dir = MakeFolder()
            Application.DoEvents()
            Dim lv As ListView = Ctl(Of ListView)(cf, "ListView")
            ' All files and the folder, by extension: .jpg (b, c and the folder d.jpg), .jps, .txt.
            Assert.Equal(5, lv.Items.Count)
            ' Grouped by extension, the three .jpg entries take rows 0 to 2, so the .jps file is
            ' row 3 and the .txt file the last row.
            Assert.Equal("a.jps", lv.Items(3).Text)
            Assert.Equal("e.txt", lv.Items(4).Text)
            Assert.Equal(Color.LightSalmon, lv.Items(3).BackColor)
            ' Stereo only, then images by size; the Size column toggles the direction.
            cf.f_Filter = a_EVBEVELType.Type_FileExt.StereoRL
            Assert.Equal("a.jps", Rows(lv))
            cf.f_Filter = a_EVBEVELType.Type_FileExt.Image
            ' Size ascending: c 100, a 200, b 1536 bytes.
            cf.f_SortOrder = FileManager.Type_SortOrder.Size
            Assert.Equal("c.jpg,a.jps,b.jpg", Rows(lv))
            ' Row 2 is b.jpg; its 1536 bytes, 1.5 KB, are shown as 2 KB.
            Assert.Equal("2 KB", lv.Items(2).SubItems(1).Text)
            ' OnColumnClick is protected on ListView; invoking it acts like a header click without
            ' the mouse.
            Dim click As Reflection.MethodInfo = GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            ' Clicking the Size column while already sorting by size reverses the order instead of
            ' sorting ascending again.
            click.Invoke(lv, New Object() {New ColumnClickEventArgs(1)})
            Assert.True(cf.f_SortReversed)
            Assert.Equal("b.jpg,a.jps,c.jpg", Rows(lv))
            ' Column 0 then gives c, b, a, which is the names in descending order.
            click.Invoke(lv, New Object() {New ColumnClickEventArgs(0)})
            Assert.Equal("c.jpg,b.jpg,a.jps", Rows(lv))
            ' A row picked in the list becomes the file manager's selection.
            lv.Items(1).Selected = True
            Application.DoEvents()
            Assert.Equal(New String() {Path.Combine(fm.Dir, "b.jpg").ToLower}, fm.Selected_Paths)
        End Using
    End Sub

    <Fact>
    Public Sub cFileProps_follows_the_current_file()
        Dim fm As New FileManager(MakeFolder())
        Dim cp As New cFileProps(fm)
        Using f As Form = Host(cp)
            ' Nothing is current yet, so the label is empty and the file group disabled.
            Assert.Equal("", Ctl(Of Label)(cp, "lblFile").Text)
            Assert.False(Ctl(Of GroupBox)(cp, "gbFile").Enabled)
            ' The last filtered file is c.jpg; making it current fills the label with its full
            ' path and enables the image group.
            fm.Cur_SetTo_FirstLast(FileManager.Type_FileSet.Filtered, FileManager.Type_FirstLast.Last)
            Assert.Equal(Path.Combine(fm.Dir, "c.jpg"), Ctl(Of Label)(cp, "lblFile").Text)
            Assert.True(Ctl(Of GroupBox)(cp, "gbImage").Enabled)
        End Using
    End Sub

    <Theory>
    <InlineData(FileManager.Type_SortOrder.Name, False, "a.jps,b.jpg,c.jpg")>
    <InlineData(FileManager.Type_SortOrder.Name, True, "c.jpg,b.jpg,a.jps")>
    <InlineData(FileManager.Type_SortOrder.Size, False, "c.jpg,a.jps,b.jpg")>
    <InlineData(FileManager.Type_SortOrder.FileDate, False, "c.jpg,b.jpg,a.jps")>
    Public Sub FileManager_keeps_sort_order_through_a_filter_change(ByVal order As FileManager.Type_SortOrder, ByVal reversed As Boolean, ByVal expected As String)
        Dim fm As New FileManager(MakeFolder())
        ' Rows follow the sizes and dates of MakeFolder: size gives c,a,b and date gives c,b,a,
        ' the same as reversed name order.
        fm.Sort(order, reversed)
        Assert.Equal(expected, Names(fm.Files_Paths()))
        ' Stereo only, then back to images: same order, and the folder d.jpg stays out.
        fm.Filter_extension = a_EVBEVELType.Type_FileExt.StereoRL
        Assert.Equal("a.jps", Names(fm.Files_Paths()))
        fm.Filter_extension = a_EVBEVELType.Type_FileExt.Image
        Assert.Equal(expected, Names(fm.Files_Paths()))
        Assert.Equal(fm.Dir, fm.DirFI.Path)
    End Sub

    <Fact>
    Public Sub FileManager_selects_and_steps_in_sort_order()
        Dim fm As New FileManager(MakeFolder())
        fm.Sort(FileManager.Type_SortOrder.Size)
        ' The path is given in upper case, so selection matches paths without regard to case.
        fm.Sel_Add(Path.Combine(fm.Dir, "B.JPG"))
        ' Inverting selects every other filtered image, c and a, listed in size order.
        fm.Sel_Invert()
        Assert.Equal("c.jpg,a.jps", Names(fm.Selected_Paths()))
        Assert.True(fm.Selected_IsSelected(Path.Combine(fm.Dir, "A.JPS")))
        ' The last selected file is a.jps; NextItem past the end of the selection wraps to its
        ' first file, c.jpg.
        fm.Cur_SetTo_FirstLast(FileManager.Type_FileSet.Selected, FileManager.Type_FirstLast.Last)
        fm.Cur_SetTo_PreviousNext(FileManager.Type_FileSet.Selected, FileManager.Type_PreviousNext.NextItem)
        Assert.Equal("c.jpg", Path.GetFileName(fm.Cur_Path))
        ' c.jpg is first in size order; with the last argument False, stepping back from it leaves
        ' no current file instead of wrapping.
        fm.Cur_SetTo_PreviousNext(FileManager.Type_FileSet.Filtered, FileManager.Type_PreviousNext.Previous, False)
        Assert.Equal("", fm.Cur_Path)
    End Sub

    ' Overwrite onto the folder a file is in would delete the file before copying or moving it.
    <Fact>
    Public Sub Copy_and_move_with_overwrite_onto_their_own_folder_keep_the_file()
        Dim dir As String = MakeFolder()
        Dim a() As String = {Path.Combine(dir, "a.jps")}
        Dim fm As New FileManager(dir), fm2 As New FileManager2(dir)
        ' Both managers copy and then move the file onto the folder it already sits in; its full
        ' length afterwards shows no step deleted it.
        fm.FileOp_Copy(a, dir, FileManager.FileOp_typeOnDuplicate.overwrite)
        fm.FileOp_Move(a, dir, FileManager.FileOp_typeOnDuplicate.overwrite)
        fm2.FileOp_Copy(a, dir, FileManager2.FileOp_typeOnDuplicate.overwrite)
        fm2.FileOp_Move(a, dir, FileManager2.FileOp_typeOnDuplicate.overwrite)
        Assert.Equal(200, New FileInfo(a(0)).Length)
    End Sub

    ' The watcher's events reach the lists and the listeners on the thread that made the manager.
    <Fact>
    Public Sub A_file_made_in_the_watched_folder_is_listed_on_the_managers_thread()
        Dim before As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        ' With a Windows Forms context installed before the managers are made, watcher events are
        ' posted back to this thread; the old context is restored in Finally so later tests are
        ' unaffected.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Try
            Dim dir As String = MakeFolder()
            Dim fm As New FileManager(dir), fm2 As New FileManager2(dir)
            Dim threads As New List(Of Integer)
            AddHandler fm.Change_FileNew, Sub(p) threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            AddHandler fm2.Change_FileNew, Sub(p) threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            File.WriteAllBytes(Path.Combine(dir, "f.jpg"), New Byte(9) {})
            ' Waits up to 100 × 50 ms, five seconds, for both events; DoEvents runs the callbacks
            ' posted to this thread.
            For i As Integer = 1 To 100
                If threads.Count >= 2 Then Exit For
                Threading.Thread.Sleep(50)
                Application.DoEvents()
            Next
            ' Both handlers must have run on the test thread, one for each manager.
            Assert.Equal({Threading.Thread.CurrentThread.ManagedThreadId, Threading.Thread.CurrentThread.ManagedThreadId}, threads.ToArray())
            Assert.Contains("f.jpg", Names(fm.Files_Paths()))
            Assert.Contains("f.jpg", Names(fm2.Files_Paths()))
        Finally
            Threading.SynchronizationContext.SetSynchronizationContext(before)
        End Try
    End Sub

    Private Class Parent
        Implements fProp_iCtrlParent
        ''' <summary>
        ''' One entry per ChangedDataDirty call, so Last shows what the control reported most
        ''' recently.
        ''' </summary>
        Public Dirty As New List(Of Boolean)
        Public Sub ChangedDataDirty(ByVal flgDirty As Boolean) Implements fProp_iCtrlParent.ChangedDataDirty
            Dirty.Add(flgDirty)
        End Sub
    End Class

    <Fact>
    Public Sub fProp_CtrlNumUpDown_tracks_dirty_reset_and_apply()
        Dim n As New fProp_CtrlNumUpDown
        Dim p As New Parent
        n.CtrlSetParent(p)
        Using f As Form = Host(n)
            ' Loading sets the reference value the control measures dirtiness against.
            n.CtrlDataLoad(5)
            Assert.False(n.CrtlIsValueDirty)
            n.Value = 8
            Assert.True(n.CrtlIsValueDirty)
            Assert.Equal(Color.Red, n.ForeColor)
            Assert.True(p.Dirty.Last)
            ' Reset returns to the loaded 5 and reports clean to the parent.
            n.CtrlReset()
            Assert.Equal(5D, n.Value)
            Assert.False(n.CrtlIsValueDirty)
            Assert.False(p.Dirty.Last)
            ' NumericUpDown clamps to its Maximum, here 100, so 1000 becomes 100.
            n.Value = 1000
            Assert.Equal(100D, n.Value)
            ' Applying makes the current value the new reference, kept in Tag, so the control is
            ' clean again.
            n.CtrlApply()
            Assert.False(n.CrtlIsValueDirty)
            Assert.Equal(100D, CDec(n.Tag))
            ' Loading the value already shown leaves it clean.
            n.Value = 7
            ' Loading a value equal to the one shown changes nothing, so the control is clean and
            ' its text colour goes back to WindowText.
            n.CtrlDataLoad(7)
            Assert.False(n.CrtlIsValueDirty)
            Assert.Equal(SystemColors.WindowText, n.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub fProp_CtrlNumUpDown_moves_its_match_and_scroll_bar()
        Dim a As New fProp_CtrlNumUpDown, b As New fProp_CtrlNumUpDown
        Dim sb As New HScrollBar With {.Maximum = 100}
        a.CtrlSetMatch(b)
        a.CtrlLinkToScroll(sb)
        a.CtrlDataLoad(10)
        b.CtrlDataLoad(20)
        ' Without matching turned on, moving a leaves b at 20.
        a.Value = 13
        Assert.Equal(20D, b.Value)
        a.CtrlIsChangeMatched = True
        ' With matching, a moves by 3 (13 to 16), so b moves by 3 (20 to 23) and becomes dirty;
        ' the linked scroll bar follows a to 16.
        a.Value = 16
        Assert.Equal(23D, b.Value)
        Assert.True(b.CrtlIsValueDirty)
        Assert.Equal(16, sb.Value)
        ' The scroll bar drives a back: 30 is 14 above 16, so b moves 14 too, 23 to 37.
        sb.Value = 30
        Assert.Equal(30D, a.Value)
        Assert.Equal(37D, b.Value)
    End Sub

    <Fact>
    Public Sub FontComboBox_moves_a_picked_font_to_the_favourites()
        Dim cb As New csLib.FontComboBox
        Using f As Form = Host(cb)
            Assert.Equal("Arial", cb.Items(0))
            Dim font As String = cb.Items(cb.Items.Count - 1).ToString
            ' Picking the last font moves it to the top and pushes Arial down to second place.
            cb.SelectedIndex = cb.Items.Count - 1
            Assert.Equal(font, cb.Items(0))
            Assert.Equal("Arial", cb.Items(1))
        End Using
    End Sub

    <Fact>
    Public Sub cShift2_raises_ValueChanged_from_its_scroll_bars()
        Dim c As New cShift2
        Dim n As Integer
        AddHandler c.ValueChanged, Sub(s, e) n += 1
        Using f As Form = Host(c)
            ' One change on each of the two scroll bars must raise exactly one ValueChanged each.
            Ctl(Of HScrollBar)(c, "HScrollBar").Value = 5
            Ctl(Of VScrollBar)(c, "VScrollBar_Fine").Value = 5
            Assert.Equal(2, n)
        End Using
    End Sub

    <Fact>
    Public Sub cTextAlign_follows_the_checked_button()
        Dim c As New cTextAlign
        Dim n As Integer
        AddHandler c.a_Changed, Sub(s, e) n += 1
        Using f As Form = Host(c)
            Assert.True(Ctl(Of RadioButton)(c, "zAlignTopLeft").Checked)
            ' The click checks the middle-right button and raises a_Changed once.
            Ctl(Of RadioButton)(c, "zAlignMiddleRight").PerformClick()
            Assert.Equal(ContentAlignment.MiddleRight, c.TextAlign)
            Assert.Equal(1, n)
            ' Setting TextAlign from code checks the matching button, unchecks the old one and
            ' also raises a_Changed.
            c.TextAlign = ContentAlignment.BottomCenter
            Assert.True(Ctl(Of RadioButton)(c, "zAlignBottomCenter").Checked)
            Assert.False(Ctl(Of RadioButton)(c, "zAlignMiddleRight").Checked)
            Assert.Equal(2, n)   ' once for the click, once for the set from code
        End Using
    End Sub

    <Fact>
    Public Sub cNumUpDown_keeps_its_three_boxes_together()
        Dim c As New cNumUpDown
        Dim n As Integer
        AddHandler c.ValueChanged, Sub(s, e) n += 1
        Using f As Form = Host(c)
            ' Changing the fine box alone sets the combined value and carries it into the
            ' extra-fine box, yet ValueChanged fires once, not once per box.
            Ctl(Of NumericUpDown)(c, "NumUpDown_Fine").Value = 2.5D
            Assert.Equal(2.5F, c.a_Value)
            Assert.Equal(2.5D, Ctl(Of NumericUpDown)(c, "NumUpDown_XFine").Value)
            Assert.Equal(1, n)
        End Using
    End Sub

    <Theory>
    <InlineData("/dir:C:\pics|-fast|--mode=cross", "dir=C:\pics;fast=;mode=cross")>
    <InlineData("bare|/name|""x y""|/v:'q'", "name=x y;v=q")>
    Public Sub Arguments_reads_switches_and_bare_values(ByVal line As String, ByVal expected As String)
        ' Each "|" piece is one command-line argument. Row 1 uses "/", "-" and "--" prefixes with
        ' ":" and "=" separators, and a switch with no value maps to an empty string; in row 2 the
        ' quoted value after /name becomes its value without the quotes, and the quotes around q
        ' are stripped.
        Dim args As New Arguments(line.Split("|"c))
        For Each pair As String In expected.Split(";"c)
            Dim kv() As String = pair.Split("="c)
            Assert.Equal(kv(1), args(kv(0)))
        Next
        ' The count must equal the expected pairs, so no extra key, such as the leading bare
        ' value, is stored.
        Assert.Equal(expected.Split(";"c).Length, args.Count)
    End Sub

    <Fact>
    Public Sub Filter3DP_anaglyph_takes_red_from_the_left_view()
        Dim right As New Bitmap(3, 2, PixelFormat.Format24bppRgb)
        Dim left As New Bitmap(3, 2, PixelFormat.Format24bppRgb)
        For x As Integer = 0 To 2
            For y As Integer = 0 To 1
                right.SetPixel(x, y, Color.FromArgb(10, 20, 30))
                left.SetPixel(x, y, Color.FromArgb(200, 100, 50))
            Next
        Next
        ' The result is written into the right bitmap: red 200 from the left view, green 20 and
        ' blue 30 from the right.
        Assert.True(_Imaging.Filter3DP.Anaglyph(right, left, _Imaging.Filter3DP.Type_Anaglyph.RB_Color))
        Assert.Equal(Color.FromArgb(200, 20, 30).ToArgb, right.GetPixel(2, 1).ToArgb)
        Assert.True(_Imaging.Filter3DP.ImageGrayScale(left))
        ' 124 fits the common luma weights: 0.299 × 200 + 0.587 × 100 + 0.114 × 50 = 124.2.
        Assert.Equal(Color.FromArgb(124, 124, 124).ToArgb, left.GetPixel(0, 0).ToArgb)
    End Sub
End Class
