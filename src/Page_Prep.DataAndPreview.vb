Option Explicit On
Option Strict On
#Region "Imports"
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

#End Region
Partial Public Class Page_Prep
    Inherits System.Windows.Forms.Form

#Region "Structures"
    Friend Structure Type_GroupSlideExProps
        Dim CopyCount As Integer
    End Structure
    ''' <summary>
    ''' This marks whether a label belongs to the generic set, the page or the card.
    ''' </summary>
    Public Enum Type_Label
        Generic
        prnPage
        prnCard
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
    Private Structure Type_LabelEx
        'Preview
        Dim TypeOfLabel As Type_Label
        Dim LabelNum As Integer
        Dim lblLocalCopy As Label
        'UI
        Dim uiFormLabel As Label
        Dim uiFormEnable As CheckBox
    End Structure
    Private Structure Type_RenderProps
        Dim flgShowImages As Boolean
        Dim flgShowText As Boolean
        Dim flgShowBkgColor As Boolean
        Dim flgShowTextAreas As Boolean
        Dim flgPreviewFrontBuffer As Boolean
        Dim flgLowResPreview As Boolean
    End Structure
    Private Structure PageProps
        Dim Name As String
        Dim NumSlides As Integer
        Dim Preview_FirstGroupSlideEx As Type_GroupSlideExProps
        Dim Labels() As Type_LabelEx
    End Structure
#End Region

#Region "Class Level Variables"

#End Region

#Region "Controls"

#End Region

#Region "Events"


    '  10:15:15 PM 1/14/2009
    Public Delegate Sub a_RenderingEventHandler(ByVal SlideTitle As String, ByVal SlideNum As Integer)
    Public Delegate Sub a_RenderingFinishedEventHandler()

#End Region

#Region "Friend Properties"

    '======================================
    '  PRINT CARD PROPERTIES
    '======================================
    '--------------------------------------------------------------------------------
    '  DataGetNextGroupSlide
    '  8:15:29 PM 1/3/2009
    '    This routine gets the next slide that needs to be printed from a GroupSlide structure

    Private Function DataGetNextGroupSlide(ByRef GroupSlideEx As Type_GroupSlideExProps) As Type_GroupSlideExProps
        Dim udtNext As Type_GroupSlideExProps = GroupSlideEx
        ' Each slide is printed DataCopy times in a row; after its last copy the next slide starts
        ' again at copy 1, the same step Get_1stGroupSlideOnPage counts.
        If udtNext.CopyCount < DataCopy.Value Then
            udtNext.CopyCount += 1
        Else
            udtNext.CopyCount = 1
        End If
        Return udtNext
    End Function

#End Region

#Region "Methods - Data I/O"
    '--------------------------------------------------------------------------------
    '  DataLoad
    '  11:43:41 AM 1/17/2009
    '    This routine loads the controls from a data record

    Public Sub DataLoad(ByVal ID As Integer)

        For Each itm As String In DataSelectorCBO.Items
            If DataSelectorCBO.Items.IndexOf(itm) = ID Then
                DataName = itm
                ' Setting the controls redraws nothing until the whole style is in place.
                mflgInit = False
                State.xml_Load(mCONFIGFILE, AddressOf DataLoad)
                mflgInit = True
                Preview_PrepPageCount()
                PreviewRefresh(True)
                DataIsDirty = False
            End If

        Next

    End Sub

    '   Print styles are kept in the program's settings file as the print dialog keeps its own:
    '   node pageLayoutStyles, the key styles lists their names, and each value of a style is kept
    '   under its name and the control's name.
    Private Const mCONFIGFILE As String = "SlideShow3DP.config"
    Private Const mSTYLENODE As String = "pageLayoutStyles"

    '   The controls whose values make up a print style
    Private Function DataControls() As Control()
        Return New Control() {DataDescription, DataCopy, zPageWidth, zPageHeight, zPageBkgColor, _
          zPageViewLeft, zPageViewTop, zPageViewWidth, zPageViewHeight, zNumCols, zNumRows, _
          zCardWidth, zCardHeight, zCardLeft, zCardTop, crdBorderVisible, crdBorderColor, crdBorderWidth, _
          crdBkgColor, crdEnableViewChk, zViewLeft, zViewTop, zViewWidth, zViewHeight, zViewSeptum, _
          imgViewTypeCBO, imgRotateCBO, imgFlipCBO, imgFrameVisible, imgFrameColor, imgFrameWidth}
    End Function

    Private Sub DataList(ByVal xDoc As Xml.XmlDocument)
        DataSelectorCBO.Items.Clear()
        Dim s As String = State.xml_GetProp(xDoc, mSTYLENODE, "styles", "")
        If s <> "" Then DataSelectorCBO.Items.AddRange(s.Split("|"c))
    End Sub

    Private Sub DataListSave(ByVal xDoc As Xml.XmlDocument)
        Dim names As New List(Of String)
        For Each itm As Object In DataSelectorCBO.Items
            names.Add(itm.ToString)
        Next
        State.xml_SetProp(xDoc, mSTYLENODE, "styles", String.Join("|", names.ToArray))
    End Sub

    Private Sub DataLoad(ByVal xDoc As Xml.XmlDocument)
        For Each ctrl As Control In DataControls()
            Dim sValue As String = State.xml_GetProp(xDoc, mSTYLENODE, DataName & "." & ctrl.Name)
            If sValue Is Nothing Then
            ElseIf TypeOf ctrl Is NumericUpDown Then
                CType(ctrl, NumericUpDown).Value = CDec(sValue)
            ElseIf TypeOf ctrl Is CheckBox Then
                CType(ctrl, CheckBox).Checked = CBool(sValue)
            ElseIf TypeOf ctrl Is ComboBox Then
                ' A list saved with nothing chosen keeps its current choice.
                If CInt(sValue) >= 0 Then CType(ctrl, ComboBox).SelectedIndex = CInt(sValue)
            ElseIf TypeOf ctrl Is Button Then
                ctrl.BackColor = Color.FromArgb(CInt(sValue))
            Else
                ctrl.Text = sValue
            End If
        Next
    End Sub

    Private Sub DataSave(ByVal xDoc As Xml.XmlDocument)
        DataListSave(xDoc)
        For Each ctrl As Control In DataControls()
            Dim key As String = DataName & "." & ctrl.Name
            If TypeOf ctrl Is NumericUpDown Then
                State.xml_SetProp(xDoc, mSTYLENODE, key, CType(ctrl, NumericUpDown).Value.ToString)
            ElseIf TypeOf ctrl Is CheckBox Then
                State.xml_SetProp(xDoc, mSTYLENODE, key, CType(ctrl, CheckBox).Checked.ToString)
            ElseIf TypeOf ctrl Is ComboBox Then
                State.xml_SetProp(xDoc, mSTYLENODE, key, CType(ctrl, ComboBox).SelectedIndex.ToString)
            ElseIf TypeOf ctrl Is Button Then
                State.xml_SetProp(xDoc, mSTYLENODE, key, ctrl.BackColor.ToArgb.ToString)
            Else
                State.xml_SetProp(xDoc, mSTYLENODE, key, ctrl.Text)
            End If
        Next
    End Sub
    '--------------------------------------------------------------------------------
    '  DataValidate
    '  9:17:10 PM 1/31/2009
    '    This routine checks that the data on the form is valid.
    Private Function DataValidate() As Boolean

        'Page
        ' The minimum view size is 10 hundredths, or 0.1 inch. The check only raises small values
        ' and never lowers large ones. Non-numeric text throws before any check, and decimal text
        ' such as "12.5" is rounded by the conversion.
        If CType(zViewWidth.Text, Integer) < 10 Then
            zViewWidth.Text = "10"
        End If
        If CType(zViewHeight.Text, Integer) < 10 Then
            zViewHeight.Text = "10"
        End If

        ' The result is always True, so callers cannot rely on it to reject input.
        Return True
    End Function


#End Region

#Region "Methods - Data Form Mgmt"

    '--------------------------------------------------------------------------------
    '  DataIsDirty
    '  10:11:55 PM 1/14/2009
    '  Property to change color of tab title so that when the data is changed but
    '  not yet saved the user knows to save it.
    '
    Private Property DataIsDirty() As Boolean
        Get
            Return mflgDataDirty
        End Get
        Set(ByVal Value As Boolean)
            mflgDataDirty = Value

            ' The colour shows unsaved edits; setting the flag to False returns the title to
            ' black.
            If mflgDataDirty Then
                TabTitle.ForeColor = Color.BlueViolet
            Else
                TabTitle.ForeColor = Color.Black
            End If
        End Set
    End Property

    '--------------------------------------------------------------------------------
    '  DataBTNSave_Click
    '  11:53:54 AM 1/17/2009

    Private Sub DataBTNSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBTNSave.Click
        '   A style is saved under its name; a blank name cannot be saved
        If DataName = "" Then Exit Sub
        If Not DataSelectorCBO.Items.Contains(DataName) Then DataSelectorCBO.Items.Add(DataName)
        State.xml_Save(mCONFIGFILE, AddressOf DataSave)
        DataIsDirty = False
    End Sub
    '--------------------------------------------------------------------------------
    '  DataBTNSaveAsNew_Click
    '  11:55:32 AM 1/17/2009

    Private Sub DataBTNSaveAsNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBTNSaveAsNew.Click
        '   A name already in use gets the first free number appended
        Dim sName As String = DataName
        Dim i As Integer = 1
        Do While DataSelectorCBO.Items.Contains(DataName)
            i += 1
            DataSelectorCBO.Text = sName & " " & i.ToString
        Loop
        DataBTNSave_Click(sender, e)
    End Sub
    '--------------------------------------------------------------------------------
    '  DataBTNRemove_Click
    '  11:56:39 AM 1/17/2009
    '    Remove from db and reload data on form

    Private Sub DataBTNRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBTNRemove.Click

        '------------------------------------
        '  Verify selection
        '------------------------------------
        Dim prompt As String = "Remove from database?"
        ' Only a Yes answer reloads the list and blanks the selection; No leaves the form
        ' untouched.
        If MessageBox.Show(prompt, "Print Style Removal", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            DataSelectorCBO.Items.Remove(DataName)
            State.xml_Save(mCONFIGFILE, AddressOf DataListSave)

            '--------------------------------------------
            '  Reload the combo box with all the items in the database
            '    but this time don't include the one that ws just removed
            '    Also, clear out any fields on the form
            '    Deleted items show as non-null, but with null values
            '--------------------------------------------
            InitCBO()
            DataSelectorCBO.Text = "" 'Setup blank form so the user cannot save this item

        Else 'Don't remove anything
            'Do nothing
        End If

    End Sub
#End Region

#Region "Methods - Preview"
    '--------------------------------------------------------------------------------
    '  Preview_PrepPageCount
    '  9:29:36 PM 1/16/2009

  Private Sub Preview_PrepPageCount()

    '-----------------------------------
    '  Caluculate slides per page
    '-----------------------------------
    Dim SlidesPerPage As Integer
    ' The NumericUpDown values are Decimal, so their product is converted back to Integer for the
    ' page math.
    SlidesPerPage = CType(zNumRows.Value * zNumCols.Value, Integer)

    '---------------------------
    '  Check for issues
    '---------------------------
    If SlidesPerPage = 0 Then
      ' Leaving here skips the division below. With zero slides per page it gives an infinite or
      ' NaN result, which throws when converted to Integer. The page selector keeps its previous
      ' range in this case.
      PreviewPageTotal.Text = "Layout of rows or columns is zero"
      Exit Sub
    End If

    '-----------------------------------
    '  Calc total number of slides to
    '  be printed
    '  & Caluculate slides total number of pages 
    '-----------------------------------
    mudtProps.NumSlides = 0
    ' The slides from the starting slide to the end of the group
    Dim NumSlidesOnLayout As Integer = DataStartingSlideCBO.Items.Count - Math.Max(0, DataStartingSlideCBO.SelectedIndex)

    Do While NumSlidesOnLayout > 0
      mudtProps.NumSlides = mudtProps.NumSlides + 1
      NumSlidesOnLayout -= 1
    Loop
    mudtProps.NumSlides = CType(DataCopy.Value, Integer) * mudtProps.NumSlides

    Dim PageCount As Integer
    ' Partly filled pages count as whole pages. For example, 10 slides at 4 per page gives
    ' Ceiling(2.5) = 3. With no slides this gives 0 pages.
    PageCount = CType(Math.Ceiling(mudtProps.NumSlides / SlidesPerPage), Integer)


    '-----------------------------------
    '  Setup page count and controls
    '-----------------------------------
    If PageCount = 1 Then
      PreviewPageTotal.Text = "1 page"
    Else
      PreviewPageTotal.Text = PageCount.ToString & " pages"
    End If
    ' Tag holds the page count as a number; the label text is only for display.
    PreviewPageTotal.Tag = PageCount

    ' A zero page count needs a zero Minimum, so that Maximum can be set to 0 below without the
    ' control forcing Minimum and Value to match it.
    If PageCount = 0 Then
      PreviewPageNum.Minimum = 0
    Else
      PreviewPageNum.Minimum = 1
    End If

    ' Resetting to page 1 before lowering Maximum matters: the Maximum setter clamps Value, so a
    ' page past the new end would otherwise land on the last page instead of the first.
    If PreviewPageNum.Value > PageCount Then
      PreviewPageNum.Value = 1
    End If

    PreviewPageNum.Maximum = PageCount

    ' The starting slide for the previewed page is kept so drawing can begin mid-list without
    ' walking earlier pages.
    mudtProps.Preview_FirstGroupSlideEx = Get_1stGroupSlideOnPage(CType(PreviewPageNum.Value, Integer))

  End Sub
    '--------------------------------------------------------------------------------
    '  PreviewRefresh
    '  9:07:50 PM 1/15/2009
    '    This routine updates the preview images.  To speed up the process it
    '    uses 2 buffers to store the data in before displaying it.  This 
    '    will let the user see the print layout before actually printing it.

  Private Sub PreviewRefresh(Optional ByVal flgUpdateView As Boolean = True)

    ' Refresh calls made while the form is still loading are dropped. Paint and page changes use
    ' the same mflgInit guard.
    If mflgInit = False Then
      Exit Sub 'Don't draw anything until the control has fully loaded.
    End If

    Cursor.Current = Cursors.WaitCursor


    '--------------------------------------------
    '  Initialize vars
    '--------------------------------------------
    Dim RenderProps As Type_RenderProps
    RenderProps.flgShowImages = PreviewShow.Checked
    RenderProps.flgLowResPreview = True
    RenderProps.flgShowTextAreas = True
    RenderProps.flgShowBkgColor = True

    Dim g As Graphics

    If flgUpdateView Then
      RenderProps.flgShowText = False
      ' A new bitmap the size of the panel is made on each view update, so a resized panel gets a
      ' buffer that fits it.
      mPreviewViewBuffer = New Bitmap(Preview.Width, Preview.Height)
      g = Graphics.FromImage(mPreviewViewBuffer)
      Page_Draw(g, mudtProps.Preview_FirstGroupSlideEx, RenderProps)
      g.Dispose()
    End If

    RenderProps.flgShowImages = False
    RenderProps.flgPreviewFrontBuffer = True
    RenderProps.flgShowBkgColor = False
    RenderProps.flgShowText = True

    ' Both fields now refer to the same bitmap object. Preview_Paint draws mPreviewBuffer, so it
    ' shows whatever was drawn into the view buffer.
    mPreviewBuffer = mPreviewViewBuffer

    g = Graphics.FromImage(mPreviewBuffer)
    Page_Draw(g, mudtProps.Preview_FirstGroupSlideEx, RenderProps)
    g.Dispose()

    '  Update form
    Preview.Invalidate()
    Cursor.Current = Cursors.Default
  End Sub
    '--------------------------------------------------------------------------------
    '  Preview_Paint
    '  8:50:31 PM 1/10/2009
    '    This routine rebuilds the preview passe when forced to redraw.

    Private Sub Preview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Preview.Paint
        If mflgInit = False Then
            Exit Sub 'Don't redraw controls until all the initialization is done
        End If


        ' mPreviewBuffer must already hold a bitmap whenever mflgInit is True, because the image
        ' is drawn with no check. Unscaled drawing keeps the buffer at the panel's own pixel size.
        e.Graphics.DrawImageUnscaled(mPreviewBuffer, 0, 0)
  End Sub

    '--------------------------------------------------------------------------------
    '  PreviewShow_CheckedChanged
    '  9:29:22 PM 1/16/2009
    '    This routine when the data to print needs to be 
    '    regathered for the print routine
    
    Private Sub PreviewShow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewShow.CheckedChanged

        PreviewRefresh(True)

  End Sub
    '--------------------------------------------------------------------------------
    '  PreviewPageNum_ValueChanged
    '  12:30:12 AM 1/10/2009
    '    This checks to make sure that data exists before updating the page value.
    Private Sub PreviewPageNum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewPageNum.ValueChanged

        '-------------------------------
        '  Update preview page selector
        '-------------------------------
      If mflgInit = False Then
        Exit Sub 'Don't redraw controls until all the initialization is done
      End If


        ' The starting slide is recomputed on every page change, even when the preview is hidden,
        ' so it is current once the preview is shown.
        mudtProps.Preview_FirstGroupSlideEx = Get_1stGroupSlideOnPage(CType(PreviewPageNum.Value, Integer))

        '-------------------------------
        '  Update Preview Pane
        '-------------------------------
        If PreviewShow.Checked Then
            PreviewRefresh(True)
        End If

    End Sub
    '--------------------------------------------------------------------------------
    '  Page_Draw
    '  5:04:41 PM 1/8/2009
    '    This draws the image from a pointer to a pointer object.  To allow for tiling
    '    a pointer object is passed in then returned with a pointer to the next 
    '    slide in list to draw to the page.  The object is passed so that the 
    '    routine can easily be called to create a full page consisting of as many 
    '    slides as will fit on the sheet.

    Private Function Page_Draw(ByRef g As Graphics, ByVal GroupSlideEx As Type_GroupSlideExProps, ByVal RenderProps As Type_RenderProps) As Type_GroupSlideExProps

        '---------------------------------------------------------------------
        ' Initialize graphics object
        '----------------------------------------------------------------------
        ' One unit is 1/100 inch. This matches the hundredths entered in the layout text boxes, so
        ' 350 means 3.5 inches. A printer's unit is built from points; on the preview bitmap device
        ' pixels are scaled by a hundredth of the resolution. (Mono's drawing library ignores
        ' PageScale, and it hands every printed page the same Graphics, so the transform starts
        ' from scratch.)
        g.ResetTransform()
        If RenderProps.flgLowResPreview Then
            g.PageUnit = GraphicsUnit.Pixel
            g.ScaleTransform(g.DpiX * 0.01F, g.DpiY * 0.01F)
        Else
            ' Mono places printed text right only in points; 72 points make 100 units.
            g.PageUnit = GraphicsUnit.Point
            g.ScaleTransform(0.72!, 0.72!)
        End If

        '  Draw background color
        If RenderProps.flgShowBkgColor Then
            ' Clear fills the whole surface regardless of any transform, so it must run before the
            ' scale transform is set.
            g.Clear(zPageBkgColor.BackColor)
        End If

        '---------------------------------------------------------------------
        ' Set quality of images
        '----------------------------------------------------------------------
        If RenderProps.flgLowResPreview Then
            g.PixelOffsetMode = PixelOffsetMode.HighSpeed
            g.SmoothingMode = SmoothingMode.HighSpeed
            g.InterpolationMode = InterpolationMode.Low

            '----------------------------------------------------------------------
            '  Figure out scale factor between zoom and printing card size
            '    This assumes that the view port is part of teh card and can be no larger
            '    than the card.
            '------------------------------------------------------------------------
            Dim DisplayScaleFactor As Single = g.VisibleClipBounds.Height / pp_PageSize.Height

            '----------------------------------------------------------------------
            '  Setup scale fact for displaying w/ proper scale factor
            '----------------------------------------------------------------------
            g.ScaleTransform(DisplayScaleFactor, DisplayScaleFactor)
        Else
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
        End If

        '----------------------------------------------------------------------
        '  Calc display (card view port) Size in printing units
        '    Store as single.  Sometimes the actaul viewport is a fraction of a unit
        '    off what is requested.  Trying to keep the error in results down.
        '    g.DpiX/g.DpiY gives the printer unitss pre inch
        '----------------------------------------------------------------------
        Dim CardPrintingViewSize As Size

        ' Converts hundredths of an inch to device pixels. At 300 dpi a view width of 250 gives
        ' 300 * 250 * 0.01 = 750. Text that is not a number throws InvalidCastException here.
        CardPrintingViewSize.Width = CType(g.DpiX * CType(zViewWidth.Text, Integer) * 0.01, Integer)
        CardPrintingViewSize.Height = CType(g.DpiY * CType(zViewHeight.Text, Integer) * 0.01, Integer)


        '------------------------------------------------------------------------------------------------
        '  Draw one full page of cards w/o allowing for portion of a full page
        '    Two ways of looping through all rows & cols allows for
        '    printing rows across or columns down
        '------------------------------------------------------------------------------------------------
        '------------------------------------------------------------
        '  Calculate limit before drawing
        '------------------------------------------------------------

        Dim RowLoopCount As Integer
        Dim ColLoopCount As Integer
        ' This is fixed at True, so only the first branch runs: columns form the outer loop and
        ' rows the inner loop.
        Dim PrintRowsFirst As Boolean = True
        If PrintRowsFirst Then
            ' For bounds are inclusive, so a count of 3 gives indexes 0 To 2. A count of 0 gives 0
            ' To -1 and draws nothing.
            ColLoopCount = CType(zNumCols.Value, Integer) - 1
            RowLoopCount = CType(zNumRows.Value, Integer) - 1
        Else
            ColLoopCount = CType(zNumRows.Value, Integer) - 1
            RowLoopCount = CType(zNumCols.Value, Integer) - 1
        End If

        Dim ColIndex As Integer
        Dim RowIndex As Integer
        Dim CardStackIndex As Integer
        '  Columns
        For ColIndex = 0 To ColLoopCount

            '  Rows
            For RowIndex = 0 To RowLoopCount
                '    x,y offset of card
                CardStackIndex += 1

                RaiseEvent a_Rendering("copy " & GroupSlideEx.CopyCount.ToString, CardStackIndex)
                If PrintRowsFirst Then
                    Page_DrawCard(g, RenderProps, ColIndex, RowIndex)
                Else
                    Page_DrawCard(g, RenderProps, RowIndex, ColIndex)
                End If

                ' Find the next slide
                GroupSlideEx = DataGetNextGroupSlide(GroupSlideEx)

            Next RowIndex
        Next ColIndex

        If RenderProps.flgShowText Then Page_DrawLabels(g, RenderProps.flgShowTextAreas, Type_Label.prnPage)

        ' This is raised once per page, after every card position on the page has been visited.
        RaiseEvent a_RenderingFinished()
        ' Returning the position after the last card on this page lets the next call continue from
        ' there to build the following page.
        Return GroupSlideEx

    End Function
    '--------------------------------------------------------------------------------
    '  Page_DrawCard
    '  8:59:32 PM 1/28/2009
    '    This routine prints the card image based on the current location in the 
    '    clip board.

    Private Sub Page_DrawCard(ByRef g As Graphics, ByVal RenderProps As Type_RenderProps, _
    ByVal ColIndex As Integer, ByVal RowIndex As Integer)

        '---------------------------------------------
        ' Save current graphics state so that we can restore after transformation
        '---------------------------------------------
        Dim savedState As GraphicsState
        ' The state is saved before translating so the offset for this card does not pile onto the
        ' offsets of earlier cards. Each Save here is matched by the Restore at the end.
        savedState = g.Save()

        '---------------------------------------------
        '  Figure out where to print card
        '---------------------------------------------

        Dim PageOrigin As New Point(CType(Val(zPageViewLeft.Text), Integer), CType(Val(zPageViewTop.Text), Integer))

        '  Add card width and card separation
        'Adding/subtracting x,y,height, width in 1/100 inch.  100  = 1inch
        Dim CardWidth As Integer
        ' The column pitch is the card width plus the left gap, in hundredths of an inch. With
        ' width 250 and gap 25, column index 2 starts 550 units right of the page origin.
        CardWidth = CType(Val(zCardWidth.Text), Integer) + CType(Val(zCardLeft.Text), Integer)

        Dim CardHeight As Integer
        CardHeight = CType(Val(zCardHeight.Text), Integer) + CType(Val(zCardTop.Text), Integer)

        '----------------------------------
        '  Translate Transform has absolute offset 
        '----------------------------------
        Dim CardLeft As Single
        CardLeft = PageOrigin.X + ColIndex * CardWidth
        Dim CardTop As Single
        CardTop = PageOrigin.Y + RowIndex * CardHeight
        g.TranslateTransform(CardLeft, CardTop)
        Page_DrawCard(g, RenderProps)

        '  Restore Graphics original state
        g.Restore(savedState)

    End Sub
    '-------------------------------------------------------------------------
    '  Page_DrawCard
    '  9:29:30 AM 1/21/2009
    '    This routine draws the card based on the current location of 
    '    the drawing plain
    Private Sub Page_DrawCard(ByRef g As Graphics, ByVal RenderProps As Type_RenderProps)

        '---------------------------------------------
        '  Create and initialize card
        '---------------------------------------------

        '  Set pen color
        Dim CardBorderPen As New Pen(crdBorderColor.BackColor, CType(crdBorderWidth.Value, Single))

        '---------------------------------------------
        ' Clip to area to draw on
        '---------------------------------------------
        '  Setup clip rectangle for card
        Dim CardBoundingRect As New Rectangle(0, 0, _
          CType(Val(zCardWidth.Text), Integer), CType(Val(zCardHeight.Text), Integer))
        ' The clip is in the current, already translated coordinates, so the card always starts at
        ' (0, 0) local to where the caller placed it.
        g.SetClip(CardBoundingRect)

        '  If we are not in low res mode we'll just draw everything lo the screen directly
        If RenderProps.flgPreviewFrontBuffer = False Then
            g.Clear(crdBkgColor.BackColor)
        End If


        '-------------------------------------
        '  Draw view port image 
        '-------------------------------------
        If RenderProps.flgShowImages Then
            '  Setup clip rectangle for card
            Dim ViewPortRect As New Rectangle(CType(Val(zViewLeft.Text), Integer) _
            , CType(Val(zViewTop.Text), Integer) _
            , CType(Val(zViewWidth.Text), Integer) _
            , CType(Val(zViewHeight.Text), Integer))
            ' SetClip replaces the card clip rather than intersecting it, so the view port
            ' rectangle alone limits the image drawing.
            g.SetClip(ViewPortRect)

            '------------------------------------
            '  Move origin to location for printing this card
            '------------------------------------
            g.TranslateTransform(CType(Val(zViewLeft.Text), Integer), CType(Val(zViewTop.Text), Integer))

            '------------------------------------
            '  Actual picture, if it exists, is drawn offset from 
            '  viewport x/y offset.  Reset0 tehg image to 0 offset
            '  in case the view port has moved.
            '------------------------------------
            g.TranslateTransform(-CType(Val(zViewLeft.Text), Integer), -CType(Val(zViewTop.Text), Integer))
        End If

        '-------------------------------
        '  Draw card clipping region 
        '    Always reset to full rectangle
        '-------------------------------
        g.ResetClip()

        ' The clip was reset just above, so a pen centred on the card edge is not cut down to its
        ' inner half.
        If crdBorderVisible.Checked Then
            g.DrawRectangle(CardBorderPen, 0, 0, CType(Val(zCardWidth.Text), Integer), CType(Val(zCardHeight.Text), Integer))
        End If
        If RenderProps.flgShowText Then Page_DrawLabels(g, RenderProps.flgShowTextAreas, Type_Label.prnCard)

        '-------------------------
        '  Copy to display buffer per card (vs. per print job)
        '-------------------------
        If RenderProps.flgShowImages And RenderProps.flgLowResPreview And RenderProps.flgPreviewFrontBuffer = False Then
            ' Refresh repaints the panel straight away, so the preview fills in card by card
            ' rather than after the whole page is drawn.
            mPreviewBuffer = mPreviewViewBuffer
            Preview.Refresh()
        End If


    End Sub
    '--------------------------------------------------------------------------------
    '  Page_DrawLabels
    '  8:43:52 AM 1/19/2009

  Private Sub Page_DrawLabels(ByRef g As Graphics, ByVal flgShowTextAreas As Boolean, ByVal LabelType As Type_Label)


        '----------------------------------------------------------------------
        '  Draw tags for user to know where the text goes
        '    assumes that the text if formated for docking in box (like in html)
        '    This is actaulyl easier to code than tegs that have absolute location
        '    You need to do string processing to line things up.
        '-----------------------------------------------------------------------
        Dim LabelPen As New Pen(Color.Red)
        ' Dashed red outlines set the text areas apart from the card border.
        LabelPen.DashStyle = Drawing2D.DashStyle.Dash

        '----------------------------------------------------------------------
        '  Output labels and locations to preview image
        '-----------------------------------------------------------------------
        '    Page labels go on the page and card labels on each card, in hundredths of an inch; a
        '    label counts once it is set (its checkbox usable) and while it is checked.
        For Each lbl As Type_LabelEx In mudtProps.Labels
            Dim LabelLocal As Label = lbl.lblLocalCopy
            If lbl.TypeOfLabel = LabelType AndAlso lbl.uiFormEnable.Enabled AndAlso LabelLocal.Enabled Then
                Dim rect As New Rectangle(LabelLocal.Location, LabelLocal.Size)
                '  The font is sized in page units, so it scales with the layout
                Dim fnt As New Font(LabelLocal.Font.FontFamily, LabelLocal.Font.SizeInPoints * 100 / 72, LabelLocal.Font.Style, GraphicsUnit.World)
                g.DrawString(Page_DrawLabels_TextPrep(LabelLocal.Text), fnt, New SolidBrush(LabelLocal.ForeColor), rect, StringFormat_Get(LabelLocal.TextAlign))
                If flgShowTextAreas Then g.DrawRectangle(LabelPen, rect)
            End If
            LabelLocal = Nothing
        Next lbl

    End Sub
    '--------------------------------------------------------------------------------
    '  Page_DrawLabels_TextPrep
    '  10:25:11 AM 1/20/2009
    Private Function Page_DrawLabels_TextPrep(ByVal str As String) As String

        ' The text is returned unchanged.
        Return str

    End Function
#End Region

#Region "Methods - Misc"
    '-------------------------------------------------------------------------
    '  StringFormat_Get
    '  10:20:46 PM 4/5/2009
  Public Function StringFormat_Get(ByVal Align As ContentAlignment) As StringFormat
    Dim strFormat As New StringFormat

    ' The vertical part of ContentAlignment maps to LineAlignment and the horizontal part maps to
    ' Alignment. Near is top or left and Far is bottom or right for left-to-right text.
    Select Case Align
      Case ContentAlignment.TopLeft
        strFormat.LineAlignment = StringAlignment.Near
        strFormat.Alignment = StringAlignment.Near
      Case ContentAlignment.TopCenter
        strFormat.LineAlignment = StringAlignment.Near
        strFormat.Alignment = StringAlignment.Center
      Case ContentAlignment.TopRight
        strFormat.LineAlignment = StringAlignment.Near
        strFormat.Alignment = StringAlignment.Far
      Case ContentAlignment.MiddleLeft
        strFormat.LineAlignment = StringAlignment.Center
        strFormat.Alignment = StringAlignment.Near
      Case ContentAlignment.MiddleCenter
        strFormat.LineAlignment = StringAlignment.Center
        strFormat.Alignment = StringAlignment.Center
      Case ContentAlignment.MiddleRight
        strFormat.LineAlignment = StringAlignment.Center
        strFormat.Alignment = StringAlignment.Far
      Case ContentAlignment.BottomLeft
        strFormat.LineAlignment = StringAlignment.Far
        strFormat.Alignment = StringAlignment.Near
      Case ContentAlignment.BottomCenter
        strFormat.LineAlignment = StringAlignment.Far
        strFormat.Alignment = StringAlignment.Center
      Case ContentAlignment.BottomRight
        strFormat.LineAlignment = StringAlignment.Far
        strFormat.Alignment = StringAlignment.Far
      Case Else

    End Select

    ' A new StringFormat is made on each call. The caller owns it and should dispose of it.
    Return strFormat
  End Function
    '--------------------------------------------------------------------------------
    '  Page_DrawTest
    '  9:01:26 PM 4/1/2009
    '    This draws pixels and other text to the screen to double check any 
    '    assumptions about what the program does.
    Private Sub Page_DrawTest(ByRef g As Graphics)
        'Test ideas
        '  Lengths, are they correct
        '  Locations
        '  Can thye print at high resolution
        '  Conclusions: words come out smooth, but pixels contain junk.  Interpolation smoothing is on.  
        '  Also can only get integers not imperical measurements

        '  Create an array of tiny dots
        'Scale to one inch
        Dim inchSize As New Size(2, 1)

        ' The test bitmap covers 2 x 1 inches at the device resolution. At 96 dpi this is 192 x 96
        ' pixels.
        Dim pixelImgSize As New Size(inchSize.Width * CType(g.DpiX, Integer), inchSize.Height * CType(g.DpiY, Integer))
        Dim pixelimg As New Bitmap(pixelImgSize.Width, pixelImgSize.Height, g)
        For x As Integer = 0 To pixelImgSize.Width - 1
            For y As Integer = 0 To pixelImgSize.Height - 1
                'create box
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
        ' The bitmap is drawn at its own pixel size, at 100, 200 in the current page units.
        g.DrawImageUnscaled(pixelimg, 100, 200)

        '  Draw the pixels in
        '    Draw text above and below so location can be verified

        Dim TestDPIFont As New Font("Times New Roman", 12)
        Dim TestBrush As New SolidBrush(Color.Blue)
        ' DPI values are printed twice at different offsets so their positions can be checked
        ' against the drawn box.
        Dim dpiText As String = "GraphicsObject  DpiX = " + g.DpiX.ToString + "   DpiY = " + g.DpiY.ToString

        g.DrawString(dpiText, TestDPIFont, TestBrush, 100, 350)
        g.DrawString(dpiText, TestDPIFont, TestBrush, 50, 400)
    End Sub
#End Region


End Class
