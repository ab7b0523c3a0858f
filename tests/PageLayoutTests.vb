Imports System.Drawing.Printing
Imports System.Linq
Imports System.Reflection
Imports StereoSlideShow

''' <summary>
''' File > Page Layout...: PageManager's layout dialog with Page_Prep on top and Page_Print in its
''' print tab, the page count, the copies of each slide, size checks, labels and print styles.
''' </summary>
Public Class PageLayoutTests

    Private Shared Function Layout(ByVal pm As PageManager) As Form
        ' The layout form is private to PageManager and read by field name. It exists once the
        ' manager is built, without the dialog being shown.
        Return CType(GetType(PageManager).GetField("_mPage_Layout", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pm), Form)
    End Function

    Private Shared Function Prep(ByVal pm As PageManager) As Page_Prep
        ' Page_Prep must be the first control in PanelTop. Every test reaches the layout controls
        ' through it.
        Return CType(Ctl(Of Panel)(Layout(pm), "PanelTop").Controls(0), Page_Prep)
    End Function

    ' A layout of rows x cols cards 350 x 300 apart by 25, on an 850 x 1100 page from 50,50.
    Private Shared Function NewLayout(ByVal slides As Integer, ByVal rows As Integer, ByVal cols As Integer, ByVal copies As Integer) As PageManager
        Dim pm As New PageManager
        ' The slide count is set before any layout value, so each later change is counted against
        ' five slides, for example.
        pm.NumSlides = slides
        Dim p As Page_Prep = Prep(pm)
        ' The boxes take text, in hundredths of an inch: 850 x 1100 is an 8.5 x 11 inch page, and
        ' a card starts 25 in from the view area that starts at 50, 50.
        For Each nv As String() In {({"zPageWidth", "850"}), ({"zPageHeight", "1100"}), ({"zPageViewLeft", "50"}), ({"zPageViewTop", "50"}), _
                                     ({"zCardWidth", "350"}), ({"zCardHeight", "300"}), ({"zCardLeft", "25"}), ({"zCardTop", "25"})}
            Ctl(Of TextBox)(p, nv(0)).Text = nv(1)
        Next
        ' Rows and columns of 0 are allowed here; one test types them in afterwards.
        Ctl(Of NumericUpDown)(p, "zNumRows").Value = rows
        Ctl(Of NumericUpDown)(p, "zNumCols").Value = cols
        Ctl(Of NumericUpDown)(p, "DataCopy").Value = copies
        Return pm
    End Function

    <Fact>
    Public Sub File_PageLayout_opens_prep_on_top_and_print_tab_and_Cancel_closes_it()
        Dim main As New SlideShow3DP
        main.Show()
        Application.DoEvents()
        Dim item As MenuItem = main.Menu.MenuItems.Cast(Of MenuItem).First(Function(m) m.Text.Replace("&", "") = "File") _
            .MenuItems.Cast(Of MenuItem).First(Function(m) m.Text.Replace("&", "") = "Page Layout...")
        OnDialog(Of Page_Layout)(AddressOf item.PerformClick,
            Sub(dlg)
                Assert.IsType(Of Page_Prep)(Ctl(Of Panel)(dlg, "PanelTop").Controls(0))
                Dim printTab As TabPage = Ctl(Of TabPage)(dlg, "PrintTab")
                Assert.Same(printTab, CType(printTab.Parent, TabControl).SelectedTab)
                Dim pp As Page_Print = CType(printTab.Controls(0), Page_Print)
                Assert.True(dlg.Enabled AndAlso pp.Enabled)
                pp.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick()
            End Sub)
        main.Dispose()
    End Sub

    ' Slides from the starting slide on, each printed copies times, fill rows x cols per page.
    <Theory>
    <InlineData(5, 0, 2, 3, 1, 1, 5)>
    <InlineData(5, 0, 2, 3, 2, 2, 4)>
    <InlineData(5, 2, 2, 3, 2, 1, 6)>
    <InlineData(0, 0, 2, 3, 1, 0, 0)>
    Public Sub Page_count_follows_slides_start_copies_and_layout(ByVal slides As Integer, ByVal start As Integer, ByVal rows As Integer, ByVal cols As Integer, ByVal copies As Integer, ByVal pages As Integer, ByVal onLastPage As Integer)
        Using pm As PageManager = NewLayout(slides, rows, cols, copies)
            Dim p As Page_Prep = Prep(pm)
            ' The starting-slide list is empty without slides, so it is set only when there are
            ' some.
            If slides > 0 Then Ctl(Of ComboBox)(p, "DataStartingSlideCBO").SelectedIndex = start
            Assert.Equal(pages, p.pp_TotalNumOfPages)
            Assert.Equal((slides - start) * copies, p.pp_NumSlidesTotal)
            ' With 6 cells a page: 5 cards make 1 page with 5 on it; 5 slides with 2 copies make
            ' 10 cards, so 2 pages with 4 on the last; starting at slide 3 gives 3 slides with 2
            ' copies, so 1 full page of 6. With no slides, page 1 is asked for and shows 0.
            Assert.Equal(onLastPage, p.pp_NumSlidesOnPage(Math.Max(1, pages)))
        End Using
    End Sub

    ' Each card steps to the next copy and back to copy 1 after the last; a page starts where the
    ' pages before it left off: 6 cards a page and 4 copies start page 2 at copy 3.
    <Fact>
    Public Sub Rendering_a_page_steps_through_the_copies_from_where_the_page_starts()
        Using pm As PageManager = NewLayout(5, 2, 3, 4)
            Dim p As Page_Prep = Prep(pm)
            Dim titles As New List(Of String)
            Dim cards As New List(Of Integer)
            ' Each card drawn raises a_Rendering with its title and its number on the page, which
            ' gives the order of the copies.
            AddHandler p.a_Rendering, Sub(t, n)
                                          titles.Add(t)
                                          cards.Add(n)
                                      End Sub
            Using bm As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(bm)
                ' Page 1 used copies 1, 2, 3, 4, 1, 2 of its 6 cards, so page 2 must start at copy
                ' 3.
                p.pp_Render(g, 2)
            End Using
            Assert.Equal({"copy 3", "copy 4", "copy 1", "copy 2", "copy 3", "copy 4"}, titles)
            Assert.Equal({1, 2, 3, 4, 5, 6}, cards)
        End Using
    End Sub

    ' Print in the print tab prints pages 1 to pp_TotalNumOfPages of the prepared cards, with the
    ' progress window counting the pages and hidden again at the end.
    Private Class BitmapPrintController : Inherits PrintController
        ''' <summary>
        ''' One bitmap per printed page, in order, so the test can read each page's pixels
        ''' afterwards.
        ''' </summary>
        Public Pages As New List(Of Bitmap)
        Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
            Dim bm As New Bitmap(850, 1100)
            ' At 100 dpi each printed unit of 1/100 inch falls on one pixel, so page coordinates
            ' equal layout values such as 50 or 350.
            bm.SetResolution(100, 100)
            Pages.Add(bm)
            Dim g As Graphics = Graphics.FromImage(bm)
            g.PageUnit = GraphicsUnit.Pixel   ' a bitmap's Display unit: 1/100 inch at 100 dpi
            Return g
        End Function
    End Class

    <Fact>
    Public Sub Print_draws_every_page_of_cards_and_shows_the_progress()
        Using pm As PageManager = NewLayout(5, 2, 2, 2)
            Dim p As Page_Prep = Prep(pm)
            Ctl(Of Button)(p, "crdBkgColor").BackColor = Color.Yellow
            Ctl(Of CheckBox)(p, "crdBorderVisible").Checked = True
            Ctl(Of Button)(p, "crdBorderColor").BackColor = Color.Blue
            Dim pp As Page_Print = CType(Ctl(Of TabPage)(Layout(pm), "PrintTab").Controls(0), Page_Print)
            Dim progress As PageProgress = CType(GetType(PageManager).GetField("_mProgress", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pm), PageProgress)
            Dim doc As PrintDocument = CType(GetType(Page_Print).GetField("_mPrintDoc", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pp), PrintDocument)
            Dim seen As New List(Of String)
            ' Called for each page the document prints, and records the progress window's state at
            ' that moment.
            AddHandler doc.PrintPage, Sub(s, e) seen.Add(progress.Visible & " " & progress.PageNum & "/" & progress.PagesTotal)
            Dim ctrl As New BitmapPrintController
            doc.PrintController = ctrl
            ' 5 slides with 2 copies are 10 cards on a 2 x 2 layout: 4, 4 and 2 cards, so 3 pages.
            doc.Print()
            Assert.Equal({"True 1/3", "True 2/3", "True 3/3"}, seen)
            Assert.False(progress.Visible)
            Assert.Equal(3, ctrl.Pages.Count)
            For Each page As Bitmap In ctrl.Pages
                Assert.Equal(Color.Yellow.ToArgb, page.GetPixel(250, 250).ToArgb)   ' inside card 1
                ' The card starts at x 50, and a pen drawn on that line may land on pixel 49 or
                ' 50, so either is accepted.
                Assert.Contains(Color.Blue.ToArgb, {page.GetPixel(49, 250).ToArgb, page.GetPixel(50, 250).ToArgb})   ' its left border, a pen on x = 50
                ' Card 1 ends at x 50 + 350 = 400, and card 2 starts 25 later at 425. x 412 is in
                ' the gap, where the page stays white.
                Assert.Equal(Color.White.ToArgb, page.GetPixel(412, 250).ToArgb)    ' between the cards
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Changing_the_layout_redraws_the_preview()
        Using pm As PageManager = NewLayout(5, 1, 1, 1)
            Dim p As Page_Prep = Prep(pm)
            Dim preview As Panel = Ctl(Of Panel)(p, "Preview")
            Dim buffer As FieldInfo = GetType(Page_Prep).GetField("mPreviewBuffer", BindingFlags.NonPublic Or BindingFlags.Instance)
            Ctl(Of Button)(p, "crdBkgColor").BackColor = Color.Yellow
            ' The preview buffer is a private field, read before and after the change.
            Dim before As Bitmap = CType(buffer.GetValue(p), Bitmap)
            Ctl(Of NumericUpDown)(p, "zNumCols").Value = 2    ' a second card beside the first
            Dim after As Bitmap = CType(buffer.GetValue(p), Bitmap)
            ' The layout change replaces the buffer with a new bitmap instead of drawing into the
            ' old one.
            Assert.NotSame(before, after)
            Dim yellow As Func(Of Bitmap, Integer) = Function(bm) Enumerable.Range(0, bm.Width).Count(Function(x) bm.GetPixel(x, 20).ToArgb = Color.Yellow.ToArgb)
            ' A second yellow card beside the first must raise the yellow count on row 20 by more
            ' than half. 100 yellow pixels must become more than 150.
            Assert.True(yellow(after) > yellow(before) * 3 \ 2, yellow(before) & " -> " & yellow(after))
        End Using
    End Sub

    ' Enabled labels are drawn in their font and colour, page labels on the page and card labels
    ' on each card, with the dashed red outline of their box on the preview only; an unchecked
    ' label is left out.
    <Fact>
    Public Sub Enabled_page_and_card_labels_show_on_the_preview_and_the_printed_page()
        Using pm As PageManager = NewLayout(1, 1, 1, 1)
            Dim p As Page_Prep = Prep(pm)
            Dim big As New Font(FontFamily.GenericSansSerif, 30)
            ' The Tag holds the label's title; here it is empty. The position and size are in page
            ' units.
            p.PageLabel(1) = New Label With {.Tag = "", .Text = "PAGE", .Location = New Point(450, 50), .Size = New Size(350, 100), .Font = big, .ForeColor = Color.Blue, .BackColor = Color.White}
            p.CardLabel(1) = New Label With {.Tag = "", .Text = "CARD", .Location = New Point(20, 150), .Size = New Size(300, 100), .Font = big, .ForeColor = Color.Lime, .BackColor = Color.White}
            ' Pixels near the colour c in r, on the preview when no page is given
            Dim count As Func(Of Color, Bitmap, Rectangle, Integer) =
                Function(c, bm, r)
                    ' With no bitmap given, the whole preview buffer is searched.
                    If bm Is Nothing Then bm = CType(GetType(Page_Prep).GetField("mPreviewBuffer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p), Bitmap) : r = New Rectangle(Point.Empty, bm.Size)
                    ' A pixel counts when the sum of its channel distances from c is below 200,
                    ' which takes in smoothed text edges as well as exact colours.
                    Return (From x In Enumerable.Range(r.X, r.Width) From y In Enumerable.Range(r.Y, r.Height) Let q = bm.GetPixel(x, y)
                            Where Math.Abs(CInt(q.R) - c.R) + Math.Abs(CInt(q.G) - c.G) + Math.Abs(CInt(q.B) - c.B) < 200).Count()
                End Function
            ' The red is the dashed outline of the label boxes, drawn on the preview.
            Assert.True(count(Color.Blue, Nothing, Nothing) > 0 AndAlso count(Color.Lime, Nothing, Nothing) > 0 AndAlso count(Color.Red, Nothing, Nothing) > 0)

            ' Printed on the printer stand-in, which writes each job as a PDF into ~/PDF; its page
            ' at 100 dpi has one pixel a unit.
            Dim pp As Page_Print = CType(Ctl(Of TabPage)(Layout(pm), "PrintTab").Controls(0), Page_Print)
            Dim pdfDir As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
            ' Only a PDF that appears after printing counts, so the files already there are
            ' counted first.
            Dim before As Integer = If(Directory.Exists(pdfDir), Directory.GetFiles(pdfDir).Length, 0)
            CType(GetType(Page_Print).GetField("_mPrintDoc", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pp), PrintDocument).Print()
            Dim png As String = Path.Combine(Path.GetTempPath(), "PageLayoutTests")
            ' Polls for up to 60 * 0.5 = 30 seconds. It takes the newest PDF and retries while
            ' pdftoppm fails, for example while the file is still being written.
            For i As Integer = 1 To 60
                Threading.Thread.Sleep(500)
                If Not Directory.Exists(pdfDir) OrElse Directory.GetFiles(pdfDir).Length = before Then Continue For
                Dim pdf As String = New DirectoryInfo(pdfDir).GetFiles().OrderBy(Function(f) f.LastWriteTime).Last().FullName
                ' -singlefile renders the first page into the file name given plus ".png", which
                ' the next step opens.
                Dim pdftoppm As Diagnostics.Process = Diagnostics.Process.Start("pdftoppm", "-r 100 -png -singlefile """ & pdf & """ " & png)
                pdftoppm.WaitForExit()
                If pdftoppm.ExitCode = 0 Then Exit For
            Next
            Using page As New Bitmap(png & ".png")
                Assert.True(count(Color.Blue, page, New Rectangle(450, 50, 175, 60)) > 200)
                ' The card label's 20, 150 is measured from the card, which starts at 50, 50, so
                ' on the page it starts at 70, 200.
                Assert.True(count(Color.Lime, page, New Rectangle(70, 200, 150, 60)) > 200)   ' the card starts at 50,50
                ' No red anywhere on paper: the dashed box outline belongs to the preview alone.
                Assert.Equal(0, count(Color.Red, page, New Rectangle(Point.Empty, page.Size)))
            End Using

            Ctl(Of CheckBox)(p, "PageEnableText1Chk").Checked = False
            ' Unchecking the page label redraws the preview at once without it.
            Assert.Equal(0, count(Color.Blue, Nothing, Nothing))
        End Using
    End Sub

    ' Rows and columns typed into a fresh layout (one change of each box's text, as typing over
    ' the 0 makes) are taken when the boxes are left.
    <Fact>
    Public Sub Typed_rows_and_columns_lay_out_the_cards()
        ' Rows and columns start at 0, so the layout has no cells until the typed values are
        ' taken.
        Using pm As PageManager = NewLayout(3, 0, 0, 1)
            Dim p As Page_Prep = Prep(pm)
            Layout(pm).Show()
            Application.DoEvents()
            ' Setting Text rather than Value leaves the value uncommitted until validation, as
            ' happens when a user types.
            Ctl(Of NumericUpDown)(p, "zNumCols").Text = "2"
            Ctl(Of NumericUpDown)(p, "zNumRows").Text = "2"
            ' ValidateChildren commits both boxes. 3 slides in 2 x 2 cells then make 1 page
            ' holding all 3.
            Assert.True(p.ValidateChildren())
            Assert.Equal("1 page", Ctl(Of Label)(p, "PreviewPageTotal").Text)
            Assert.Equal(3, p.pp_NumSlidesOnPage(1))
        End Using
    End Sub

    ' Sizes are whole hundredths of an inch; anything else keeps the focus and marks the box itself.
    ' Meanwhile the column spinner, which takes no focus, still redraws the preview.
    <Theory>
    <InlineData("zPageWidth", "")>
    <InlineData("zPageHeight", "12a")>
    <InlineData("zCardWidth", "-5")>
    <InlineData("zCardHeight", "")>
    <InlineData("zViewWidth", " 40")>
    Public Sub A_wrong_size_is_refused_and_marked_on_its_own_box(ByVal box As String, ByVal text As String)
        Using pm As PageManager = NewLayout(5, 1, 1, 1)
            Dim p As Page_Prep = Prep(pm)
            Layout(pm).Show()
            Application.DoEvents()
            ' The error provider is a private property of Page_Prep.
            Dim errors As ErrorProvider = CType(GetType(Page_Prep).GetProperty("ErrorProvider", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(p), ErrorProvider)
            Dim tb As TextBox = Ctl(Of TextBox)(p, box)
            tb.Text = text
            ' The column spinner changes while the size box holds a bad value, and the test still
            ' goes on to check that the error stays on the bad box.
            Ctl(Of NumericUpDown)(p, "zNumCols").Value = 2
            Assert.False(p.ValidateChildren())
            Assert.NotEqual("", errors.GetError(tb))
            ' The mark stays on the box that caused it and spreads to no other box.
            Assert.Equal("", errors.GetError(Ctl(Of TextBox)(p, "zPageViewLeft")))
            ' A valid value clears the error, and validation passes again.
            tb.Text = "850"
            Assert.True(p.ValidateChildren())
            Assert.Equal("", errors.GetError(tb))
        End Using
    End Sub

    <Fact>
    Public Sub Editing_a_page_label_stores_it_and_enables_its_checkbox()
        Using pm As PageManager = NewLayout(5, 1, 1, 1)
            Dim p As Page_Prep = Prep(pm)
            Layout(pm).Show()
            Application.DoEvents()
            ' The edit button opens a dialog that blocks the calling code. A timer, whose ticks
            ' still run inside that dialog, fills it in and presses OK once it is visible.
            Dim tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "fPrintText" AndAlso f.Visible)
                                    If dlg Is Nothing Then Exit Sub
                                    tm.Stop()
                                    Ctl(Of TextBox)(dlg, "zTitle").Text = "Header"
                                    Ctl(Of Button)(dlg, "btnOK").PerformClick()
                                End Sub
            tm.Start()
            Ctl(Of TabControl)(p, "TabControl").SelectedTab = Ctl(Of TabPage)(p, "LabelTab")
            Ctl(Of Button)(p, "PageEditText1Btn").PerformClick()
            tm.Dispose()
            ' The title typed in the dialog lands in the label's Tag and in the title shown on the
            ' tab.
            Assert.Equal("Header", p.PageLabel(1).Tag)
            Assert.Equal("Header", Ctl(Of Label)(p, "PageTitleText1").Text)
            Dim chk As CheckBox = Ctl(Of CheckBox)(p, "PageEnableText1Chk")
            Assert.True(chk.Enabled AndAlso chk.Checked)
            ' The checkbox controls the label's Enabled, which is how a label is left out.
            chk.Checked = False
            Assert.False(p.PageLabel(1).Enabled)
        End Using
    End Sub

    ' OK with the left box emptied keeps the label where it was.
    <Fact>
    Public Sub OK_with_an_emptied_position_box_keeps_the_labels_place()
        Using pm As PageManager = NewLayout(5, 1, 1, 1)
            Dim p As Page_Prep = Prep(pm)
            Layout(pm).Show()
            Application.DoEvents()
            ' Position before the dialog, to compare after OK.
            Dim before As Point = p.PageLabel(1).Location
            Ctl(Of TabControl)(p, "TabControl").SelectedTab = Ctl(Of TabPage)(p, "LabelTab")
            OnDialog(Of Form)(Sub() Ctl(Of Button)(p, "PageEditText1Btn").PerformClick(),
                Sub(dlg)
                    Ctl(Of TextBox)(dlg, "zTitle").Text = "Header"
                    ' An empty left box on OK keeps the old place instead of failing or moving the
                    ' label to 0.
                    Ctl(Of TextBox)(dlg, "zLeft").Text = ""
                    Ctl(Of Button)(dlg, "btnOK").PerformClick()
                End Sub, disposed:=False)
            Assert.Equal("Header", p.PageLabel(1).Tag)
            Assert.Equal(before, p.PageLabel(1).Location)
        End Using
    End Sub

    ' A print style is saved under its name in the settings file and listed and loaded by the next
    ' dialog; Save as new keeps the first and saves a numbered copy; Remove takes it off the list.
    <Fact>
    Public Sub Print_styles_are_saved_listed_loaded_and_removed()
        ' A name unlike any other style, so the filter below finds only this test's entries.
        Const Name As String = "PageLayoutTests style"
        Try
            Using pm As PageManager = NewLayout(5, 2, 3, 1)
                Dim p As Page_Prep = Prep(pm)
                Layout(pm).Show()
                Application.DoEvents()
                Ctl(Of ComboBox)(p, "DataSelectorCBO").Text = Name
                ' Saves the 2 x 3 layout under Name. The next step changes the rows and saves a
                ' copy, which the list shows as Name & " 2".
                Ctl(Of Button)(p, "DataBTNSave").PerformClick()
                Ctl(Of NumericUpDown)(p, "zNumRows").Value = 4
                Ctl(Of Button)(p, "DataBTNSaveAsNew").PerformClick()
            End Using
            Using pm As PageManager = NewLayout(5, 1, 1, 1)
                Dim p As Page_Prep = Prep(pm)
                Layout(pm).Show()
                Application.DoEvents()
                Dim selector As ComboBox = Ctl(Of ComboBox)(p, "DataSelectorCBO")
                ' A new manager reads the styles back from the settings file, so both names are
                ' listed in order.
                Assert.Equal({Name, Name & " 2"}, selector.Items.Cast(Of String).Where(Function(n) n.StartsWith(Name)))
                selector.SelectedItem = Name
                ' DataID follows the list index of the style selected.
                Assert.Equal(selector.SelectedIndex, p.DataID)
                Assert.Equal(2D, Ctl(Of NumericUpDown)(p, "zNumRows").Value)
                Assert.Equal(3D, Ctl(Of NumericUpDown)(p, "zNumCols").Value)
                Assert.Equal("350", Ctl(Of TextBox)(p, "zCardWidth").Text)
                ' Loading the first style brings back its 2 x 3 layout, and the 5 slides fit on 1
                ' page.
                Assert.Equal(1, p.pp_TotalNumOfPages)
                selector.SelectedItem = Name & " 2"
                Assert.Equal(4D, Ctl(Of NumericUpDown)(p, "zNumRows").Value)
                ' Remove asks for confirmation in a modal box. The timer presses its Yes button
                ' once any visible form shows one.
                Dim tm As New Timer With {.Interval = 50}
                AddHandler tm.Tick, Sub()
                                        Dim yes As Button = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible) _
                                            .SelectMany(Function(f) f.Controls.OfType(Of Button)).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                        If yes Is Nothing Then Exit Sub
                                        tm.Stop()
                                        yes.PerformClick()
                                    End Sub
                tm.Start()
                Ctl(Of Button)(p, "DataBTNRemove").PerformClick()
                tm.Dispose()
                Assert.Equal("", selector.Text)
            End Using
            Using pm As New PageManager
                ' A third manager lists only Name, so the removal of the copy was written to the
                ' settings file.
                Assert.Equal({Name}, Ctl(Of ComboBox)(Prep(pm), "DataSelectorCBO").Items.Cast(Of String).Where(Function(n) n.StartsWith(Name)))
            End Using
        Finally
            ' Runs whether or not the test passed, and takes the whole pageLayoutStyles element
            ' out of SlideShow3DP.config so the next run starts with no styles.
            State.xml_Save("SlideShow3DP.config", Sub(xDoc)
                                                        Dim n As XmlNode = xDoc.DocumentElement.SelectSingleNode("pageLayoutStyles")
                                                        If n IsNot Nothing Then xDoc.DocumentElement.RemoveChild(n)
                                                    End Sub)
        End Try
    End Sub
End Class
