' A Windows Forms dialog that lays stereo cards out in rows and columns on a page and draws them
' either to a preview bitmap or to a printer, and that saves and loads named layouts as print
' styles. Print sets mPrintType and starts mPrintDoc, whose BeginPrint, PrintPage and EndPrint
' handlers drive the page loop. Both printing and PreviewRefresh call Page_Draw, which sets units
' through Page_Prep and then calls Page_DrawCard and Page_DrawLabels for each cell. mPrintType,
' mudtProps and mudtPageProps are shared by every path, and mPrintType must be set before
' Page_Draw runs. Init must finish before previews draw, because mflgInit gates PreviewRefresh and
' Preview_Paint.
Imports System.Math
Imports System.Windows.Forms
Imports System.Globalization.CultureInfo
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class xfPrint
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Chooses the path Page_Prep and Page_Draw take. GetProps only measures the printable area.
	''' PreviewText draws no card background.
	''' </summary>
	Public Enum Type_PrintType
		PrintNormal
		PrintPreview
		GetProps
		PreviewImage
		PreviewText
	End Enum

	''' <summary>
	''' None (0) means no label editor is open. The values 1 to 6 are one more than the label's
	''' index in mudtProps.Labels.
	''' </summary>
	Private Enum Type_EditTextMode
		None
		PageText1
		PageText2
		CardText1
		CardText2
		CardText3
		CardText4
	End Enum

	Private Structure Type_GroupSlideExProps
		''' <summary>
		''' Counts the copies drawn so far. Page_Draw raises it by one per cell until it reaches
		''' DataCopy.
		''' </summary>
		Dim CopyCount As Integer
	End Structure

	''' <summary>
	''' lblLocalCopy holds the text, bounds, colours and font that are drawn. uiFormLabel and
	''' uiFormEnable are the form's controls that mirror it, and LabelNum follows the edit-mode
	''' numbering.
	''' </summary>
	Private Structure Type_LabelEx
		Dim LabelNum As Integer
		Dim lblLocalCopy As System.Windows.Forms.Label
		Dim uiFormLabel As System.Windows.Forms.Label
		Dim uiFormEnable As System.Windows.Forms.CheckBox
	End Structure

	Private Structure Type_PageProps
		''' <summary>
		''' PageSize is in hundredths of an inch. PageVisibleClip is the printable area, centred on
		''' the page, and only a GetProps pass fills it.
		''' </summary>
		Dim PageSize As Size
		Dim PageVisibleClip As RectangleF
	End Structure

#Region "Private Variables"
	Private WithEvents mPrintDoc As System.Drawing.Printing.PrintDocument
	''' <summary>
	''' Shown while printing. Page_Draw and PrintPage also read its PrintState to learn whether the
	''' user ended or aborted the job.
	''' </summary>
	Private WithEvents mfPrintProgress As PageProgress
#End Region

	''' <summary>
	''' The number of slides in the file set that is printed.
	''' </summary>
	Public Property NumSlides() As Integer
		Get
			Return mudtProps.NumSlides
		End Get
		Set(ByVal Value As Integer)
			' A new slide count changes the number of pages, so the count and the preview are both
			' redone.
			mudtProps.NumSlides = Value
			Preview_PrepPageCount()
			PreviewRefresh()
		End Set
	End Property

	''' <summary>
	''' Called by the constructor after InitializeComponent: creates the print document, its
	''' progress window and print dialog, fills the lists and sets the default layout.
	''' </summary>
	Private Sub Init()
		mPrintDoc = New PrintDocument
		mfPrintProgress = New PageProgress
		mPrintDialog = New PrintDialog
		' The dialog and the form share one PrintDocument, so printer choices made in either apply
		' to the other.
		mPrintDialog.Document = mPrintDoc

		imgViewTypeCBO.Items.AddRange(PresData.a_EVBEVELType.ViewNamesForScene())
		imgRotateCBO.Items.AddRange(System.Enum.GetNames(GetType(PresData.a_EVBEVELType.RF_RotateType)))
		imgFlipCBO.Items.AddRange(System.Enum.GetNames(GetType(PresData.a_EVBEVELType.RF_FlipType)))
		For Each sPrinter As String In PrinterSettings.InstalledPrinters
			prnNameCBO.Items.Add(sPrinter)
		Next
		' Selects the system default printer. When the name is in the list this raises
		' prnNameCBO_SelectedIndexChanged, which sets the status and the printer options.
		prnNameCBO.SelectedItem = mPrintDoc.PrinterSettings.PrinterName
		' Fills the style selector from the names saved in the settings file.
		DataInitCBO()

		' Page labels 1 and 2, then card labels 1 to 4, numbered as the edit modes are.
		mudtProps.Labels = New Type_LabelEx() {LabelEx_Prep(Type_EditTextMode.PageText1, PageTitleText1, PageEnableText1Chk), LabelEx_Prep(Type_EditTextMode.PageText2, PageTitleText2, PageEnableText2Chk), _
			LabelEx_Prep(Type_EditTextMode.CardText1, crdTitleText1, crdEnableText1Chk), LabelEx_Prep(Type_EditTextMode.CardText2, crdTitleText2, crdEnableText2Chk), _
			LabelEx_Prep(Type_EditTextMode.CardText3, crdTitleText3, crdEnableText3Chk), LabelEx_Prep(Type_EditTextMode.CardText4, crdTitleText4, crdEnableText4Chk)}

		' Default layout in hundredths of an inch: three 7 x 3 inch cards down a letter page.
		zNumRows.Value = 3 : zNumCols.Value = 1
		zBorderLeft.Text = "75" : zBorderTop.Text = "50" : zBorderWidth.Text = "700" : zBorderHeight.Text = "1000"
		' With these values the row step is 300 + 25 = 325, so the three rows start at 50, 375 and
		' 700 and end at 1000, inside the 1100-high page.
		zCardWidth.Text = "700" : zCardHeight.Text = "300" : zCardLeft.Text = "0" : zCardTop.Text = "25"
		' Two 300-wide views 50 apart from left 25 end at 25 + 300 + 50 + 300 = 675, inside the
		' 700-wide card.
		zViewLeft.Text = "25" : zViewTop.Text = "25" : zViewWidth.Text = "300" : zViewHeight.Text = "250" : zViewSeptum.Text = "50"
		DataDescription.Text = ""
		crdBorderVisible.Checked = True
		crdBorderColor.BackColor = Color.Black
		prnRangeAll.Checked = True

		' Set before the refresh calls, because PreviewRefresh exits while the flag is False.
		mflgInit = True
		ChangedCardSize()
		ChangedViewSize()
		Preview_PrepPageCount()
		PreviewRefresh()
		' The defaults above raise change handlers that mark the data dirty, so the form starts
		' out clean.
		DataIsDirty = False
	End Sub

	''' <summary>
	''' Prints the layout: PrintNormal the page range, PrintPreview the page shown in the preview.
	''' </summary>
	Private Sub Print(ByVal PrintType As Type_PrintType)
		' With an invalid printer, nothing is sent and the status shows Not Ready.
		If Not mPrintDoc.PrinterSettings.IsValid Then
			prnStatus.Text = "Not Ready"
			Exit Sub
		End If
		' The print event handlers read mPrintType, so it must be set before Print starts them.
		mPrintType = PrintType
		' Page_Draw counts slides only while the state is Printing, and PrintPage stops the job on
		' Ending or Aborting.
		mfPrintProgress.PrintState = PageProgress.Type_PrintState.Printing
		' PrintDocument.Print raises BeginPrint, then PrintPage once for each page until
		' HasMorePages is False, then EndPrint.
		mPrintDoc.Print()
	End Sub

#Region "Print Functions"

#Region "Page Scan"

	Private Sub mPrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles mPrintDoc.BeginPrint
		' A GetProps pass only measures the page and needs no progress counts.
		If e.Cancel Or (mPrintType = Type_PrintType.GetProps) Then Exit Sub
		With mfPrintProgress
			.PageNum = 1
			If mPrintType = Type_PrintType.PrintPreview Then
				'  Make preview print, print from the first slide
				.PagesTotal = 1
				Dim numCells As Integer
				Dim i As Integer
				numCells = CInt(zNumRows.Value * zNumCols.Value)
				' One slide per cell. For example, 3 rows by 4 columns gives 12.
				For i = 1 To numCells
					' have to scan it out to find the number of slides
					' without actually cycling through them
				Next i
				.SlidesTotal = numCells
			Else
				' All pages of the layout, or the range from the From page on.
				.PagesTotal = CInt(PreviewPageTotal.Tag)
				If Not prnRangeAll.Checked Then .PageNum = CInt(prnRangeFrom.Text)
				.SlidesTotal = mudtProps.NumSlides
			End If
			.SlideTitle = ""
			.SlideNum = 0
			' Keeps the progress window above the form while pages are sent.
			.TopMost = True
		End With
	End Sub
	Private Sub mPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mPrintDoc.PrintPage
		'  This function is called by the print engine for each page
		mfPrintProgress.Show()
		mfPrintProgress.Refresh()

		' Measures the printable area and cancels, so nothing reaches the paper.
		If mPrintType = Type_PrintType.GetProps Then
			Page_Prep(e.Graphics)
			e.Cancel = True
		ElseIf mfPrintProgress.PrintState = PageProgress.Type_PrintState.Ending Then
			' Ending sends no more pages. Aborting cancels the job.
			e.HasMorePages = False
		ElseIf mfPrintProgress.PrintState = PageProgress.Type_PrintState.Aborting Then
			e.Cancel = True
		Else
			' The copy count returned is kept in mGroupSlideEx and given to the next page.
			mGroupSlideEx = Page_Draw(e.Graphics, mGroupSlideEx)
			If mPrintType = Type_PrintType.PrintNormal Then
				' See if all pages have been selected
				If prnRangeAll.Checked And mfPrintProgress.PageNum < mfPrintProgress.PagesTotal Then
					e.HasMorePages = True
					With mfPrintProgress
						.PageNum += 1
					End With
				ElseIf Not prnRangeAll.Checked And mfPrintProgress.PageNum < CInt(prnRangeTo.Text) Then
					e.HasMorePages = True
					With mfPrintProgress
						.PageNum += 1
					End With
				Else
					e.HasMorePages = False
				End If
			Else
				' A preview print sends a single page.
				e.HasMorePages = False
			End If
		End If
	End Sub
	Private Sub mPrintDoc_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles mPrintDoc.EndPrint
		mfPrintProgress.Hide()
	End Sub
	Private Sub mPrintDoc_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles mPrintDoc.QueryPageSettings

	End Sub

#Region "New Page"

	''' <summary>
	''' Sets up the Graphics so one unit is 1/100 inch on the printer or a scaled fraction of the
	''' page on the preview, and fills the page size.
	''' </summary>
	Private Sub Page_Prep(ByRef g As Graphics)
		Dim rectClip As RectangleF

		Const InchesPerUnit As Double = 0.01
		' The paper choice gives the page size in hundredths of an inch.
		If RadioButton2.Checked Then mudtPageProps.PageSize = New Size(850, 1400) Else mudtPageProps.PageSize = New Size(850, 1100)
		' Every z* text box is read as hundredths of an inch: on a printer one Display unit is
		' 1/100 inch, and the preview is scaled to its panel below. Mono ignores PageScale, so the
		' unit is not built from Inch and a scale of 0.01. Mono also keeps the transform from page
		' to page, so it starts afresh here.
		g.ResetTransform()
		g.PageUnit = GraphicsUnit.Display

		Select Case mPrintType
			Case Type_PrintType.GetProps
				With mudtPageProps
					.PageVisibleClip.Size = g.VisibleClipBounds.Size
					' The margins are taken as equal on both sides. For example, an 850-wide page
					' with an 800-wide printable area gives X = 25.
					.PageVisibleClip.X = (.PageSize.Width - g.VisibleClipBounds.Width) / 2.0!
					.PageVisibleClip.Y = (.PageSize.Height - g.VisibleClipBounds.Height) / 2.0!
				End With
			Case Type_PrintType.PreviewImage, Type_PrintType.PreviewText
				' The preview favours speed over quality.
				g.PixelOffsetMode = PixelOffsetMode.HighSpeed
				g.SmoothingMode = SmoothingMode.HighSpeed
				g.InterpolationMode = InterpolationMode.Low

				Dim Scaling As Single
				rectClip = g.VisibleClipBounds
				' The page height is fitted to the panel. For example, a 550-pixel-high panel and
				' an 1100-unit page give 0.5, and the same factor on both axes keeps the page's
				' shape.
				Scaling = CSng(rectClip.Height / mudtPageProps.PageSize.Height)
				g.ScaleTransform(Scaling, Scaling)
			Case Else
				g.InterpolationMode = InterpolationMode.HighQualityBicubic
				' Mono places printed text right only in points; 72 points make 100 units.
				g.PageUnit = GraphicsUnit.Point
				' One unit becomes 0.72 points, and 0.72 / 72 inch is 1/100 inch.
				g.ScaleTransform(0.72!, 0.72!)
		End Select

		Dim sz As Size
		sz = New Size
		With sz
			' This is the view size in device pixels. For example, 600 dpi and 300 hundredths give
			' 600 x 300 x 0.01 = 1800.
			.Width = CInt(g.DpiX * CInt(zViewWidth.Text) * InchesPerUnit)
			.Height = CInt(g.DpiY * CInt(zViewHeight.Text) * InchesPerUnit)
		End With

	End Sub

	''' <summary>
	''' The style's own state: its name, the slide count, the copy count the preview starts from,
	''' and the six labels.
	''' </summary>
	Private Structure PrintProps
		Dim Name As String
		Dim NumSlides As Integer
		Dim Preview_FirstGroupSlideEx As Type_GroupSlideExProps
		Dim Labels() As Type_LabelEx

	End Structure

#End Region

	''' <summary>
	''' Draws one page of the grid and returns the copy count after it. Each cell gets a card and
	''' that card's labels, and the page labels are drawn last.
	''' </summary>
	Private Function Page_Draw(ByRef g As Graphics, ByVal GroupSlideEx As Type_GroupSlideExProps) As Type_GroupSlideExProps
		Dim m As Matrix
		Dim PageProgressWasClosed As Boolean
		Dim UnitTransX As Integer
		Dim UnitTransY As Integer
		' The step from one cell to the next is the card size plus its gap. The defaults give 700
		' across and 300 + 25 = 325 down.
		UnitTransX = CInt(zCardWidth.Text) + CInt(zCardLeft.Text)
		UnitTransY = CInt(zCardHeight.Text) + CInt(zCardTop.Text)

		Dim flgShowProgressMessage As Boolean
		If mPrintType = Type_PrintType.PrintNormal Then
			flgShowProgressMessage = False
		Else
			flgShowProgressMessage = Not PreviewShow.Checked
		End If

		Page_Prep(g)
		' The page transform is saved after Page_Prep so each row can go back to it without the
		' border and row offsets.
		m = g.Transform.Clone

		If mPrintDoc.PrinterSettings.IsValid Then
			prnStatus.Text = "Ready"
		Else
			prnStatus.Text = "Not Ready"
		End If

		For Row As Integer = 0 To CInt(zNumRows.Value) - 1
			'  For every row add the Unit Translation Y
			g.TranslateTransform(CInt(zBorderLeft.Text), CInt(zBorderTop.Text))
			g.TranslateTransform(0, Row * UnitTransY)
			For Col As Integer = 0 To CInt(zNumCols.Value) - 1

				With mfPrintProgress
					' Slides are counted only while the progress window is showing. Any state
					' other than Printing stops the page, and Exit For leaves only the column
					' loop, so the row loop is left at the check below.
					If .Visible Then
						If .PrintState = PageProgress.Type_PrintState.Printing Then
							.SlideNum += 1
						Else
							PageProgressWasClosed = True
							Exit For
						End If
					End If
					.Refresh()
				End With

				' Column moves add up, so column n lies n steps to the right of column 0.
				If Col <> 0 Then g.TranslateTransform(UnitTransX, 0)
				Page_DrawCard(g)
				Page_DrawLabels(g, True)

				'  Stop printing if user request it
				'  Allow one more copy per page to be added
				If (GroupSlideEx.CopyCount) < (DataCopy.Value) Then GroupSlideEx.CopyCount += 1

			Next Col
			If PageProgressWasClosed Then Exit For
			' Restores the page transform for the next row, so the page labels are placed in page
			' coordinates.
			g.Transform = m.Clone
		Next Row
		' False selects the page labels, whose bounds are measured from the page origin and not
		' from a card.
		Page_DrawLabels(g, False)

		Return GroupSlideEx

	End Function
	''' <summary>
	''' Draws one card at the current origin, in hundredths of an inch.
	''' </summary>
	Private Sub Page_DrawCard(ByRef g As Graphics, Optional ByVal flgHideImage As Boolean = False)
		If mPrintType = Type_PrintType.GetProps Then Exit Sub

		Dim CardOutline, flgCardEnabled As Boolean
		CardOutline = crdEnableViewChk.Checked
		' An unchecked card view, or a PreviewText pass, skips the whole card.
		flgCardEnabled = CardOutline And (Not (mPrintType = Type_PrintType.PreviewText))

		If flgCardEnabled Then
			Dim pencrdBorder As Pen
			Dim rect As Rectangle
			pencrdBorder = New Pen(crdBorderColor.BackColor, crdBorderWidth.Value)
			rect = New Rectangle(0, 0, CInt(zCardWidth.Text), CInt(zCardHeight.Text))
			' The clip makes Clear fill only the card rectangle with its background colour.
			g.SetClip(rect)
			g.Clear(crdBkgColor.BackColor)

			If Not flgHideImage Then
				Select Case mPrintType
					Case Type_PrintType.PreviewImage
					Case Type_PrintType.PreviewText
				End Select
				' Moves to the view origin. The move back below returns to the card origin, which
				' the next column's move is added to.
				g.TranslateTransform(CInt(zViewLeft.Text), CInt(zViewTop.Text))
				If imgFrameVisible.Checked Then
					' The left and right views of the pair, the septum apart.
					For v As Integer = 0 To 1
						' With the defaults, the left frame starts at 0 and the right one at 300 +
						' 50 = 350.
						g.DrawRectangle(New Pen(imgFrameColor.BackColor, imgFrameWidth.Value), v * (CInt(zViewWidth.Text) + CInt(zViewSeptum.Text)), 0, CInt(zViewWidth.Text), CInt(zViewHeight.Text))
					Next
				End If
				g.TranslateTransform(-CInt(zViewLeft.Text), -CInt(zViewTop.Text))
			End If

			' The clip is reset first, so a pen centred on the card edge is not cut to its inner half.
			g.ResetClip()
			If crdBorderVisible.Checked Then
				' Drawn after the background so it stays on top.
				g.DrawRectangle(pencrdBorder, 0, 0, CInt(zCardWidth.Text), CInt(zCardHeight.Text))
			End If
		End If

		' Leaves no clip for the next cell or for the labels.
		g.ResetClip()
	End Sub
	''' <summary>
	''' Called once per card with True and once per page with False, so each label is drawn with the
	''' transform of its own kind.
	''' </summary>
	Private Sub Page_DrawLabels(ByRef g As Graphics, ByVal flgCardLabels As Boolean)
		Dim penRed As New Pen(Color.Red)
		penRed.DashStyle = Drawing2D.DashStyle.Dash

		' Page labels are numbered 1 and 2 and card labels 3 to 6, as the edit modes are.
		For Each Label As Type_LabelEx In mudtProps.Labels
			With Label.lblLocalCopy
				' LabelNum above 2 marks a card label, and comparing that with flgCardLabels picks
				' one kind. The label also needs an enabled checkbox, which only a set label has,
				' and an enabled local copy, which follows that checkbox.
				If (Label.LabelNum > Type_EditTextMode.PageText2) = flgCardLabels And Label.uiFormEnable.Enabled And .Enabled Then
					Dim rect As New Rectangle(.Location, .Size)
					g.FillRectangle(New SolidBrush(.BackColor), rect)
					' The font is sized in page units, so it scales with the layout.
					Dim fnt As New Font(.Font.FontFamily, .Font.SizeInPoints * 100 / 72, .Font.Style, GraphicsUnit.World)
					g.DrawString(Page_DrawLabels_TextPrep(.Text), fnt, New SolidBrush(.ForeColor), rect, StringFormat_Get(.TextAlign))
					' The text areas are outlined on the preview only.
					If mPrintType = Type_PrintType.PreviewImage Then g.DrawRectangle(penRed, rect)
				End If
			End With
		Next
	End Sub

	Private Function Page_DrawLabels_TextPrep(ByVal str As String) As String
		' Returns the text unchanged. It is the one step label text passes through before drawing.
		Return str
	End Function
	''' <summary>
	''' Maps the top, middle or bottom row to LineAlignment and the left, centre or right column to
	''' Alignment, with Near as top or left and Far as bottom or right. Any other value leaves both
	''' at the StringFormat defaults.
	''' </summary>
	Public Function StringFormat_Get(ByVal Align As ContentAlignment) As StringFormat
		Dim fmt As StringFormat

		fmt = New StringFormat

		Select Case Align
			Case ContentAlignment.TopLeft
				fmt.LineAlignment = StringAlignment.Near
				fmt.Alignment = StringAlignment.Near
			Case ContentAlignment.TopCenter
				fmt.LineAlignment = StringAlignment.Near
				fmt.Alignment = StringAlignment.Center
			Case ContentAlignment.TopRight
				fmt.LineAlignment = StringAlignment.Near
				fmt.Alignment = StringAlignment.Far
			Case ContentAlignment.MiddleLeft
				fmt.LineAlignment = StringAlignment.Center
				fmt.Alignment = StringAlignment.Near
			Case ContentAlignment.MiddleCenter
				fmt.LineAlignment = StringAlignment.Center
				fmt.Alignment = StringAlignment.Center
			Case ContentAlignment.MiddleRight
				fmt.LineAlignment = StringAlignment.Center
				fmt.Alignment = StringAlignment.Far
			Case ContentAlignment.BottomLeft
				fmt.LineAlignment = StringAlignment.Far
				fmt.Alignment = StringAlignment.Near
			Case ContentAlignment.BottomCenter
				fmt.LineAlignment = StringAlignment.Far
				fmt.Alignment = StringAlignment.Center
			Case ContentAlignment.BottomRight
				fmt.LineAlignment = StringAlignment.Far
				fmt.Alignment = StringAlignment.Far
		End Select

		Return fmt
	End Function

	Private Sub Page_DrawTest(ByRef g As Graphics)
		'  TEST CODE: Draw Bitmap using DPI of Screen graphics

		Dim inchSize As Size = New Size(2, 1)
		' The bitmap is 2 x 1 inch at the Graphics DPI. For example, 96 dpi gives 192 x 96 pixels.
		Dim pixelImgSize As Size = New Size(inchSize.Width * CInt(g.DpiX), inchSize.Height * CInt(g.DpiY))
		Dim pixelimg As Bitmap = New Bitmap(pixelImgSize.Width, pixelImgSize.Height, g)
		Dim x, y As Integer

		For x = 0 To pixelImgSize.Width - 1
			For y = 0 To pixelImgSize.Height - 1
				If x < 10 Then
					pixelimg.SetPixel(x, y, Color.Red)
				ElseIf y < 10 Then
					pixelimg.SetPixel(x, y, Color.Red)
				ElseIf x > pixelImgSize.Width - 10 Then
					pixelimg.SetPixel(x, y, Color.Red)
				ElseIf y > pixelImgSize.Height - 10 Then
					pixelimg.SetPixel(x, y, Color.Red)
				End If
			Next y
		Next x

		' The bitmap is drawn at its own pixel size at (100, 200) in the current units.
		g.DrawImageUnscaled(pixelimg, 100, 200)

		' -- write to status bar DPI of graphics and printer driver

		Dim fnt As New Font("Times New Roman", 12)
		Dim brush As New SolidBrush(Color.Blue)
		Dim printstr As String

		printstr = "GraphicsObject  DpiX = " & g.DpiX.ToString & "   DpiY = " & g.DpiY.ToString
		g.DrawString(printstr, fnt, brush, 100, 350)

		printstr = "mPrintDoc " & mPrintDoc.DefaultPageSettings.PrinterResolution.ToString
		g.DrawString(printstr, fnt, brush, 50, 400)

	End Sub

#End Region

#End Region

	Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
	End Sub

	Private Sub btnPrintCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintCurrent.Click
		Print(Type_PrintType.PrintNormal)
	End Sub

#Region "Preview"

	''' <summary>
	''' Works out the page count, shows it, stores it in the Tag for BeginPrint and fits the page
	''' spinner's range to it.
	''' </summary>
	Private Sub Preview_PrepPageCount()
		Dim SlidesPerPage As Integer = CInt(zNumRows.Value * zNumCols.Value)
		If SlidesPerPage = 0 Then
			' The Tag and the spinner range keep their earlier values.
			PreviewPageTotal.Text = "Layout of rows or columns is zero"
			Exit Sub
		End If

		' Every slide is printed DataCopy times; a partly filled page counts as a whole page.
		Dim PageCount As Integer = CInt(Ceiling(mudtProps.NumSlides * DataCopy.Value / SlidesPerPage))
		If PageCount = 1 Then
			PreviewPageTotal.Text = "1 page"
		Else
			PreviewPageTotal.Text = PageCount.ToString & " pages"
		End If
		PreviewPageTotal.Tag = PageCount

		' Min(PageCount, 1) lets the spinner go down to 0 when there are no pages. A value past
		' the new count is pulled back before Maximum is lowered.
		PreviewPageNum.Minimum = Min(PageCount, 1)
		If PreviewPageNum.Value > PageCount Then PreviewPageNum.Value = PreviewPageNum.Minimum
		PreviewPageNum.Maximum = PageCount
	End Sub

	Private Sub PreviewRefresh(Optional ByVal flgUpdateView As Boolean = True)
		If mflgInit = False Then Exit Sub

		Cursor.Current = Cursors.WaitCursor
		' Each refresh draws into a new bitmap sized to the Preview panel.
		mPreviewViewBuffer = New Bitmap(Preview.Width, Preview.Height)
		Dim g As Graphics = Graphics.FromImage(mPreviewViewBuffer)
		g.Clear(Color.White)
		' mPrintType stays PreviewImage after this, and Print sets its own type before printing.
		mPrintType = Type_PrintType.PreviewImage
		' The returned copy count is not kept, so every refresh starts from the same count.
		Page_Draw(g, mudtProps.Preview_FirstGroupSlideEx)
		g.Dispose()
		mPreviewBuffer = mPreviewViewBuffer
		Preview.Invalidate()
		Cursor.Current = Cursors.Default
	End Sub

	Private Sub Preview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Preview.Paint
		If mflgInit = False Then Exit Sub
		' Drawn at pixel size, because Page_Prep has already scaled the page to the panel.
		e.Graphics.DrawImageUnscaled(mPreviewBuffer, 0, 0)
	End Sub

	Private Sub Preview_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewShow.CheckedChanged, PreviewPageNum.ValueChanged
		PreviewRefresh(True)
	End Sub

	Private Sub PreviewPrintBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewPrintBtn.Click
		Print(Type_PrintType.PrintPreview)
	End Sub

#End Region

#Region "Layout"

	' Letters are refused as typed; backspace passes.
	Private Function zValidateAsDigit(ByRef e As System.Windows.Forms.KeyPressEventArgs) As Boolean
		' Convert.ToChar(8) is backspace. Setting Handled drops any other non-digit key. Pasted
		' text does not pass through KeyPress and is checked on Validating.
		If e.KeyChar = Convert.ToChar(8) Or Char.IsDigit(e.KeyChar) Then Return True
		e.Handled = True
		Return False
	End Function

	' A box that does not hold a whole number keeps the focus and shows the error.
	Private Function zValidateTextBox(ByVal tb As TextBox, ByVal e As System.ComponentModel.CancelEventArgs) As Boolean
		' TryParse fails on an empty box and on numbers too large for an Integer.
		e.Cancel = Not Integer.TryParse(tb.Text, 0)
		' An empty message clears the error mark.
		If e.Cancel Then ErrorProvider.SetError(tb, "Enter a whole number") Else ErrorProvider.SetError(tb, "")
		Return Not e.Cancel
	End Function

	Private Sub zText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
		zBorderLeft.KeyPress, zBorderTop.KeyPress, zBorderWidth.KeyPress, zBorderHeight.KeyPress, _
		zCardLeft.KeyPress, zCardTop.KeyPress, zCardWidth.KeyPress, zCardHeight.KeyPress, _
		zViewLeft.KeyPress, zViewTop.KeyPress, zViewWidth.KeyPress, zViewHeight.KeyPress, zViewSeptum.KeyPress, _
		prnRangeFrom.KeyPress, prnRangeTo.KeyPress
		' The range boxes share the digit filter but have their own Validating handler.
		zValidateAsDigit(e)
	End Sub

	Private Sub zText_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
		zBorderLeft.Validating, zBorderTop.Validating, zBorderWidth.Validating, zBorderHeight.Validating, _
		zCardLeft.Validating, zCardTop.Validating, zCardWidth.Validating, zCardHeight.Validating, _
		zViewLeft.Validating, zViewTop.Validating, zViewWidth.Validating, zViewHeight.Validating, zViewSeptum.Validating
		zValidateTextBox(CType(sender, TextBox), e)
	End Sub

	Private Sub zText_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
		zBorderLeft.Validated, zBorderTop.Validated, zBorderWidth.Validated, zBorderHeight.Validated, _
		zCardLeft.Validated, zCardTop.Validated, zCardWidth.Validated, zCardHeight.Validated, _
		zViewLeft.Validated, zViewTop.Validated, zViewWidth.Validated, zViewHeight.Validated, zViewSeptum.Validated
		' Validated runs only when Validating was not cancelled, so the titles and the preview see
		' whole numbers.
		ChangedCardSize()
		ChangedViewSize()
		zLayoutChange(True)
	End Sub

	Private Sub Layout_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
		crdBorderVisible.CheckedChanged, crdBorderWidth.ValueChanged, crdEnableViewChk.CheckedChanged, _
		imgViewTypeCBO.SelectedIndexChanged, imgRotateCBO.SelectedIndexChanged, imgFlipCBO.SelectedIndexChanged, _
		imgFrameVisible.CheckedChanged, imgFrameWidth.ValueChanged
		zLayoutChange(True)
	End Sub

	' Rows, columns and the slide data change the number of pages.
	Private Sub PageCount_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
		zNumRows.ValueChanged, zNumCols.ValueChanged, DataCopy.ValueChanged, DataSelectedOnly.CheckedChanged, _
		DataStartingSlideCBO.SelectedIndexChanged, DataGroupingCBO.SelectedIndexChanged
		' The page count is redone first so the spinner's range is right before the preview draws.
		Preview_PrepPageCount()
		zLayoutChange(True)
	End Sub

	Private Sub SetColor(ByVal ctrl As Control)
		Dim ColorDialog As New Windows.Forms.ColorDialog
		ColorDialog.FullOpen = True
		ColorDialog.Color = ctrl.BackColor
		If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
			' Picking the same colour marks nothing dirty and draws nothing.
			If ctrl.BackColor.ToArgb() <> ColorDialog.Color.ToArgb() Then
				ctrl.BackColor = ColorDialog.Color
				zLayoutChange(True)
			End If
		End If
		ColorDialog.Dispose()
	End Sub

	Private Sub Color_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles crdBkgColor.Click, crdBorderColor.Click, imgFrameColor.Click
		SetColor(CType(sender, Control))
	End Sub

	Private Sub crdEditCardBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crdEditCardBtn.Click
		Me.TabControl.SelectedTab = PageTab
	End Sub

	Private Sub crdEditViewBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crdEditViewBtn.Click
		Me.TabControl.SelectedTab = ViewTab
	End Sub

	Private Sub zLayoutChange(ByVal flgDataNowDirty As Boolean)
		If flgDataNowDirty = True Then
			' Both marks are set before the refresh.
			mflgLayoutChanged = True
			DataIsDirty = True
		End If
		PreviewRefresh(True)
	End Sub

	Private Sub ChangedLabels(ByVal flgDataNowDirty As Boolean)
		If flgDataNowDirty = True Then DataIsDirty = True
		' A label change marks only the data dirty, not the layout.
		PreviewRefresh(False)
	End Sub

	Private Sub ChangedCardSize()
		' With the defaults, sText is "700x300".
		Dim sText As String = zCardWidth.Text & "x" & zCardHeight.Text
		Me.crdTitleCard.Text = "card size is " & sText
		Me.zViewLblCardSize.Text = "View lies within the card size " & sText
	End Sub

	Private Sub ChangedViewSize()
		Me.crdTitleView.Text = "view size is " & Me.zViewWidth.Text & "x" & Me.zViewHeight.Text
	End Sub

#End Region

#Region "Labels"

	''' <summary>
	''' Builds an unset label. Its Tag is "" so that the title ToString calls work, and its
	''' background is white.
	''' </summary>
	Private Function LabelEx_Prep(ByVal LabelNum As Integer, ByVal uiLabel As Label, ByVal uiEnable As CheckBox) As Type_LabelEx
		Dim udtLabelEx As Type_LabelEx
		udtLabelEx.LabelNum = LabelNum
		udtLabelEx.lblLocalCopy = New Label
		udtLabelEx.lblLocalCopy.Tag = ""
		udtLabelEx.lblLocalCopy.BackColor = Color.White
		udtLabelEx.uiFormLabel = uiLabel
		udtLabelEx.uiFormEnable = uiEnable
		Return udtLabelEx
	End Function

	' Stores the label and mirrors its title, colours and font on the form.
	Private Sub LabelEx_Set(ByVal i As Integer, ByVal lbl As Label)
		' The label from the editor or a style replaces the local copy, and its Tag must not be
		' Nothing.
		mudtProps.Labels(i).lblLocalCopy = lbl
		With mudtProps.Labels(i).uiFormLabel
			.Enabled = True
			.Text = lbl.Tag.ToString
			.ForeColor = lbl.ForeColor
			.BackColor = lbl.BackColor
			.Font = lbl.Font
		End With
		' Enabling the checkbox is what marks a label as set, since Page_DrawLabels and
		' DataIO_Labels both test uiFormEnable.Enabled.
		mudtProps.Labels(i).uiFormEnable.Enabled = True
		mudtProps.Labels(i).uiFormEnable.Checked = lbl.Enabled
		ChangedLabels(True)
	End Sub

	Private Sub EditTextBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
		PageEditText1Btn.Click, PageEditText2Btn.Click, crdEditText1Btn.Click, crdEditText2Btn.Click, crdEditText3Btn.Click, crdEditText4Btn.Click
		' The sender's place in the array plus one gives the mode. For example, crdEditText2Btn at
		' index 3 gives 4 (CardText2), which edits label index 3.
		mEditTextMode = CType(Array.IndexOf(New Object() {PageEditText1Btn, PageEditText2Btn, crdEditText1Btn, crdEditText2Btn, crdEditText3Btn, crdEditText4Btn}, sender) + 1, Type_EditTextMode)
		mfPrintText = New fPrintText(mudtProps.Labels(mEditTextMode - 1).lblLocalCopy)
		If mEditTextMode > Type_EditTextMode.PageText2 Then
			mfPrintText.txtTextArea = "Label lies within the current card size of " & zCardWidth.Text & "x" & zCardHeight.Text
		Else
			mfPrintText.txtTextArea = "Label lies within the current paper size of " & mudtPageProps.PageSize.Width & "x" & mudtPageProps.PageSize.Height
		End If
		' The dialog is modal. Its _Changed events apply edits while it is open, and the mode goes
		' back to None after it closes, so later events change nothing.
		mfPrintText.ShowDialog()
		mfPrintText.Dispose()
		mfPrintText = Nothing
		mEditTextMode = Type_EditTextMode.None
	End Sub

	' Called when the user clicks OK or Apply in the label editor.
	Private Sub mfPrintText__Changed() Handles mfPrintText._Changed
		If mEditTextMode <> Type_EditTextMode.None Then LabelEx_Set(mEditTextMode - 1, mfPrintText._Label)
	End Sub

	Private Sub EnableTextChk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
		PageEnableText1Chk.CheckedChanged, PageEnableText2Chk.CheckedChanged, _
		crdEnableText1Chk.CheckedChanged, crdEnableText2Chk.CheckedChanged, crdEnableText3Chk.CheckedChanged, crdEnableText4Chk.CheckedChanged
		For Each lx As Type_LabelEx In mudtProps.Labels
			' lx is a copy of the structure, but lblLocalCopy refers to the label itself, so the
			' change reaches the stored label.
			If lx.uiFormEnable Is sender Then lx.lblLocalCopy.Enabled = lx.uiFormEnable.Checked
		Next
		ChangedLabels(True)
	End Sub

#End Region

#Region "Printer"

	Private Sub prnNameCBO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles prnNameCBO.SelectedIndexChanged
		With mPrintDoc.PrinterSettings
			.PrinterName = prnNameCBO.Text
			' IsValid tells whether the named printer is installed.
			If .IsValid Then prnStatus.Text = "Ready" Else prnStatus.Text = "Not Ready"
			' The printer's own settings are offered only for a printer that is there.
			prnPageSetup.Enabled = .IsValid : prnCopies.Enabled = .IsValid : Label8.Enabled = .IsValid
			prnCollate.Enabled = .IsValid : prnToFile.Enabled = .IsValid
			If .IsValid Then
				' The options take the chosen printer's own settings.
				prnCopies.Value = .Copies
				prnCollate.Checked = .Collate
				prnToFile.Checked = .PrintToFile
			End If
		End With
	End Sub

	Private Sub prnProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles prnProperties.Click
		If mPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
			' The handler is called directly because choosing the same printer again would not
			' change the index.
			prnNameCBO.SelectedItem = mPrintDoc.PrinterSettings.PrinterName
			prnNameCBO_SelectedIndexChanged(sender, e)
		End If
	End Sub

	Private Sub prnPageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles prnPageSetup.Click
		Dim dlg As New PageSetupDialog
		' The dialog edits mPrintDoc's page settings in place.
		dlg.Document = mPrintDoc
		dlg.ShowDialog()
		dlg.Dispose()
	End Sub

	Private Sub prnCopies_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles prnCopies.ValueChanged
		If mflgInit = False Then Exit Sub ' the designer sets the value before Init
		' PrinterSettings.Copies is a Short.
		mPrintDoc.PrinterSettings.Copies = CShort(prnCopies.Value)
	End Sub

	Private Sub prnCollate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles prnCollate.CheckedChanged
		mPrintDoc.PrinterSettings.Collate = prnCollate.Checked
	End Sub

	Private Sub prnToFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles prnToFile.CheckedChanged
		mPrintDoc.PrinterSettings.PrintToFile = prnToFile.Checked
	End Sub

	Private Sub prnRangeAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles prnRangeAll.CheckedChanged
		prnRangeFrom.Enabled = Not prnRangeAll.Checked
		prnRangeTo.Enabled = Not prnRangeAll.Checked
		If prnRangeAll.Checked Then mPrintDoc.PrinterSettings.PrintRange = PrintRange.AllPages Else mPrintDoc.PrinterSettings.PrintRange = PrintRange.SomePages
	End Sub

	' A range whose From page lies above its To page is refused.
	Private Sub prnRange_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles prnRangeFrom.Validating, prnRangeTo.Validating
		' Both boxes must parse before they are compared, so an empty partner box raises no error.
		' For example, From 5 To 3 is refused.
		If zValidateTextBox(CType(sender, TextBox), e) AndAlso Integer.TryParse(prnRangeFrom.Text, 0) AndAlso Integer.TryParse(prnRangeTo.Text, 0) Then
			If CInt(prnRangeFrom.Text) > CInt(prnRangeTo.Text) Then
				e.Cancel = True
				ErrorProvider.SetError(CType(sender, TextBox), "From is above To")
			End If
		End If
	End Sub

	Private Sub prnRange_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles prnRangeFrom.Validated, prnRangeTo.Validated
		' Copies the range into the printer settings, which the print dialog uses.
		mPrintDoc.PrinterSettings.FromPage = CInt(prnRangeFrom.Text)
		mPrintDoc.PrinterSettings.ToPage = CInt(prnRangeTo.Text)
	End Sub

#End Region

#Region "Print styles"

	''' <summary>
	''' The print styles are kept in the program's settings file, node printStyles: the key styles
	''' lists their names, and each value of a style is kept under its name and the control's name.
	''' </summary>
	Friend Shared ConfigFile As String = "SlideShow3DP.config"
	Private Const cStyleNode As String = "printStyles"

	''' <summary>
	''' While unsaved, the title turns BlueViolet.
	''' </summary>
	Private Property DataIsDirty() As Boolean
		Get
			Return mflgDataDirty
		End Get
		Set(ByVal Value As Boolean)
			mflgDataDirty = Value
			If mflgDataDirty Then TabTitle.ForeColor = Color.BlueViolet Else TabTitle.ForeColor = Color.Black
		End Set
	End Property

	''' <summary>
	''' The name is also the prefix of every key the style saves.
	''' </summary>
	Public Property DataName() As String
		Get
			Return mudtProps.Name
		End Get
		Set(ByVal value As String)
			TabTitle.Text = value
			mudtProps.Name = value
		End Set
	End Property

	Private Sub DataInitCBO()
		DataSelectorCBO.Items.Clear()
		' State.xml_Load is given the file and DataList_Load as the callback that reads the
		' document.
		State.xml_Load(ConfigFile, AddressOf DataList_Load)
	End Sub

	Private Sub DataList_Load(ByVal xDoc As XmlDocument)
		Dim s As String = State.xml_GetProp(xDoc, cStyleNode, "styles", "")
		' The names are kept joined by "|", and an empty value adds none.
		If s <> "" Then DataSelectorCBO.Items.AddRange(s.Split("|"c))
	End Sub

	Private Sub DataList_Save(ByVal xDoc As XmlDocument)
		Dim names As New List(Of String)
		For Each itm As Object In DataSelectorCBO.Items
			names.Add(itm.ToString)
		Next
		State.xml_SetProp(xDoc, cStyleNode, "styles", String.Join("|", names.ToArray))
	End Sub

	Private Sub DataSave(ByVal xDoc As XmlDocument)
		DataList_Save(xDoc)
		' The style list is written first, then the controls, then the labels.
		DataIO(xDoc, TabControl, True)
		DataIO_Labels(xDoc, True)
	End Sub

	Private Sub DataLoad(ByVal xDoc As XmlDocument)
		DataIO(xDoc, TabControl, False)
		DataIO_Labels(xDoc, False)
	End Sub

	' Saves or loads the value of every box, check, list and colour button of the tabs.
	Private Sub DataIO(ByVal xDoc As XmlDocument, ByVal parent As Control, ByVal flgSave As Boolean)
		For Each c As Control In parent.Controls
			' For example, the style "Card" saves zCardWidth under "Card.zCardWidth". DataName
			' must be set before a load, because the keys depend on it.
			Dim key As String = mudtProps.Name & "." & c.Name
			Dim s As String = Nothing
			' When s comes back Nothing, the control keeps its current value.
			If Not flgSave Then s = State.xml_GetProp(xDoc, cStyleNode, key)
			If TypeOf c Is TextBox Then
				If flgSave Then s = c.Text Else If s IsNot Nothing Then c.Text = s
			ElseIf TypeOf c Is NumericUpDown Then
				If flgSave Then s = CType(c, NumericUpDown).Value.ToString Else If s IsNot Nothing Then CType(c, NumericUpDown).Value = CDec(s)
			ElseIf TypeOf c Is CheckBox Then
				If flgSave Then s = CType(c, CheckBox).Checked.ToString Else If s IsNot Nothing Then CType(c, CheckBox).Checked = CBool(s)
			ElseIf TypeOf c Is ComboBox Then
				' The style selector is skipped both ways: s stays Nothing, so it is neither saved
				' nor set by a load.
				If c Is DataSelectorCBO Then s = Nothing Else If flgSave Then s = CType(c, ComboBox).SelectedIndex.ToString Else If s IsNot Nothing Then CType(c, ComboBox).SelectedIndex = CInt(s)
			ElseIf TypeOf c Is Button And c.Name.EndsWith("Color") Then
				If flgSave Then s = c.BackColor.ToArgb.ToString Else If s IsNot Nothing Then c.BackColor = Color.FromArgb(CInt(s))
			Else
				' Tab pages and group boxes are searched for their own controls.
				DataIO(xDoc, c, flgSave)
			End If
			If flgSave And s IsNot Nothing Then State.xml_SetProp(xDoc, cStyleNode, key, s)
		Next
	End Sub

	Private Sub DataIO_Labels(ByVal xDoc As XmlDocument, ByVal flgSave As Boolean)
		' The keys run "Name.label1." to "Name.label6.".
		For i As Integer = 0 To mudtProps.Labels.Length - 1
			Dim key As String = mudtProps.Name & ".label" & (i + 1).ToString & "."
			Dim lbl As Label = mudtProps.Labels(i).lblLocalCopy
			If flgSave Then
				' "set" records whether the label is set. Nothing more is saved for a label that
				' is not.
				State.xml_SetProp(xDoc, cStyleNode, key & "set", mudtProps.Labels(i).uiFormEnable.Enabled)
				If Not mudtProps.Labels(i).uiFormEnable.Enabled Then Continue For
				State.xml_SetProp(xDoc, cStyleNode, key & "title", lbl.Tag.ToString)
				State.xml_SetProp(xDoc, cStyleNode, key & "text", lbl.Text)
				State.xml_SetProp(xDoc, cStyleNode, key & "bounds", lbl.Bounds)
				State.xml_SetProp(xDoc, cStyleNode, key & "fore", lbl.ForeColor)
				State.xml_SetProp(xDoc, cStyleNode, key & "back", lbl.BackColor)
				State.xml_SetProp(xDoc, cStyleNode, key & "align", CInt(lbl.TextAlign))
				State.xml_SetProp(xDoc, cStyleNode, key & "enabled", lbl.Enabled)
				State.xml_SetProp(xDoc, cStyleNode, key & "font", New FontConverter().ConvertToInvariantString(lbl.Font))
			ElseIf State.xml_GetProp(xDoc, cStyleNode, key & "set", "False") = "True" Then
				lbl = New Label
				Dim rect As Rectangle
				lbl.Tag = State.xml_GetProp(xDoc, cStyleNode, key & "title", "")
				lbl.Text = State.xml_GetProp(xDoc, cStyleNode, key & "text", "")
				State.xml_LoadProp(rect, lbl.Bounds, key & "bounds", cStyleNode, xDoc)
				lbl.Bounds = rect
				State.xml_LoadProp(lbl.ForeColor, Color.Black, key & "fore", cStyleNode, xDoc)
				State.xml_LoadProp(lbl.BackColor, Color.White, key & "back", cStyleNode, xDoc)
				lbl.TextAlign = CType(State.xml_GetProp(xDoc, cStyleNode, key & "align", CInt(lbl.TextAlign)), ContentAlignment)
				lbl.Font = CType(New FontConverter().ConvertFromInvariantString(State.xml_GetProp(xDoc, cStyleNode, key & "font", "")), Font)
				lbl.Enabled = State.xml_GetProp(xDoc, cStyleNode, key & "enabled", "True") = "True"
				' LabelEx_Set mirrors the label on the form and marks the data dirty. The selector
				' handler clears the mark after the load.
				LabelEx_Set(i, lbl)
			Else
				' A label the style does not set goes back to none.
				mudtProps.Labels(i) = LabelEx_Prep(i + 1, mudtProps.Labels(i).uiFormLabel, mudtProps.Labels(i).uiFormEnable)
				mudtProps.Labels(i).uiFormLabel.Text = "--- none ---"
				mudtProps.Labels(i).uiFormLabel.Enabled = False
				mudtProps.Labels(i).uiFormEnable.Checked = False
				mudtProps.Labels(i).uiFormEnable.Enabled = False
			End If
		Next
	End Sub

	Private Sub DataSelectorCBO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataSelectorCBO.SelectedIndexChanged
		' The index is -1 when a name is typed rather than picked.
		If DataSelectorCBO.SelectedIndex < 0 Then Exit Sub
		' The name is set first because DataIO builds its keys from it.
		DataName = DataSelectorCBO.SelectedItem.ToString
		State.xml_Load(ConfigFile, AddressOf DataLoad)
		ChangedCardSize()
		ChangedViewSize()
		Preview_PrepPageCount()
		PreviewRefresh()
		' Loading the controls raises handlers that mark the data dirty, so the style starts out
		' clean.
		DataIsDirty = False
	End Sub

	Private Sub DataSelectorCBO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataSelectorCBO.TextChanged
		' Typing a name renames the current layout, and the new name is only kept once the layout
		' is saved.
		DataName = Me.DataSelectorCBO.Text
		DataIsDirty = True
	End Sub

	' Saves the layout under the name in the selector, adding the name when it is new.
	Private Sub DataBTNSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBTNSave.Click
		If DataName = "" Then Exit Sub
		If Not DataSelectorCBO.Items.Contains(DataName) Then DataSelectorCBO.Items.Add(DataName)
		' The dirty mark is cleared only when the save reports success.
		If State.xml_Save(ConfigFile, AddressOf DataSave) Then DataIsDirty = False
	End Sub

	' Saves the layout as a new style; a name already taken gets a number.
	Private Sub DataBTNSaveAsNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBTNSaveAsNew.Click
		Dim sName As String = DataName
		Dim n As Integer = 2
		' For example, if "Card" and "Card 2" are both taken, the new name is "Card 3".
		Do While DataSelectorCBO.Items.Contains(sName)
			sName = DataName & " " & n.ToString
			n += 1
		Loop
		' Setting Text raises TextChanged, which makes DataName the new name before the save.
		DataSelectorCBO.Text = sName
		DataBTNSave_Click(sender, e)
	End Sub

	Private Sub DataBTNRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBTNRemove.Click
		Dim prompt As String = "Remove from database?"
		If MessageBox.Show(prompt, "Print Style Removal", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
			DataRemove(DataName)
		End If
	End Sub

	' Takes the style off the saved list, reloads the list and blanks the selector so the
	' removed style cannot be saved again by mistake.
	Private Sub DataRemove(ByVal sName As String)
		DataSelectorCBO.Items.Remove(sName)
		' DataList_Save writes only the styles key, so the removed style's value keys are left as
		' they are.
		State.xml_Save(ConfigFile, AddressOf DataList_Save)
		DataInitCBO()
		' Blank Text makes DataName empty through TextChanged, so DataBTNSave_Click exits without
		' saving.
		DataSelectorCBO.Text = ""
	End Sub

#End Region

End Class
