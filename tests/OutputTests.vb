Imports System.Linq
Imports System.Reflection
Imports PresData.a_EVBEVELType
Imports StereoSlideShow

''' <summary>
''' Output views: overlays on a view (fOutOverlay), view properties (fViewRoot), pages of cards
''' (outPageManager), and the layout, margin, overlay and twin-card rules they rest on. The test
''' slides are .jps pairs of 200 x 150 views: the left half (the right view) blue, the right half
''' (the left view) red. Views of 400 x 150 show them at scale 1.
''' </summary>
Public Class OutputTests

    ''' <summary>
    ''' Built once, on first use of the class, and shared by every test that reads the card folder.
    ''' The folder sits at a fixed temp path, so each run writes the same eight file names over
    ''' again.
    ''' </summary>
    Private Shared ReadOnly mDir As String = MakeFolder()
    ''' <summary>
    ''' A plain yellow 40 x 30 picture, used as the picture overlay and for its file name in the
    ''' state and editor checks.
    ''' </summary>
    Private Shared ReadOnly mPic As String = MakePicture()

    ' Seven pairs and a text file that is no card.
    Private Shared Function MakeFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "outputtests_jps")
        ' CreateDirectory does nothing when the folder already exists, so a second run reuses it.
        Directory.CreateDirectory(dir)
        ' Seven cards is the count the page tests rely on. Six fill page 1 of the 2 x 3 layout,
        ' and in the one-card-a-page layout card 7 is on page 7, leaving page 8 empty.
        For i As Integer = 1 To 7
            SavePair(Path.Combine(dir, "card" & i & ".jps"), 400, 150, Brushes.Blue, Brushes.Red, Imaging.ImageFormat.Jpeg)
        Next
        ' A file without the .jps extension, so the card count of 7 also shows that LoadDir passes
        ' over other files.
        File.WriteAllText(Path.Combine(dir, "notes.txt"), "no card")
        Return dir
    End Function

    Private Shared Function MakePicture() As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "outputtests_pic.png")
        ' Saved as PNG, which keeps every pixel exactly yellow. YellowSpan can then expect spans
        ' exactly 40 pixels wide, unlike the JPEG slides.
        Using bm As New Bitmap(40, 30)
            Using g As Graphics = Graphics.FromImage(bm)
                g.Clear(Color.Yellow)
            End Using
            bm.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' The thresholds are loose because the slides are JPEG, which blurs the pure colours a little.
    ''' `And` evaluates all three comparisons, which only costs time here.
    ''' </summary>
    Private Shared ReadOnly IsBlue As Func(Of Color, Boolean) = Function(c) c.B > 150 And c.R < 100 And c.G < 100
    Private Shared ReadOnly IsRed As Func(Of Color, Boolean) = Function(c) c.R > 150 And c.B < 100 And c.G < 100
    Private Shared ReadOnly IsYellow As Func(Of Color, Boolean) = Function(c) c.R > 200 And c.G > 200 And c.B < 100

    ' How many pixels differ between two pictures inside r, every 2nd pixel each way.
    Private Shared Function Diff(ByVal a As Bitmap, ByVal b As Bitmap, ByVal r As Rectangle) As Integer
        ' Two pixels count as the same only when GetPixel returns equal colours, so any drawn
        ' change inside r at a sampled pixel makes the count greater than zero.
        Dim n As Integer
        For x As Integer = r.Left To r.Right - 1 Step 2
            For y As Integer = r.Top To r.Bottom - 1 Step 2
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then n += 1
            Next
        Next
        Return n
    End Function

    ' The x range of the yellow pixels on row y between x0 and x1.
    Private Shared Function YellowSpan(ByVal bm As Bitmap, ByVal y As Integer, ByVal x0 As Integer, ByVal x1 As Integer) As Point
        ' Range(x0, x1 - x0) covers x0 to x1 - 1. The result is the first and last yellow x, not a
        ' check that the run is unbroken. A 40-pixel picture at x 80 gives Point(80, 119).
        Dim xs = Enumerable.Range(x0, x1 - x0).Where(Function(x) IsYellow(bm.GetPixel(x, y))).ToArray
        ' (-1, -1) stands for "no yellow on this row". An assertion that expects a real span then
        ' fails on that value.
        If xs.Length = 0 Then Return New Point(-1, -1)
        Return New Point(xs.First, xs.Last)
    End Function

    ' A 400 x 150 view of the first pair at scale 1, with the given overlays.
    Private Shared Function SlideView(ByVal ParamArray overlays() As outOverlay) As outView
        ' Each call loads the slide afresh, so views from two calls share no bitmap.
        Dim bm As New belleroLib.Bitmap_GDI
        bm.Load(Path.Combine(mDir, "card1.jps"), True)
        Dim view As New outView
        view.Size = New SizeF(400, 150)
        ' The overlays go in before LoadRenderToBuff. After changing an overlay, the tests call
        ' LoadRenderToBuff again before drawing.
        For Each ovl As outOverlay In overlays
            view.overlay_add(ovl)
        Next
        view.LoadRenderToBuff(bm)
        Return view
    End Function

    Private Shared Function Picture(ByVal view As outView) As Bitmap
        ' The bitmap has the view's own size, so view units and pixels match one to one.
        Dim bm As New Bitmap(CInt(view.Size.Width), CInt(view.Size.Height))
        Using g As Graphics = Graphics.FromImage(bm)
            ' The white fill makes any part the view leaves unpainted read as white instead of
            ' transparent.
            g.Clear(Color.White)
            view.Render(g)
        End Using
        Return bm
    End Function

    Private Shared Function Shot(ByVal c As Control) As Bitmap
        ' Lets pending layout and paint messages run first, so the capture shows the control's
        ' latest state.
        Application.DoEvents()
        Dim bm As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bm, New Rectangle(0, 0, c.Width, c.Height))
        Return bm
    End Function

    ' The main window on the test folder, showing its first slide.
    Private Shared Function MainOnFolder() As SlideShow3DP
        Dim main As New SlideShow3DP
        main.Show()
        ' The file manager is private to the main window and read through reflection by its
        ' property name. Renaming that property breaks every test that starts from MainOnFolder.
        Dim fm As FileManager2 = CType(GetType(SlideShow3DP).GetProperty("mobjFM", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), FileManager2)
        fm.Dir = mDir
        ' Opens slide 1 of the folder, so the dialogs start on card1: blue right view, red left
        ' view.
        MenuItem(main, "&Slideshow", "&First").PerformClick()
        Application.DoEvents()
        Return main
    End Function

    Private Shared Function MenuItem(ByVal main As SlideShow3DP, ByVal top As String, ByVal item As String) As MenuItem
        ' The texts must match exactly, & accelerators included. First throws when no item
        ' matches, which fails the test with that exception.
        Return main.Menu.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = top).MenuItems.Cast(Of MenuItem).First(Function(m) m.Text = item)
    End Function

    <Fact>
    Public Sub Overlays_from_the_View_menu_add_edit_and_delete_a_label_on_the_current_slide()
        Dim main As SlideShow3DP = MainOnFolder()
        OnDialog(Of fOutOverlay)(Sub() MenuItem(main, "&View", "&Overlays...").PerformClick(),
            Sub(dlg)
                ' panView shows both eyes side by side, so w is the width of one eye's image.
                Dim pan As Panel = Ctl(Of Panel)(dlg, "panView")
                Dim w As Integer = pan.Width \ 2, h As Integer = pan.Height
                Dim before As Bitmap = Shot(pan)
                ' Cross-eye: the right view on the left half.
                Assert.True(IsBlue(before.GetPixel(w \ 2, h \ 2)))
                Assert.True(IsRed(before.GetPixel(w + w \ 2, h \ 2)))

                ' A new overlay is a text label named Overlay1_Text, selected in the combo box,
                ' with its editor placed in panCOverlay.
                Ctl(Of Button)(dlg, "btnAddNew").PerformClick()
                Dim cb As ComboBox = Ctl(Of ComboBox)(dlg, "cbOverlays")
                Assert.Equal("Overlay1_Text", cb.SelectedItem.ToString)
                Dim editor As cOverlay_Label = Ctl(Of Panel)(dlg, "panCOverlay").Controls.OfType(Of cOverlay_Label).Single
                Ctl(Of TextBox)(editor, "oText").Text = "WWW"
                Ctl(Of NumericUpDown)(editor, "oSize").Value = 30
                Ctl(Of cTextAlign)(editor, "oAlign").TextAlign = ContentAlignment.BottomRight
                Dim labelled As Bitmap = Shot(pan)
                ' With BottomRight alignment, the label must change the bottom-right quarter of
                ' each eye's half and leave its top-left quarter alone. With a 400-pixel panel,
                ' that is x 100 to 199 for the left half.
                For Each x0 As Integer In {0, w}
                    Assert.True(Diff(before, labelled, New Rectangle(x0 + w \ 2, h \ 2, w \ 2, h \ 2)) > 0)
                    Assert.Equal(0, Diff(before, labelled, New Rectangle(x0, 0, w \ 2, h \ 2)))
                Next
                ' A depth shift moves the label differently in the two eyes, so some pixel of the
                ' panel must change.
                Ctl(Of Button)(editor, "oShiftZ_right").PerformClick()
                Assert.True(Diff(labelled, Shot(pan), New Rectangle(0, 0, 2 * w, h)) > 0)

                Ctl(Of Button)(dlg, "btnDelete").PerformClick()
                Assert.Equal(1, cb.Items.Count)
                Assert.Null(dlg.SelectedOverlay)    ' the placeholder
                ' After the delete, the preview is pixel for pixel as it was before the label, so
                ' the deleted overlay leaves no trace in the drawing.
                Assert.Equal(0, Diff(before, Shot(pan), New Rectangle(0, 0, 2 * w, h)))
                dlg.Close()
            End Sub)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub View_properties_from_the_View_menu_show_apply_reset_and_OK_on_the_view()
        Dim main As SlideShow3DP = MainOnFolder()
        Dim view As outView = Nothing
        OnDialog(Of fViewRoot)(Sub() MenuItem(main, "&View", "View &Properties...").PerformClick(),
            Sub(dlg)
                ' Kept outside the lambda so the view can be checked after OK has closed the
                ' dialog.
                view = dlg.objView
                Dim cv As cOut_View = Ctl(Of cOut_View)(dlg, "cView"), cr As cOut_Root = Ctl(Of cOut_Root)(dlg, "cRoot")
                Dim vType As ComboBox = Ctl(Of ComboBox)(cv, "view_type"), rfLeft As ComboBox = Ctl(Of ComboBox)(cv, "view_leftRotateFlip")
                Dim width As belleroLib.cNumUpDown = Ctl(Of belleroLib.cNumUpDown)(cr, "root_Width")
                Dim size As SizeF = view.Size
                ' A width above 100 shows that the view already has a real size before anything is
                ' edited. Reset must bring it back.
                Assert.True(size.Width > 100)
                Assert.Equal(view.view_Type.ToString, vType.SelectedItem)
                Assert.Equal(RotateFlipType.RotateNoneFlipNone, [Enum].Parse(GetType(RotateFlipType), rfLeft.SelectedItem.ToString))
                Assert.Equal(size.Width, width.a_Value)

                ' With live update off, edits stay in the controls until Apply, which the CrossEye
                ' check just before Apply proves.
                cv.ov_LiveUpdate = False
                cr.or_LiveUpdate = False
                vType.SelectedItem = "Parallel"
                rfLeft.SelectedItem = "Rotate90FlipNone"
                Ctl(Of cMargin)(cv, "view_crop").m_valLeft = -0.1F
                width.a_Value = 500
                Assert.Equal(ViewTypes.CrossEye, view.view_Type)
                Ctl(Of Button)(dlg, "btnApply").PerformClick()
                Assert.Equal(ViewTypes.Parallel, view.view_Type)
                Assert.Equal(RotateFlipType.Rotate90FlipNone, view.view_leftRotateFlip)
                Assert.Equal(-0.1F, view.spacial_fracStereoCrop.left)
                Assert.Equal(500.0F, view.Size.Width)

                ' Reset goes back to the values the view had when the dialog opened, not to the
                ' last applied ones. The combo box shows CrossEye again too.
                Ctl(Of Button)(dlg, "btnReset").PerformClick()
                Assert.Equal(ViewTypes.CrossEye, view.view_Type)
                Assert.Equal(RotateFlipType.RotateNoneFlipNone, view.view_leftRotateFlip)
                Assert.Equal(0.0F, view.spacial_fracStereoCrop.left)
                Assert.Equal(size, view.Size)
                Assert.Equal("CrossEye", vType.SelectedItem)

                ' OK applies this pending edit by itself, without Apply.
                vType.SelectedItem = "Left"
                Ctl(Of Button)(dlg, "btnOK").PerformClick()
            End Sub)
        Assert.Equal(ViewTypes.Left, view.view_Type)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub View_properties_and_overlays_from_the_View_menu_edit_the_one_view_the_main_window_keeps()
        Dim main As SlideShow3DP = MainOnFolder()
        ' Both menu items work on the one view the main window keeps, so a change made in one
        ' dialog must show in the next.
        Dim viewProps As Action = Sub() MenuItem(main, "&View", "View &Properties...").PerformClick()
        Dim overlays As Action = Sub() MenuItem(main, "&View", "&Overlays...").PerformClick()
        Dim plain As Bitmap = Nothing
        OnDialog(Of fViewRoot)(viewProps,
            Sub(dlg)
                ' Looked up from the dialog itself rather than through the cView panel, as the
                ' first test does.
                Ctl(Of ComboBox)(dlg, "view_type").SelectedItem = "Parallel"
                Ctl(Of Button)(dlg, "btnOK").PerformClick()
            End Sub)
        OnDialog(Of fOutOverlay)(overlays,
            Sub(dlg)
                Dim pan As Panel = Ctl(Of Panel)(dlg, "panView")
                plain = Shot(pan)
                ' Parallel: the left view (red) on the left half.
                Assert.True(IsRed(plain.GetPixel(pan.Width \ 4, pan.Height \ 2)))
                ' The label gets its text through the oText box of the editor placed for it, found
                ' from the dialog.
                Ctl(Of Button)(dlg, "btnAddNew").PerformClick()
                Ctl(Of TextBox)(dlg, "oText").Text = "WWW"
                Ctl(Of Button)(dlg, "btnDone").PerformClick()
            End Sub)
        OnDialog(Of fOutOverlay)(overlays,
            Sub(dlg)
                Dim pan As Panel = Ctl(Of Panel)(dlg, "panView")
                ' Item 0 is the placeholder, so the label added in the earlier dialog is item 1.
                Assert.Equal("Overlay1_Text", Ctl(Of ComboBox)(dlg, "cbOverlays").Items(1).ToString)
                ' The reopened preview differs from the one taken before the label was added, so
                ' Done kept the label on the view.
                Assert.True(Diff(plain, Shot(pan), New Rectangle(0, 0, pan.Width, pan.Height)) > 0)
                dlg.Close()
            End Sub)
        OnDialog(Of fViewRoot)(viewProps,
            Sub(dlg)
                ' Adding an overlay left the view type set by the first dialog as it was.
                Assert.Equal("Parallel", Ctl(Of ComboBox)(dlg, "view_type").SelectedItem)
                dlg.Close()
            End Sub)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub View_properties_back_colour_shows_as_picked_and_an_untouched_one_stays_as_it_was()
        Dim main As SlideShow3DP = MainOnFolder()
        OnDialog(Of fViewRoot)(Sub() MenuItem(main, "&View", "View &Properties...").PerformClick(),
            Sub(dlg)
                Ctl(Of TabControl)(dlg, "TabControl1").SelectedIndex = 1   ' the Root tab
                Dim btn As Button = Ctl(Of Button)(dlg, "root_BkgColor")
                ' A 40-unit left margin, so the back colour shows in a strip at the left edge of
                ' the view.
                Ctl(Of cMargin)(dlg, "root_Margin").m_valLeft = 40
                Ctl(Of Button)(dlg, "btnApply").PerformClick()
                ' Apply without picking a colour leaves BackColor empty instead of setting some
                ' default.
                Assert.True(dlg.objView.BackColor.IsEmpty)
                ' Mono's colour dialog returns the colour of its one panel, the sample.
                OnDialog(Of Form)(Sub() btn.PerformClick(),
                    Sub(cd)
                        ' The type test picks the one control whose type is exactly Panel, leaving
                        ' out controls of types derived from Panel.
                        cd.Controls.OfType(Of Panel).Single(Function(p) p.GetType Is GetType(Panel)).BackColor = Color.Green
                        cd.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                    End Sub, False)
                Assert.Equal(Color.Green, btn.BackColor)
                Ctl(Of Button)(dlg, "btnOK").PerformClick()
            End Sub)
        OnDialog(Of fOutOverlay)(Sub() MenuItem(main, "&View", "&Overlays...").PerformClick(),
            Sub(dlg)
                Dim pan As Panel = Ctl(Of Panel)(dlg, "panView")
                ' The pixel 20 in from the left edge lies in the margin strip, where the picked
                ' green must show.
                Assert.Equal(Color.Green.ToArgb, Shot(pan).GetPixel(20, pan.Height \ 2).ToArgb)
                dlg.Close()
            End Sub)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub README_example_renders_page_1_of_a_folders_jps_cards_into_a_PNG()
        Dim folder As String = mDir
        Dim png As String = Path.Combine(Path.GetTempPath(), "outputtests_page1.png")

        Dim pm As New outPageManager
        ' White is the colour the assertions expect in the page margin and between cards.
        pm.bkgColor_Page = Color.White
        ' 2 columns x 3 rows of cards on an 850 x 510 pixel page, 20 pixel margins, 10 pixel gaps
        pm.FitLayout(2, 3, New SizeF(850, 510), New out_Margin(20), New SizeF(10, 10))
        ' Loading follows FitLayout, and the cards take the layout's default card size.
        pm.LoadDir(folder)                 ' each .jps file in the folder becomes a card
        Using bm As New Bitmap(850, 510)
            Using g As Graphics = Graphics.FromImage(bm)
                pm.Render(g, 1)            ' page 1
            End Using
            bm.Save(png, Imaging.ImageFormat.Png)
        End Using

        ' notes.txt is not counted. Page 1 holds only 6 of the 7 cards.
        Assert.Equal(7, pm.objCards.Count)
        Using page As New Bitmap(png)
            ' Cards are 400 x 150 cells 410 apart across and 160 down, cross-eye like the slide show.
            For i As Integer = 0 To 5
                ' The cell width is (850 - 2 * 20 - 10) / 2 = 400 and the cell height is (510 - 2
                ' * 20 - 2 * 10) / 3 = 150. Card i = 3 therefore starts at x0 = 20 + 410 = 430 and
                ' y0 = 20 + 160 = 180.
                Dim x0 As Integer = 20 + 410 * (i Mod 2), y0 As Integer = 20 + 160 * (i \ 2)
                ' Points near the top-left corner, at the centre and near the bottom-right corner
                ' of the 200 x 150 right view. A view shifted or scaled by even a few pixels would
                ' miss one of them.
                For Each p As Point In {New Point(3, 3), New Point(100, 75), New Point(196, 146)}
                    Assert.True(IsBlue(page.GetPixel(x0 + p.X, y0 + p.Y)), "card " & i & " right view at " & p.ToString)
                    Assert.True(IsRed(page.GetPixel(x0 + 200 + p.X, y0 + p.Y)), "card " & i & " left view at " & p.ToString)
                Next
                ' x0 + 405 lies past the card's 400-pixel width. For the left column that is in
                ' the 10-pixel gap; for the right column (x0 = 430) it is x 835, in the right
                ' margin.
                Assert.Equal(Color.White.ToArgb, page.GetPixel(x0 + 405, y0 + 75).ToArgb)
            Next
            ' (10, 10) lies in the 20-pixel page margin, above and left of every card.
            Assert.Equal(Color.White.ToArgb, page.GetPixel(10, 10).ToArgb)
        End Using
    End Sub

    <Theory>
    <InlineData(2, 3, 850, 510, 20, 10)>
    <InlineData(7, 5, 1000, 700, 13, 7)>
    <InlineData(3, 2, 6, 4, 0.25, 0.1)>
    Public Sub FitLayout_by_columns_and_rows_fills_the_page_inside_its_margin(ByVal nCol As Integer, ByVal nRow As Integer, ByVal w As Single, ByVal h As Single, ByVal margin As Single, ByVal gap As Single)
        Dim pm As New outPageManager
        ' The cell size comes from what is left inside the margin. For 7 x 5 on 1000 x 700 with
        ' margin 13 and gap 7: (1000 - 26 - 6 * 7) / 7 = 932 / 7 ≈ 133.14 wide. The 6 x 4 case
        ' checks that fractions of a unit also work.
        pm.FitLayout(nCol, nRow, New SizeF(w, h), New out_Margin(margin), New SizeF(gap, gap))
        Dim cell As SizeF = pm.objPage.layoutCellSize
        ' The last argument compares to 3 decimal places, which allows for Single rounding in the
        ' division.
        Assert.Equal(w - 2 * margin, nCol * cell.Width + (nCol - 1) * gap, 3)
        Assert.Equal(h - 2 * margin, nRow * cell.Height + (nRow - 1) * gap, 3)
        Assert.Equal(cell, pm.objDefaultCard.Size)
        ' The layout is private to the page and read through reflection by its property name.
        Dim layout As outLayout = CType(GetType(outPage).GetProperty("moutLayout", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pm.objPage), outLayout)
        ' Asked how many cells fit in the page area inside the margin, the layout must answer
        ' exactly the columns and rows it was fitted with.
        Assert.Equal(nCol * nRow, layout.numCells_Get(New SizeF(w - 2 * margin, h - 2 * margin)))
    End Sub

    <Theory>
    <InlineData(200, 150, 3)>
    <InlineData(400, 150, 2)>
    <InlineData(810, 150, 1)>
    Public Sub FitLayout_by_card_size_takes_the_columns_that_fit(ByVal cardW As Single, ByVal cardH As Single, ByVal nCol As Integer)
        Dim pm As New outPageManager
        ' Here the card size is fixed and the column count follows. The page is 850 - 40 = 810
        ' wide inside the margin: 3 * 200 + 2 * 10 = 620 fits but 4 cards take 830, 2 * 400 + 10 =
        ' 810 fits exactly, and 810 leaves room for one.
        pm.FitLayout(New SizeF(850, 510), New out_Margin(20), New SizeF(cardW, cardH), New SizeF(10, 10))
        Assert.Equal(nCol, pm.objPage.numCol)
        Assert.Equal(New SizeF(cardW, cardH), pm.objDefaultCard.Size)
    End Sub

    <Fact>
    Public Sub A_JPS_file_in_upper_case_is_a_card_too()
        ' A folder of its own for this test, so the seven shared cards cannot change its count.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "outputtests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        SavePair(Path.Combine(dir, "a.JPS"), 400, 150, Brushes.Blue, Brushes.Red, Imaging.ImageFormat.Jpeg)
        SavePair(Path.Combine(dir, "b.jps"), 400, 150, Brushes.Blue, Brushes.Red, Imaging.ImageFormat.Jpeg)
        Dim pm As New outPageManager
        pm.LoadDir(dir)
        ' The folder goes before the assertion, but the cards were already counted by LoadDir.
        Directory.Delete(dir, True)
        Assert.Equal(2, pm.objCards.Count)
    End Sub

    <Fact>
    Public Sub Page_2_starts_with_the_card_after_page_1_and_cards_keep_their_margins()
        Dim pm As New outPageManager
        pm.bkgColor_Page = Color.White
        ' One 420 x 170 cell a page; the card's 10 pixel margin leaves its view 400 x 150.
        pm.FitLayout(1, 1, New SizeF(460, 210), New out_Margin(20), New SizeF(10, 10))
        pm.objDefaultCard.BackColor = Color.Lime
        ' The 10-unit card margin moves the view in to (30, 30), which is where the lime back
        ' colour of the card can show.
        pm.objDefaultCard.init_Layout(pm.objDefaultCard.Size, New out_Margin(10))
        pm.LoadDir(mDir)
        ' With one card a page, page n holds card n. Page 7 is the last card, and page 8 is past
        ' all of them.
        For Each pageNum As Integer In {2, 7, 8}
            Using bm As New Bitmap(460, 210)
                Using g As Graphics = Graphics.FromImage(bm)
                    pm.Render(g, pageNum)
                End Using
                ' (25, 25) is inside the card but in its margin: lime on a page with a card, white
                ' on page 8.
                Dim c As Color = bm.GetPixel(25, 25)
                If pageNum = 8 Then
                    Assert.Equal(Color.White.ToArgb, c.ToArgb)
                Else
                    Assert.Equal(Color.Lime.ToArgb, c.ToArgb)
                    Assert.True(IsBlue(bm.GetPixel(31, 31)))
                    ' (429, 179) is the last pixel of the 400 x 150 view, which starts at (30,
                    ' 30), so it lies in the red left view. (435, 185) is in the card margin below
                    ' and right of it.
                    Assert.True(IsRed(bm.GetPixel(429, 179)))
                    Assert.Equal(Color.Lime.ToArgb, bm.GetPixel(435, 185).ToArgb)
                End If
                Assert.Equal(Color.White.ToArgb, bm.GetPixel(15, 15).ToArgb)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub A_new_view_and_a_view_reset_to_its_state_defaults_draw_the_slide_alone_in_pixels()
        Dim fresh As outView = SlideView()
        Dim reset As outView = SlideView()
        ' After State_Reset the size has to be set again and the slide reloaded from the view's
        ' own source bitmap before it can be drawn.
        reset.State_Reset()
        Assert.Equal(GraphicsUnit.Pixel, reset.render_Unit)
        reset.Size = New SizeF(400, 150)
        reset.LoadRenderToBuff(reset.objSourceBM)
        For Each view As outView In {fresh, reset}
            Dim bm As Bitmap = Picture(view)
            ' No grid lines: whole rows and columns of each half keep the slide's colour.
            Assert.True(Enumerable.Range(0, 200).All(Function(x) IsBlue(bm.GetPixel(x, 70)) And IsRed(bm.GetPixel(200 + x, 70))))
            Assert.True(Enumerable.Range(0, 150).All(Function(y) IsBlue(bm.GetPixel(100, y)) And IsRed(bm.GetPixel(300, y))))
        Next
    End Sub

    <Theory>
    <InlineData(ContentAlignment.TopLeft, 0, 15)>
    <InlineData(ContentAlignment.MiddleCenter, 80, 75)>
    <InlineData(ContentAlignment.BottomRight, 160, 135)>
    Public Sub A_picture_lands_where_its_alignment_puts_it_in_each_eye(ByVal align As ContentAlignment, ByVal x As Integer, ByVal y As Integer)
        Dim pic As New outOverlay_Pic
        pic.picFile = mPic
        pic.alignment = align
        ' Each eye's image is 200 x 150. TopLeft puts the picture at x 0, MiddleCenter at x (200 -
        ' 40) / 2 = 80 with rows 60 to 89, and BottomRight at x 160 with rows 120 to 149. Each y
        ' is a row through the picture.
        Dim bm As Bitmap = Picture(SlideView(pic))
        ' The 40 x 30 picture in each eye's 200 x 150 image: the right eye's on the left half.
        Assert.Equal(New Point(x, x + 39), YellowSpan(bm, y, 0, 200))
        Assert.Equal(New Point(200 + x, 239 + x), YellowSpan(bm, y, 200, 400))
        ' A point 75 rows away, taken modulo 150, which lies outside the picture for each
        ' alignment. For TopLeft that is (20, 90), so the picture is drawn once per eye, not
        ' repeated.
        Assert.False(IsYellow(bm.GetPixel(x + 20, (y + 75) Mod 150)))
    End Sub

    <Theory>
    <InlineData(outOverlay.Type_Overlay.label, 6)>
    <InlineData(outOverlay.Type_Overlay.pic, 15)>
    <InlineData(outOverlay.Type_Overlay.shape, 5)>
    Public Sub Each_overlay_draws_in_both_eyes_moved_apart_by_its_depth_and_along_by_its_margin(ByVal type As outOverlay.Type_Overlay, ByVal y As Integer)
        Dim ovl As outOverlay = outOverlay.getOverlay(type)
        ovl.foreColor = Color.Yellow
        If type = outOverlay.Type_Overlay.label Then CType(ovl, outOverlay_Label).text = "WWW"
        If type = outOverlay.Type_Overlay.pic Then CType(ovl, outOverlay_Pic).picFile = mPic
        Dim view As outView = SlideView(ovl)
        ' At the top left of each eye's image; the right eye's is on the left half.
        Dim r0 As Point = YellowSpan(Picture(view), y, 0, 200), l0 As Point = YellowSpan(Picture(view), y, 200, 400)
        Assert.InRange(r0.X, 0, 3)
        ' With no depth, the left eye's copy sits exactly 200 pixels right of the right eye's
        ' copy, at the same offset in its own half.
        Assert.Equal(r0.X + 200, l0.X)
        ovl.stereo_shiftZ = 6
        ' The margin is cloned, shifted and assigned back, not edited in place on ovl.Margin.
        Dim m As out_Margin = ovl.Margin.Clone
        m.Shift(10, 4)
        ovl.Margin = m
        ' The render is rebuilt so that the new depth and margin show in the picture.
        view.LoadRenderToBuff(view.objSourceBM)
        Dim bm As Bitmap = Picture(view)
        ' The margin moves both copies 10 right and 4 down, and the depth of 6 moves them apart by
        ' 6 each. With r0.X = 2 the right eye's copy goes to 6, and with l0.X = 202 the left eye's
        ' copy goes to 218.
        Assert.Equal(r0.X + 10 - 6, YellowSpan(bm, y + 4, 0, 200).X)
        Assert.Equal(l0.X + 10 + 6, YellowSpan(bm, y + 4, 200, 400).X)
    End Sub

    <Fact>
    Public Sub Twin_card_layouts_and_their_state_round_trip()
        Dim tc As New outPageManager_TwinCard
        ' Amazing card: two 5 x 1.5 inch cards one above the other on a 5.82 x 3.92 inch page.
        Assert.Equal(New SizeF(5.82F, 3.92F), tc.objPage.Size)
        Assert.Equal(GraphicsUnit.Inch, tc.objPage.render_Unit)
        Assert.Equal(1, tc.objPage.numCol)
        ' The spacing is the page height less the two 1.5-inch cards and a further 0.08 inch,
        ' which is about 0.84 inch.
        Assert.Equal(3.92F - 3.0F - 0.08F, tc.objPage.layoutCellSpacing.Height, 4)
        For Each tb As outPageManager_TwinCard.Type_TopBottom In {outPageManager_TwinCard.Type_TopBottom.Top, outPageManager_TwinCard.Type_TopBottom.Bot}
            Assert.Equal(New SizeF(5.0F, 1.5F), tc.objCard(tb).Size)
            Assert.Equal(GraphicsUnit.Inch, tc.objCard(tb).render_Unit)
            Assert.Equal(ViewTypes.Parallel, tc(tb).view_Type)
            ' The card index gives a 5 x 1.5 card, while the indexer tc(tb) gives its view, 0.1
            ' inch shorter.
            Assert.Equal(New SizeF(5.0F, 1.4F), tc(tb).Size)
        Next
        ' Switching layout changes the page, the cell and the top card's rotation in place on the
        ' same object.
        tc.initLayout_3DPixCard()
        Assert.Equal(New SizeF(6.0F, 4.0F), tc.objPage.Size)
        Assert.Equal(New SizeF(5.0F, 1.7F), tc.objPage.layoutCellSize)
        Assert.Equal(RotateFlipType.Rotate180FlipNone, tc.objCard(outPageManager_TwinCard.Type_TopBottom.Top).RotateFlip)
        ' 3DPix card: 5 x 1.75 inch parallel cards 2.15 inches apart, the top one turned half round.
        Dim bm As New belleroLib.Bitmap_GDI
        bm.Load(Path.Combine(mDir, "card1.jps"), True)
        tc(outPageManager_TwinCard.Type_TopBottom.Top).LoadRenderToBuff(bm)
        tc(outPageManager_TwinCard.Type_TopBottom.Bot).LoadRenderToBuff(bm)
        ' 576 x 384 is 6 x 4 inches at 96 pixels an inch. The 5-inch cards, 480 pixels wide, start
        ' 48 pixels in, so x 168 and x 408 fall in the centres of their 240-pixel halves.
        Using page As New Bitmap(576, 384)
            Using g As Graphics = Graphics.FromImage(page)
                tc.Render(g)
            End Using
            ' The bottom card shows the parallel order, red then blue. The top card is turned 180
            ' degrees, so its halves read blue then red.
            Assert.True(IsBlue(page.GetPixel(48 + 120, 5 + 84)) And IsRed(page.GetPixel(48 + 360, 5 + 84)))
            Assert.True(IsRed(page.GetPixel(48 + 120, 211 + 84)) And IsBlue(page.GetPixel(48 + 360, 211 + 84)))
        End Using

        Dim lbl As New outOverlay_Label("Hi")
        lbl.TextAlign = ContentAlignment.BottomRight
        Dim pic As New outOverlay_Pic
        pic.picFile = mPic
        pic.alignment = ContentAlignment.MiddleCenter
        ' The overlays are set only on DefTopBot. The loop after loading still expects them on
        ' every member of Type_TopBottom.
        tc(outPageManager_TwinCard.Type_TopBottom.DefTopBot).overlays = New outOverlay() {lbl, pic, New outOverlay_Border}
        tc(outPageManager_TwinCard.Type_TopBottom.Top).render_Interpolation = Drawing2D.InterpolationMode.HighQualityBicubic
        tc(outPageManager_TwinCard.Type_TopBottom.Bot).spacial_fracStereoShift = New PointF(0.05F, 0)
        Dim xDoc As Xml.XmlDocument = State.xml_xDocPrep
        ' Everything set above is written into the one XmlDocument, and a fresh manager reads it
        ' back.
        tc.State_Save(xDoc)

        Dim back As New outPageManager_TwinCard
        ' Loading into a new object shows that layout, rotation, interpolation, shift and overlays
        ' all come from the XML and not from defaults.
        back.State_Load(xDoc)
        Assert.Equal(New SizeF(5.0F, 1.7F), back.objPage.layoutCellSize)
        Assert.Equal(RotateFlipType.Rotate180FlipNone, back.objCard(outPageManager_TwinCard.Type_TopBottom.Top).RotateFlip)
        Assert.Equal(Drawing2D.InterpolationMode.HighQualityBicubic, back(outPageManager_TwinCard.Type_TopBottom.Top).render_Interpolation)
        Assert.Equal(New PointF(0.05F, 0), back(outPageManager_TwinCard.Type_TopBottom.Bot).spacial_fracStereoShift)
        For Each tb As outPageManager_TwinCard.Type_TopBottom In [Enum].GetValues(GetType(outPageManager_TwinCard.Type_TopBottom))
            Dim ovls() As outOverlay = back(tb).overlays
            ' The overlays keep their order and type through the round trip, not only their count.
            Assert.Equal({outOverlay.Type_Overlay.label, outOverlay.Type_Overlay.pic, outOverlay.Type_Overlay.border}, ovls.Select(Function(o) o.overlayType).ToArray)
            Assert.Equal("Hi", CType(ovls(0), outOverlay_Label).text)
            Assert.Equal(ContentAlignment.BottomRight, CType(ovls(0), outOverlay_Label).TextAlign)
            Assert.Equal(mPic, CType(ovls(1), outOverlay_Pic).picFile)
            Assert.Equal(ContentAlignment.MiddleCenter, CType(ovls(1), outOverlay_Pic).alignment)
        Next
    End Sub

    <Fact>
    Public Sub New_overlay_names_stay_unique_and_given_overlays_reach_the_view()
        Dim dlg As New fOutOverlay
        dlg.Show()
        Dim add As Button = Ctl(Of Button)(dlg, "btnAddNew"), cb As ComboBox = Ctl(Of ComboBox)(dlg, "cbOverlays")
        ' Two adds give Overlay1_Text and Overlay2_Text. Deleting Overlay1_Text at index 1, after
        ' the placeholder at 0, and adding again gives Overlay3_Text, so a freed number is not
        ' reused.
        add.PerformClick()
        add.PerformClick()
        cb.SelectedIndex = 1
        Ctl(Of Button)(dlg, "btnDelete").PerformClick()
        add.PerformClick()
        Assert.Equal({"Overlay2_Text", "Overlay3_Text"}, dlg.overlays.Select(Function(o) o.name).ToArray)

        Dim bm As New belleroLib.Bitmap_GDI
        bm.Load(Path.Combine(mDir, "card1.jps"), True)
        dlg.objBM = bm
        ' The given overlays are cleared before the plain shot, so the only change between the two
        ' shots is the label given next.
        dlg.overlays = Nothing
        Dim pan As Panel = Ctl(Of Panel)(dlg, "panView")
        Dim plain As Bitmap = Shot(pan)
        Dim lbl As New outOverlay_Label("WWW")
        lbl.foreColor = Color.Yellow
        ' Overlays given from outside reach the preview without any button being pressed.
        dlg.overlays = New outOverlay() {lbl}
        Dim given As Bitmap = Shot(pan)
        Assert.True(Diff(plain, given, New Rectangle(0, 0, pan.Width, pan.Height)) > 0)
        ' The label is changed on the object itself, not through the dialog, and the preview still
        ' follows it.
        lbl.text = "MMM"
        Assert.True(Diff(given, Shot(pan), New Rectangle(0, 0, pan.Width, pan.Height)) > 0)
        dlg.Dispose()
    End Sub

    <Fact>
    Public Sub An_overlay_editor_shows_keeps_and_edits_the_overlays_values()
        Dim lbl As New outOverlay_Label("x")
        lbl.font_size = 30
        lbl.TextAlign = ContentAlignment.BottomRight
        Dim pic As New outOverlay_Pic
        pic.picFile = mPic
        pic.alignment = ContentAlignment.MiddleCenter
        Dim eLbl As New cOverlay_Label(lbl), ePic As New cOverlay_Pic(pic)
        ' The editor reads its starting values from the overlay it was built on.
        Assert.Equal(30D, Ctl(Of NumericUpDown)(eLbl, "oSize").Value)
        ' Typing in the text box writes straight into lbl, and the other values stay as they were.
        Ctl(Of TextBox)(eLbl, "oText").Text = "X"
        Assert.Equal("X", lbl.text)
        Assert.Equal(30.0F, lbl.font_size)
        Assert.Equal(ContentAlignment.BottomRight, lbl.TextAlign)
        Assert.Equal(mPic, Ctl(Of TextBox)(ePic, "oFile").Text)
        Assert.Equal(ContentAlignment.MiddleCenter, pic.alignment)
        Ctl(Of cTextAlign)(ePic, "oAlign").TextAlign = ContentAlignment.TopRight
        ' Alignment and transparency changed in the picture editor also land on the overlay object
        ' at once.
        Ctl(Of CheckBox)(ePic, "oTransparent").Checked = True
        Assert.Equal(ContentAlignment.TopRight, pic.alignment)
        Assert.True(pic.transparency)
    End Sub

    <Fact>
    Public Sub The_size_and_margin_panel_edits_the_object_it_was_given()
        Dim card1 As New outCard, card2 As New outCard
        card1.init_Layout(New SizeF(300, 200), New out_Margin(10))
        ' card2 gets no margin argument here, while card1 has a 10-unit margin.
        card2.init_Layout(New SizeF(120, 80))
        Dim c As New cOut_SizeMargin(card1)
        Dim width As belleroLib.cNumUpDown = Ctl(Of belleroLib.cNumUpDown)(c, "size_width")
        Assert.Equal(300.0F, width.a_Value)
        ' Rebinding objOut reloads the controls from card2, so the width box shows 120.
        c.objOut = card2
        Assert.Equal(120.0F, width.a_Value)
        width.a_Value = 150
        Assert.Equal(New SizeF(150, 80), card2.Size)
        ' The edit reaches only the object currently bound: card1 keeps its size and margin.
        Assert.Equal(New SizeF(300, 200), card1.Size)
        Assert.Equal(10.0F, card1.Margin.left)
    End Sub

    <Fact>
    Public Sub Cell_outlines_cover_the_cells_a_view_rectangle_shows()
        Dim lay As New outLayout
        ' Two columns of 40 x 30 cells with 10 between them. In layout units, cell 0 is at x 0,
        ' cell 1 at x 50, and cells 2 and 3 at y 40.
        lay.init_Layout(2, New SizeF(40, 30), New SizeF(10, 10))
        Using bm As New Bitmap(120, 100)
            Using g As Graphics = Graphics.FromImage(bm)
                g.Clear(Color.White)
                ' From the second cell on: cell 1 draws at the origin, cell 3 a row lower.
                lay.Render_OutlineCells(g, New RectangleF(50, 0, 60, 80))
            End Using
            ' The view rectangle starts at x 50, so cell 1 is drawn at the origin and cell 0 (x
            ' -50) falls outside the bitmap. (40, 40) is a corner of cell 3, and (20, 70) lies on
            ' its bottom edge.
            Assert.Equal(Color.Blue.ToArgb, bm.GetPixel(0, 0).ToArgb)
            Assert.Equal(Color.Blue.ToArgb, bm.GetPixel(40, 40).ToArgb)
            Assert.Equal(Color.Blue.ToArgb, bm.GetPixel(20, 70).ToArgb)
            ' (60, 0) lies in no cell drawn inside the rectangle, and (20, 15) is inside cell 1.
            ' Only outlines are drawn, never fills.
            Assert.Equal(Color.White.ToArgb, bm.GetPixel(60, 0).ToArgb)
            Assert.Equal(Color.White.ToArgb, bm.GetPixel(20, 15).ToArgb)
        End Using
    End Sub

End Class
