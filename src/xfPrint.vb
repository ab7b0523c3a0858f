Imports System.Math
Imports System.Windows.Forms
Imports System.Globalization.CultureInfo
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class xfPrint
	Inherits System.Windows.Forms.Form

	Public Enum Type_PrintType
		PrintNormal
		PrintPreview
		GetProps
		PreviewImage
		PreviewText
	End Enum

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
		Dim CopyCount As Integer
	End Structure

	Private Structure Type_LabelEx
		Dim LabelNum As Integer
		Dim lblLocalCopy As System.Windows.Forms.Label
		Dim uiFormLabel As System.Windows.Forms.Label
		Dim uiFormEnable As System.Windows.Forms.CheckBox
	End Structure

	Private Structure Type_PageProps
		Dim PageSize As Size
		Dim PageVisibleClip As RectangleF
	End Structure

#Region "Private Variables"
	Private WithEvents mPrintDoc As System.Drawing.Printing.PrintDocument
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
			mudtProps.NumSlides = Value
		End Set
	End Property

	''' <summary>
	''' Called by the constructor after InitializeComponent: creates the print document and its
	''' progress window.
	''' </summary>
	Private Sub Init()
		mPrintDoc = New PrintDocument
		mfPrintProgress = New PageProgress
	End Sub

#Region "Print Functions"

#Region "Page Scan"

	Private Sub mPrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
		' GetProps only measures the page, so the progress counters are left untouched.
		If e.Cancel Or (mPrintType = Type_PrintType.GetProps) Then Exit Sub
		With mfPrintProgress
			.PageNum = 1
			If mPrintType = Type_PrintType.PrintPreview Then
				'  Make preview print, print from the first slide
				.PagesTotal = 1
				Dim it As Integer
				Dim Copies As Integer
				Dim i As Integer
				it = CInt(zNumRows.Value * zNumCols.Value)
				Copies = CInt(DataCopy.Value)
				' After this loop i is one past the cell count. For example, 3 rows by 4 columns
				' gives 13.
				For i = 1 To it
					' have to scan it out to find the number of slides
					' without actually cycling through them
				Next i
				.SlidesTotal = i
			Else
				.PagesTotal = 1
				.SlidesTotal = mudtProps.NumSlides
			End If
			.SlideTitle = ""
			.SlideNum = 0
			.TopMost = True
		End With
	End Sub
	Private Sub mPrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
		'  This function is called by the print engine for each page
		mfPrintProgress.Show()
		mfPrintProgress.Refresh()

		' GetProps measures the printable area and then cancels, so nothing reaches the printer.
		If mPrintType = Type_PrintType.GetProps Then
			Page_Prep(e.Graphics)
			e.Cancel = True
		ElseIf mfPrintProgress.PrintState = PageProgress.Type_PrintState.Ending Then
			e.HasMorePages = False
		ElseIf mfPrintProgress.PrintState = PageProgress.Type_PrintState.Aborting Then
			e.Cancel = True
		Else
			' The copy count is carried across pages through mGroupSlideEx, so each page continues
			' from where the last one stopped.
			mGroupSlideEx = Page_Draw(e.Graphics, mGroupSlideEx)
			If mPrintType = Type_PrintType.PrintNormal Then
				' See if all pages have been selected
				If prnRangeAll.Checked Then
					e.HasMorePages = True
					With mfPrintProgress
						.PageNum += 1
					End With
				ElseIf mfPrintProgress.PageNum < CInt(prnRangeTo.Text) Then
					e.HasMorePages = True
					With mfPrintProgress
						.PageNum += 1
					End With
				Else
					e.HasMorePages = False
				End If
			Else
				e.HasMorePages = False
			End If
		End If
	End Sub
	Private Sub mPrintDoc_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
		mfPrintProgress.Hide()
	End Sub
	Private Sub mPrintDoc_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

	End Sub

#Region "New Page"

	Private Sub Page_Prep(ByRef g As Graphics)
		Dim rectClip As RectangleF

		Const DotsPerInch As Double = 0.01
		' One page unit is 1/100 inch, so every z* text box is read as hundredths of an inch.
		g.PageUnit = GraphicsUnit.Inch
		g.PageScale = DotsPerInch

		Select Case mPrintType
			Case Type_PrintType.GetProps
				With mudtPageProps
					.PageVisibleClip.Size = g.VisibleClipBounds.Size
					' This assumes equal margins on both sides. A page 850 wide with 800 visible
					' gives X = 25.
					.PageVisibleClip.X = (.PageSize.Width - g.VisibleClipBounds.Width) / 2.0!
					.PageVisibleClip.Y = (.PageSize.Height - g.VisibleClipBounds.Height) / 2.0!
				End With
			Case Type_PrintType.PreviewImage, Type_PrintType.PreviewText
				g.PixelOffsetMode = PixelOffsetMode.HighSpeed
				g.SmoothingMode = SmoothingMode.HighSpeed
				g.InterpolationMode = InterpolationMode.Low

				Dim Scaling As Single
				rectClip = g.VisibleClipBounds
				' The same factor is used on both axes to keep the aspect ratio, with the page
				' height fitted to the clip. A clip 550 high and a page 1100 high give 0.5.
				Scaling = CSng(rectClip.Height / mudtPageProps.PageSize.Height)
				g.ScaleTransform(Scaling, Scaling)
			Case Else
				g.InterpolationMode = InterpolationMode.HighQualityBicubic
		End Select

		Dim sz As Size
		sz = New Size
		With sz
			' Converts to device pixels. At 300 dpi, a width of 250 gives 300 * 250 * 0.01 = 750.
			.Width = CInt(g.DpiX * CInt(zViewWidth.Text) * DotsPerInch)
			.Height = CInt(g.DpiY * CInt(zViewHeight.Text) * DotsPerInch)
		End With

	End Sub

	Private Structure PrintProps
		Dim Name As String
		Dim NumSlides As Integer
		Dim Preview_FirstGroupSlideEx As Type_GroupSlideExProps
		Dim Labels() As Type_LabelEx

	End Structure

#End Region

	Private Function Page_Draw(ByRef g As Graphics, ByVal GroupSlideEx As Type_GroupSlideExProps) As Type_GroupSlideExProps
		Dim m As Matrix
		Dim PageProgressWasClosed As Boolean
		Dim UnitTransX As Integer
		Dim UnitTransY As Integer
		' Column pitch is the card width plus the gap. A card 300 wide with a 25 gap gives 325 per
		' column.
		UnitTransX = CInt(zCardWidth.Text) + CInt(zCardLeft.Text)
		UnitTransY = CInt(zCardHeight.Text) + CInt(zCardTop.Text)

		Dim flgShowProgressMessage As Boolean
		If mPrintType = Type_PrintType.PrintNormal Then
			flgShowProgressMessage = False
		Else
			flgShowProgressMessage = Not PreviewShow.Checked
		End If

		Page_Prep(g)
		' Holds the transform after Page_Prep, so each row can start again from the page origin
		' and scale.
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
					' Only checked while the progress window is showing. Any state other than
					' Printing ends the column loop, and the row loop stops after it, leaving the
					' remaining cells undrawn.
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

				' Translations build up within a row, so column n sits at n * UnitTransX.
				If Col <> 0 Then g.TranslateTransform(UnitTransX, 0)

				'  Stop printing if user request it
				'  Allow one more copy per page to be added
				If (GroupSlideEx.CopyCount) < (DataCopy.Value) Then GroupSlideEx.CopyCount += 1

			Next Col
			If PageProgressWasClosed Then Exit For
			g.Transform = m.Clone
		Next Row

		Return GroupSlideEx

	End Function
	Private Sub Page_DrawCard(ByRef g As Graphics, Optional ByVal flgHideImage As Boolean = False)
		If mPrintType = Type_PrintType.GetProps Then Exit Sub

		Dim CardOutline, flgCardEnabled As Boolean
		CardOutline = crdEnableViewChk.Checked
		' Cards are drawn only with the outline box checked, and never in text preview.
		flgCardEnabled = CardOutline And (Not (mPrintType = Type_PrintType.PreviewText))

		If flgCardEnabled Then
			Dim pencrdBorder As Pen
			Dim rect As Rectangle
			pencrdBorder = New Pen(crdBorderColor.BackColor, crdBorderWidth.Value)
			rect = New Rectangle(0, 0, CInt(zCardWidth.Text), CInt(zCardHeight.Text))
			' The clip limits Clear to the card's area.
			g.SetClip(rect)
			g.Clear(crdBkgColor.BackColor)

			If Not flgHideImage Then
				Select Case mPrintType
					Case Type_PrintType.PreviewImage
					Case Type_PrintType.PreviewText
				End Select
				g.TranslateTransform(CInt(zViewLeft.Text), CInt(zViewTop.Text))
				g.TranslateTransform(-CInt(zViewLeft.Text), -CInt(zViewTop.Text))
			End If

			If crdBorderVisible.Checked Then
				' Drawn after the background so it stays on top. The pen is centred on the edge,
				' so half its width lies outside the clip and is cut off.
				g.DrawRectangle(pencrdBorder, 0, 0, CInt(zCardWidth.Text), CInt(zCardHeight.Text))
			End If
		End If

		' Runs on every path so one card's clip never carries over to the next drawing.
		g.ResetClip()
	End Sub
	Private Sub Page_DrawLabels(ByRef g As Graphics)
		Dim penRed As New Pen(Color.Red)
		penRed.DashStyle = Drawing2D.DashStyle.Dash

		For Each Label As Type_LabelEx In mudtProps.Labels
			With Label.lblLocalCopy

			End With
		Next
	End Sub

	Private Function Page_DrawLabels_TextPrep(ByVal str As String) As String
		Return str
	End Function
	''' <summary>
	''' Vertical position maps to LineAlignment and horizontal position to Alignment. Values not
	''' listed keep Near/Near. The caller owns the returned StringFormat and should dispose it.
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

		Dim size2500k As Size = New Size(2, 1)
		' The bitmap is 2 by 1 inches at the graphics DPI, so 300 dpi gives 600 by 300 pixels.
		Dim size300k As Size = New Size(size2500k.Width * CInt(g.DpiX), size2500k.Height * CInt(g.DpiY))
		Dim image300k As Bitmap = New Bitmap(size300k.Width, size300k.Height, g)
		Dim x, y As Integer

		For x = 0 To size300k.Width - 1
			For y = 0 To size300k.Height - 1
				' The left and top bands are 10 pixels wide, and the right and bottom bands are 9.
				If x < 10 Then
					image300k.SetPixel(x, y, Color.Red)
				ElseIf y < 10 Then
					image300k.SetPixel(x, y, Color.Red)
				ElseIf x > size300k.Width - 10 Then
					image300k.SetPixel(x, y, Color.Red)
				ElseIf y > size300k.Height - 10 Then
					image300k.SetPixel(x, y, Color.Red)
				End If
			Next y
		Next x

		g.DrawImageUnscaled(image300k, 100, 200)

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

End Class
