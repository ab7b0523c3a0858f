Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Linq

''' <summary>
''' The print-cards dialog xfPrint: page count, preview, refused entries, print styles, printing.
''' </summary>
Public Class PrintDialogTests

    ''' <summary>
    ''' Creates the dialog through Activator with nonPublic True, so the constructor is reached even
    ''' if it is not public; NumSlides is set before Show so the count is in place when showing runs
    ''' the form's startup code, and DoEvents lets queued messages such as painting finish before a
    ''' test reads controls.
    ''' </summary>
    Private Shared Function Open(ByVal numSlides As Integer) As xfPrint
        Dim f As xfPrint = CType(Activator.CreateInstance(GetType(xfPrint), True), xfPrint)
        f.NumSlides = numSlides
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Reads a private instance field by name; if no field has that name, GetField returns Nothing
    ''' and the call fails here with a NullReferenceException.
    ''' </summary>
    Private Shared Function Field(ByVal f As xfPrint, ByVal name As String) As Object
        Return GetType(xfPrint).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ' Pixels of the preview that are not white: the drawn cards.
    Private Shared Function Inked(ByVal f As xfPrint) As Integer
        ' Each pixel is compared by exact ARGB, so any tint, however light, counts; tests only
        ' compare one count with another from the same form.
        Dim bm As Bitmap = CType(Field(f, "mPreviewBuffer"), Bitmap)
        Dim n As Integer
        For x As Integer = 0 To bm.Width - 1
            For y As Integer = 0 To bm.Height - 1
                If bm.GetPixel(x, y).ToArgb <> Color.White.ToArgb Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>
    ''' Worked cases: 5 slides at 3 rows by 1 column make 3 cards a page, so 5 cards need 2 pages; 5
    ''' slides times 2 copies is 10 cards at 4 a page, rounded up to 3 pages; 4 cards at 4 a page
    ''' give 1 page, in the singular; a zero row count gives the message instead of a count.
    ''' </summary>
    <Theory>
    <InlineData(5, 3, 1, 1, "2 pages")>
    <InlineData(5, 2, 2, 2, "3 pages")>
    <InlineData(4, 2, 2, 1, "1 page")>
    <InlineData(4, 0, 2, 1, "Layout of rows or columns is zero")>
    Public Sub Page_count_comes_from_slides_copies_rows_and_columns(ByVal slides As Integer, ByVal rows As Integer, ByVal cols As Integer, ByVal copies As Integer, ByVal expected As String)
        Dim f As xfPrint = Open(slides)
        Try
            Ctl(f, "zNumCols").Value = cols
            Ctl(f, "DataCopy").Value = copies
            Ctl(f, "zNumRows").Value = rows
            Assert.Equal(expected, Ctl(f, "PreviewPageTotal").Text)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Changing_columns_card_size_and_colour_redraws_the_preview()
        Dim f As xfPrint = Open(5)
        Try
            Dim before As Integer = Inked(f)
            Assert.True(before > 0)
            Ctl(f, "zNumCols").Value = 2
            Dim twoCols As Integer = Inked(f)
            Assert.True(twoCols > before)
            Ctl(f, "zCardWidth").Text = "300"
            ' ValidateChildren with no constraints runs validation on every child, the width box
            ' included, as leaving it would; it returns True only if no handler cancels.
            Assert.True(f.ValidateChildren(ValidationConstraints.None))
            Assert.Equal("card size is 300x300", Ctl(f, "crdTitleCard").Text)
            Assert.NotEqual(twoCols, Inked(f))
            Ctl(f, "crdBkgColor").BackColor = Color.Yellow
            Ctl(f, "crdBorderVisible").Checked = False
            Assert.True(Inked(f) > twoCols)
        Finally
            f.Dispose()
        End Try
    End Sub

    ' Raises a protected On* event method of a control, as typing or leaving it would.
    Private Shared Sub Raise(ByVal ctl As Object, ByVal method As String, ByVal e As EventArgs)
        ' Protected members are found with NonPublic; looking up by name alone works because
        ' Control does not overload OnKeyPress or OnValidating.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {e})
    End Sub

    <Theory>
    <InlineData("zCardWidth")>
    <InlineData("prnRangeFrom")>
    Public Sub Letters_are_refused_as_typed(ByVal box As String)
        Dim f As xfPrint = Open(5)
        Try
            ' The args are kept so Handled can be read after the handlers run: True means the key
            ' is dropped, False means it would reach the box.
            Dim letter As New KeyPressEventArgs("a"c)
            Dim digit As New KeyPressEventArgs("7"c)
            Raise(Ctl(f, box), "OnKeyPress", letter)
            Raise(Ctl(f, box), "OnKeyPress", digit)
            Assert.True(letter.Handled)
            Assert.False(digit.Handled)
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Cases: a width of 250 is kept, an empty width is refused, From 3 with To 2 is refused, and
    ''' From 2 with To 2 is kept, so equal ends are allowed.
    ''' </summary>
    <Theory>
    <InlineData("zCardWidth", "250", "1", False)>
    <InlineData("zCardWidth", "", "1", True)>
    <InlineData("prnRangeTo", "2", "3", True)>
    <InlineData("prnRangeTo", "2", "2", False)>
    Public Sub Leaving_an_empty_size_or_a_From_page_above_To_is_refused(ByVal box As String, ByVal text As String, ByVal from As String, ByVal refused As Boolean)
        Dim f As xfPrint = Open(5)
        Try
            ' Turning off all pages makes the range boxes apply, and From is filled before the box
            ' under test so its check compares against the intended value.
            Ctl(f, "prnRangeAll").Checked = False
            Ctl(f, "prnRangeFrom").Text = from
            Ctl(f, box).Text = text
            Dim e As New System.ComponentModel.CancelEventArgs
            Raise(Ctl(f, box), "OnValidating", e)
            Assert.Equal(refused, e.Cancel)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_saved_style_comes_back_after_reopening_and_can_be_removed()
        ' The static ConfigFile is pointed at a temporary file, starting with no file so the
        ' selector has no saved styles, and is restored in Finally so a failed assertion leaves
        ' other tests on the original path.
        Dim file As String = Path.Combine(Path.GetTempPath(), "PrintDialogTests.config")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim configFile As FieldInfo = GetType(xfPrint).GetField("ConfigFile", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim keep As Object = configFile.GetValue(Nothing)
        configFile.SetValue(Nothing, file)
        Try
            Dim f As xfPrint = Open(5)
            Ctl(f, "DataSelectorCBO").Text = "Four rows"
            Ctl(f, "zNumRows").Value = 4
            Ctl(f, "crdBkgColor").BackColor = Color.Yellow
            Ctl(f, "DataBTNSave").PerformClick()
            Ctl(f, "DataBTNSaveAsNew").PerformClick()
            f.Dispose()

            f = Open(5)
            Dim selector As ComboBox = CType(Ctl(f, "DataSelectorCBO"), ComboBox)
            Assert.Equal(New Object() {"Four rows", "Four rows 2"}, selector.Items.Cast(Of Object).ToArray)
            ' A fresh form shows 3 rows until a style is picked; selecting the first entry then
            ' loads its 4 rows and yellow background.
            Assert.Equal(3D, Ctl(f, "zNumRows").Value)
            selector.SelectedIndex = 0
            Assert.Equal(4D, Ctl(f, "zNumRows").Value)
            Assert.Equal(Color.Yellow.ToArgb, Ctl(f, "crdBkgColor").BackColor.ToArgb)
            Assert.Equal("2 pages", Ctl(f, "PreviewPageTotal").Text)
            ' Removing asks for confirmation, which is answered Yes, and then leaves the selector
            ' text empty.
            OnDialog(Of Form)(AddressOf CType(Ctl(f, "DataBTNRemove"), Button).PerformClick,
                              Sub(question) question.DialogResult = DialogResult.Yes, disposed:=False)
            Assert.Equal("", selector.Text)
            f.Dispose()

            f = Open(5)
            Assert.Equal(New Object() {"Four rows 2"}, CType(Ctl(f, "DataSelectorCBO"), ComboBox).Items.Cast(Of Object).ToArray)
            f.Dispose()
        Finally
            configFile.SetValue(Nothing, keep)
            IO.File.Delete(file)
        End Try
    End Sub

    ' Printing goes to a preview print controller, so no paper is used; it needs a printer.
    <Theory>
    <InlineData("btnPrintCurrent", True, 2)>
    <InlineData("btnPrintCurrent", False, 1)>
    <InlineData("PreviewPrintBtn", True, 1)>
    Public Sub Prints_the_page_range_or_the_preview_page(ByVal button As String, ByVal allPages As Boolean, ByVal pages As Integer)
        Assert.True(New PrinterSettings().IsValid, "no printer: start ../shared/printer.sh")
        Dim f As xfPrint = Open(5)
        Try
            Dim controller As New PreviewPrintController
            ' With a PreviewPrintController the job is rendered to in-memory page images, and
            ' GetPreviewPageInfo returns one entry per page printed.
            CType(Field(f, "_mPrintDoc"), PrintDocument).PrintController = controller
            ' From and To are both 2, so a ranged print is one page while all pages of 5 slides
            ' give 2; the preview button prints one page either way.
            Ctl(f, "prnRangeAll").Checked = allPages
            Ctl(f, "prnRangeFrom").Text = "2"
            Ctl(f, "prnRangeTo").Text = "2"
            Ctl(f, button).PerformClick()
            Assert.Equal(pages, controller.GetPreviewPageInfo().Length)
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
