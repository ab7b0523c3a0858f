Option Strict On
Option Explicit On
Imports System.Drawing.Drawing2D
Imports vb = Microsoft.VisualBasic

''' <summary>
''' Form for live previews of printed slide pages
''' </summary>
''' <remarks>
''' We want events fired when a rendering is about to occur so that Forms
''' that overlap can block out the render.
''' </remarks>
Partial Public Class Page_Prep
    Inherits System.Windows.Forms.Form

#Region "   Events Fired"

    '   We want events fired when a rendering is about to occur so that Forms
    '   that overlap can block out the render.
    Public Event a_Rendering As a_RenderingEventHandler
    Public Event a_RenderingFinished As a_RenderingFinishedEventHandler

#End Region
#Region "   Private Members"

    '   User interface
    Private WithEvents mfPrintText As fPrintText

#End Region
#Region "   Form_Layout Events"

    Private Sub Init()
        mudtProps.Labels = New Type_LabelEx() {}
        InitCBO()
        Me.Name = ""
        '   Initialize the properties structure and get important values
        mudtProps.Preview_FirstGroupSlideEx = Get_1stGroupSlideOnPage(1)
        ' From here on the preview draws; the first refresh makes the buffer that Preview_Paint shows.
        mflgInit = True
        Preview_PrepPageCount()
        PreviewRefresh(True)
    End Sub

    ''' <summary>
    ''' The image lists are filled on the first call only, since AddRange appends; every call
    ''' reloads the print styles from the settings file. Enum.GetNames lists the names in order of
    ''' their values.
    ''' </summary>
    Private Sub InitCBO()
        State.xml_Load(mCONFIGFILE, AddressOf DataList)
        If Me.imgViewTypeCBO.Items.Count > 0 Then Exit Sub
        '   We want to display the names of the view modes in the combobox
        '   on the display, to do that we have to set their enumerated 
        '   list to the list of view mode names.
        Me.imgViewTypeCBO.Items.AddRange(PresData.a_EVBEVELType.ViewNamesForScene())

        '   We want to display the names of the rotation and flip values
        '   in the combobox on the display
        Me.imgRotateCBO.Items.AddRange(System.Enum.GetNames(GetType(PresData.a_EVBEVELType.RF_RotateType)))
        Me.imgFlipCBO.Items.AddRange(System.Enum.GetNames(GetType(PresData.a_EVBEVELType.RF_FlipType)))
    End Sub

#End Region
#Region "   Public Methods, Subs, Functions, Properties"

    Public Sub pp_Render(ByRef g As Drawing.Graphics, ByVal PageNum As Integer)
        Dim udt_RenderProps As Type_RenderProps

        '   When we are rendering a page for actual printing then we want to
        '   show all the printable items present on the page so we set up
        '   the Rendering structure to do that then call the drawing routine
        udt_RenderProps.flgShowImages = True
        udt_RenderProps.flgShowText = True
        udt_RenderProps.flgShowBkgColor = True
        ' Printing shows images, text and background at full resolution and hides the text-area
        ' outlines. Any other fields of the structure keep their defaults.
        udt_RenderProps.flgLowResPreview = False
        udt_RenderProps.flgShowTextAreas = False
        ' Page numbers start at 1. Page 1 always begins with the first copy.
        Page_Draw(g, Get_1stGroupSlideOnPage(PageNum), udt_RenderProps)
    End Sub

    Public Sub pp_Render(ByRef g As Drawing.Graphics)
        ' Renders whichever page the preview page spinner currently shows.
        pp_Render(g, pp_Preview_PageNum)
    End Sub

    ''' <summary>
    ''' The total is held in the Tag of PreviewPageTotal. CInt turns an unset Tag (Nothing) into 0.
    ''' </summary>
    Public ReadOnly Property pp_TotalNumOfPages() As Integer
        Get
            '   Returns the number of pages past the scene needed to print all
            '   the slides in the scene.  (Not the number of times the scene will
            '   be repeated.)
            Return CInt(PreviewPageTotal.Tag)
        End Get
    End Property

    Public ReadOnly Property pp_NumColumns() As Integer
        Get
            '   Returns the number of columns
            Return Convert.ToInt32(zNumCols.Value)
        End Get
    End Property

    Public ReadOnly Property pp_NumRows() As Integer
        Get
            '   Returns the number of rows
            Return Convert.ToInt32(zNumRows.Value)
        End Get
    End Property

    Public ReadOnly Property pp_NumDataCopies() As Integer
        Get
            '   Returns the number of copies of the scene we are showing
            Return Convert.ToInt32(Me.DataCopy.Value)
        End Get
    End Property

    Public Function pp_NumSlidesOnPage(ByVal PageNum As Integer) As Integer
        '   We must account for both the rows and columns as well as the
        '   multiple copies of the data
        Dim NumSlides As Integer = pp_NumRows * pp_NumColumns
        ' The total already holds every copy; a page holds a full layout, the last one what is left.
        Return Math.Max(0, Math.Min(NumSlides, pp_NumSlidesTotal - (PageNum - 1) * NumSlides))
    End Function

    Public Function pp_NumSlidesOnPage() As Integer
        Return pp_NumSlidesOnPage(pp_Preview_PageNum)
    End Function

    Public ReadOnly Property pp_NumSlidesTotal() As Integer
        Get
            '   Returns the number of slides that actually show up on the printed
            '   page.  This includes the multiple copies of the data as well
            '   as the actual number of slides
            Return mudtProps.NumSlides
        End Get
    End Property

    ''' <summary>
    ''' The slides of the program's file set: one group, whose slides the starting-slide list offers.
    ''' </summary>
    Public WriteOnly Property pp_NumSlides() As Integer
        Set(ByVal Value As Integer)
            DataGroupingCBO.Items.Clear()
            DataGroupingCBO.Items.Add(New NumNameValue(1, "all slides", CObj(Value)))
            DataGroupingCBO.SelectedIndex = 0
        End Set
    End Property

    Public Sub pp_Preview_Refresh()
        PreviewRefresh(True)
    End Sub

    Public Property pp_Preview_PageNum() As Integer
        Get
            '   Returns the page number of this preview
            Return CInt(Me.PreviewPageNum.Value)
        End Get
        Set(ByVal Value As Integer)
            Me.PreviewPageNum.Value = Value
        End Set
    End Property

    Public Property pp_PageSize() As Size
        Get
            '   Get/set values from the screen
            Dim udtPageSize As Size

            '   Get the size values from the textboxes
            ' Val reads a box the user is still typing in, where an emptied box counts as 0.
            udtPageSize.Width = CInt(Val(Me.zPageWidth.Text))
            udtPageSize.Height = CInt(Val(Me.zPageHeight.Text))
            '   If the width and height are both zero then the user hasn't said
            '   anything about the size of the page so we set the width of
            '   the page to include the view and the margins and the height of
            '   the page based on the aspect of the view
            If udtPageSize.Width = 0 Then
                ' A view 400 wide placed 50 from the left gives a page width of 500, with equal
                ' margins on both sides.
                udtPageSize.Width = CInt(Val(Me.zPageViewWidth.Text)) + (2 * CInt(Val(Me.zPageViewLeft.Text)))
            End If
            ' Height is checked separately from width, so a set width with a zero height still
            ' derives the height from the view.
            If udtPageSize.Height = 0 Then
                udtPageSize.Height = CInt(Val(Me.zPageViewHeight.Text)) + (2 * CInt(Val(Me.zPageViewTop.Text)))
            End If

            '   Then return them to the caller
            Return udtPageSize
        End Get
        Set(ByVal Value As Size)
            '   Set the textboxes from the values passed by the user
            Me.zPageWidth.Text = Value.Width.ToString
            Me.zPageHeight.Text = Value.Height.ToString
        End Set
    End Property

    Private Function pp_PageAspect() As Single
        With pp_PageSize()
            ' Height over width is worked in Double, so a 500 by 700 page gives 1.4. A zero width
            ' yields Infinity, or NaN if both are zero, rather than an exception.
            Return CSng(.Height / .Width)
        End With
    End Function

    Private Property pp_ViewArea() As Rectangle
        Get
            '   Get values from the screen
            Dim udtViewSize As Size
            Dim udtViewLocation As Point

            '   Get the size values from the textboxes
            udtViewSize.Width = CInt(Me.zPageViewWidth.Text)
            udtViewSize.Height = CInt(Me.zPageViewHeight.Text)

            '   Get the location values from the textboxes
            udtViewLocation.X = CInt(Me.zPageViewLeft.Text)
            udtViewLocation.Y = CInt(Me.zPageViewTop.Text)

            '   Return the rectangle to the caller
            Return New Rectangle(udtViewLocation, udtViewSize)
        End Get
        Set(ByVal Value As Rectangle)
            '   Set the textboxes from the values passed by the user
            Me.zPageViewWidth.Text = Value.Width.ToString
            Me.zPageViewHeight.Text = Value.Height.ToString
            ' Left and Top are the rectangle's X and Y, matching the location the getter builds.
            Me.zPageViewLeft.Text = Value.Left.ToString
            Me.zPageViewTop.Text = Value.Top.ToString
        End Set
    End Property

    Public Property pp_Name() As String
        Get
            Return mudtProps.Name
        End Get
        Set(ByVal Value As String)
            ' This shares mudtProps.Name with DataName, but setting it here does not update
            ' TabTitle.
            mudtProps.Name = Value
        End Set
    End Property

#End Region
#Region "   Private Methods, Functions, and Subroutines"

    ''' <summary>
    ''' Only CopyCount is filled in, and every other field of the returned record keeps its default
    ''' value. The work grows with the page number times the slots per page.
    ''' </summary>
    Private Function Get_1stGroupSlideOnPage( _
    ByVal PageNum As Integer) As Type_GroupSlideExProps
        '   Get all values from the screen
        Dim udtGSEx As Type_GroupSlideExProps

        '   We are determining what the first slide on the page
        '   will be to provide that information to the drawing
        '   routine.  We only care about the data copy in all
        '   cases.
        Dim NumSlidesOnPage As Integer = CInt(zNumRows.Value * zNumCols.Value)
        Dim CopyCount As Integer = 1
        '   The first slide on the page will be (PageNum - 1) times
        '   the number of slides on the page
        PageNum -= 1
        ' Every slot on every earlier page advances the copy counter, which wraps from
        ' DataCopy.Value back to 1. With 2 rows by 3 columns (6 slots) and 4 copies, page 2 starts
        ' at copy 3 (six steps from 1: 2,3,4,1,2,3) and page 3 starts at copy 1 (twelve steps,
        ' three whole cycles). For page 1 or below the loop runs zero times and the copy stays 1.
        ' With a single copy it stays 1 on every page.
        For i As Integer = 1 To PageNum
            '   We need to account for the rows and columns on the 
            '   the page
            For idx As Integer = 1 To NumSlidesOnPage
                '   Now examine the number of copies per page and see if the
                '   starting copy of the next page is the first copy or not
                If CopyCount < DataCopy.Value Then
                    CopyCount += 1
                Else
                    CopyCount = 1
                End If
            Next idx
        Next i
        '   When we arrive here we have counted through the pages and now
        '   determined the starting copy of the next group of nodes on the
        '   page
        udtGSEx.CopyCount = CopyCount

        Return udtGSEx
    End Function

#End Region
#Region "   IMPLEMENTATION - Control & Field Layout"

#Region "       PAGE LAYOUT"

    Private Sub SetColor(ByVal ctrl As Control)
        Dim ColorDialog As New Windows.Forms.ColorDialog

        '   We want to create a full palette for the user when
        '   setting colors
        ColorDialog.FullOpen = True
        ' Seeding the dialog with the current colour means that pressing OK without picking a new
        ' one changes nothing.
        ColorDialog.Color = ctrl.BackColor

        '   Display the color dialog
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            '   If the color is different from what was already there
            '   then we mark the data as dirty and refresh the preview
            If ctrl.BackColor.ToArgb() <> ColorDialog.Color.ToArgb() Then
                ctrl.BackColor = ColorDialog.Color
                DataIsDirty = True
                PreviewRefresh(True)
            End If
        End If
        ColorDialog = Nothing
    End Sub

    '   Sets the PAGE background color
    Private Sub zPageBkgColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zPageBkgColor.Click
        SetColor(zPageBkgColor)
    End Sub

    Private Sub zPageWidth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zPageWidth.Validated
        zLayoutChange(zPageWidth)
    End Sub

    Private Sub zPageWidth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zPageWidth.Validating
        zValidateTextBox(Me.zPageWidth, e)
    End Sub

    Private Sub zPageWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zPageWidth.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zPageHeight_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zPageHeight.Validated
        zLayoutChange(zPageHeight)
    End Sub

    Private Sub zPageHeight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zPageHeight.Validating
        zValidateTextBox(Me.zPageHeight, e)
    End Sub

    Private Sub zPageHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zPageHeight.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zPageViewLeft_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zPageViewLeft.Validated
        zLayoutChange(zPageViewLeft)
    End Sub

    Private Sub zPageViewLeft_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zPageViewLeft.Validating
        zValidateTextBox(Me.zPageViewLeft, e)
    End Sub

    Private Sub zPageViewLeft_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zPageViewLeft.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zPageViewTop_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zPageViewTop.Validated
        zLayoutChange(zPageViewTop)
    End Sub

    Private Sub zPageViewTop_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zPageViewTop.Validating
        zValidateTextBox(Me.zPageViewTop, e)
    End Sub

    Private Sub zPageViewTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zPageViewTop.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zPageViewWidth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zPageViewWidth.Validated
        zLayoutChange(zPageViewWidth)
    End Sub

    Private Sub zPageViewWidth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zPageViewWidth.Validating
        zValidateTextBox(Me.zPageViewWidth, e)
    End Sub

    Private Sub zPageViewWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zPageViewWidth.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zPageViewHeight_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zPageViewHeight.Validated
        zLayoutChange(zPageViewHeight)
    End Sub

    Private Sub zPageViewHeight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zPageViewHeight.Validating
        zValidateTextBox(Me.zPageViewHeight, e)
    End Sub

    Private Sub zPageViewHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zPageViewHeight.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zNumCols_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zNumCols.ValueChanged
        Preview_PrepPageCount()
        zLayoutChange(True)
    End Sub

    Private Sub zNumRows_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zNumRows.ValueChanged
        Preview_PrepPageCount()
        zLayoutChange(True)
    End Sub

    '   Mono's spinners can drop the first typed change of their text, so a box that is left takes
    '   the number typed into it, kept within its limits, as the spinner itself would
    Private Sub zNumColsRows_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zNumCols.Validated, zNumRows.Validated
        Dim nud As NumericUpDown = CType(sender, NumericUpDown)
        Dim Value As Decimal
        If Decimal.TryParse(nud.Text, Value) Then nud.Value = Math.Min(nud.Maximum, Math.Max(nud.Minimum, Value))
    End Sub

    Private Sub zCardLeft_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zCardLeft.Validated
        zLayoutChange(zCardLeft)
    End Sub

    Private Sub zCardLeft_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zCardLeft.Validating
        zValidateTextBox(Me.zCardLeft, e)
    End Sub

    Private Sub zCardLeft_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zCardLeft.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zCardTop_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zCardTop.Validated
        zLayoutChange(zCardTop)
    End Sub

    Private Sub zCardTop_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zCardTop.Validating
        zValidateTextBox(Me.zCardTop, e)
    End Sub

    Private Sub zCardTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zCardTop.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zCardWidth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zCardWidth.Validated
        ChangedCardSize()
        zLayoutChange(zCardWidth)
    End Sub

    Private Sub zCardWidth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zCardWidth.Validating
        zValidateTextBox(Me.zCardWidth, e)
    End Sub

    Private Sub zCardWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zCardWidth.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zCardHeight_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zCardHeight.Validated
        ChangedCardSize()
        zLayoutChange(zCardHeight)
    End Sub

    Private Sub zCardHeight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zCardHeight.Validating
        zValidateTextBox(Me.zCardHeight, e)
    End Sub

    Private Sub zCardHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zCardHeight.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub PageEnableText1Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PageEnableText1Chk.CheckedChanged
        PageEnableText(1, Me.PageEnableText1Chk.Checked)
    End Sub

    Private Sub PageEnableText2Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PageEnableText2Chk.CheckedChanged
        PageEnableText(2, Me.PageEnableText2Chk.Checked)
    End Sub

    '   'PageText numbers 1,2 has been enabled/disabled for the page.  For each instance of a specific text, we
    '   maintain the enabled status of the text, where it is located, what font the text uses, the 
    '   foreground color of the text, and the background color of the text
    Private Sub PageEnableText(ByVal LabelNum As Integer, ByVal flgEnabled As Boolean)
        Dim lbl As System.Windows.Forms.Label
        ' Label is a reference type, so setting Enabled here changes the label held in the stored
        ' record, and no write-back is needed.
        lbl = PageLabel(LabelNum)
        lbl.Enabled = flgEnabled
        PreviewRefresh(True)
    End Sub

    Private Sub PageEditText1Btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles PageEditText1Btn.Click
        ' The mode is set before the dialog opens because mfPrintText__Changed picks the target
        ' label from it. Resetting it to None afterwards means any later _Changed event stores
        ' nothing.
        mEditTextMode = Type_EditTextMode.PageText1
        mfPrintText = New fPrintText(PageLabel(1))
        mfPrintText.ShowDialog()
        ' Assigning Nothing to the WithEvents field detaches mfPrintText__Changed from the closed
        ' dialog.
        mfPrintText = Nothing
        mEditTextMode = Type_EditTextMode.None
    End Sub

    Private Sub PageEditText2Btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles PageEditText2Btn.Click
        mEditTextMode = Type_EditTextMode.PageText2
        mfPrintText = New fPrintText(PageLabel(2))
        mfPrintText.ShowDialog()
        mfPrintText = Nothing
        mEditTextMode = Type_EditTextMode.None
    End Sub

#End Region
#Region "       Card LAYOUT"

    Private Sub crdBkgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdBkgColor.Click
        SetColor(crdBkgColor)
    End Sub


    Private Sub crdBorderVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdBorderVisible.CheckedChanged
        DataIsDirty = True
        PreviewRefresh(True)
    End Sub

    Private Sub crdBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdBorderColor.Click
        Dim ColorDialog As New Windows.Forms.ColorDialog

        '   Display the color dialog
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.crdBorderColor.BackColor = ColorDialog.Color
            ' The swatch keeps the new colour even while the border is hidden. The preview is only
            ' redrawn when the border would show.
            If Me.crdBorderVisible.Checked = True Then
                PreviewRefresh(True)
            End If
        End If
    End Sub

    Private Sub crdBorderWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdBorderWidth.ValueChanged
        If Me.crdBorderVisible.Checked = True Then
            PreviewRefresh(True)
        End If
    End Sub

    Private Sub crdEnableViewChk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEnableViewChk.CheckedChanged
        DataIsDirty = True
        PreviewRefresh(True)
    End Sub

    Private Sub crdEnableText1Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEnableText1Chk.CheckedChanged
        crdEnableText(1, Me.crdEnableText1Chk.Checked)
    End Sub

    Private Sub crdEnableText2Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEnableText2Chk.CheckedChanged
        crdEnableText(2, Me.crdEnableText2Chk.Checked)
    End Sub

    Private Sub crdEnableText3Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEnableText3Chk.CheckedChanged
        crdEnableText(3, Me.crdEnableText3Chk.Checked)
    End Sub

    Private Sub crdEnableText4Chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEnableText4Chk.CheckedChanged
        crdEnableText(4, Me.crdEnableText4Chk.Checked)
    End Sub

    '   'CardText number 1,2,3, or 4 has been enabled/disabled for the card.  For each instance of a specific text,
    '   we maintain the enabled status of the text, where it is located, what font the text uses, the foreground 
    '   color of the text, and the background color of the text
    Private Sub crdEnableText(ByVal LabelNum As Integer, ByVal flgEnabled As Boolean)
        Dim lbl As System.Windows.Forms.Label
        lbl = CardLabel(LabelNum)
        ' The label's Enabled flag is what records the on/off state of this card text. The change
        ' also marks the data dirty.
        lbl.Enabled = flgEnabled
        ChangedLabels(True)
        PreviewRefresh(True)
    End Sub

    Private Sub crdEditCardBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEditCardBtn.Click
        Me.TabControl.SelectedTab = PageTab
    End Sub

    Private Sub crdEditViewBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEditViewBtn.Click
        Me.TabControl.SelectedTab = ViewTab
    End Sub

    Private Sub crdEditText1Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEditText1Btn.Click
        mEditTextMode = Type_EditTextMode.CardText1
        mfPrintText = New fPrintText(CardLabel(1))
        mfPrintText.txtFormTitle = "Card label 1"
        ' Only card label 1 gets a title and an area note. The note quotes the card size as
        ' currently typed.
        mfPrintText.txtTextArea = "Label lies within the current card size of " & zCardWidth.Text & "x" & zCardHeight.Text
        mfPrintText.ShowDialog()
        mfPrintText = Nothing
        mEditTextMode = Type_EditTextMode.None
    End Sub

    Private Sub crdEditText2Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEditText2Btn.Click
        mEditTextMode = Type_EditTextMode.CardText2
        mfPrintText = New fPrintText(CardLabel(2))
        mfPrintText.ShowDialog()
        mfPrintText = Nothing
        mEditTextMode = Type_EditTextMode.None
    End Sub

    Private Sub crdEditText3Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEditText3Btn.Click
        mEditTextMode = Type_EditTextMode.CardText3
        mfPrintText = New fPrintText(CardLabel(3))
        mfPrintText.ShowDialog()
        mfPrintText = Nothing
        mEditTextMode = Type_EditTextMode.None
    End Sub

    Private Sub crdEditText4Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles crdEditText4Btn.Click
        mEditTextMode = Type_EditTextMode.CardText4
        mfPrintText = New fPrintText(CardLabel(4))
        mfPrintText.ShowDialog()
        mfPrintText = Nothing
        mEditTextMode = Type_EditTextMode.None
    End Sub

#End Region
#Region "       IMAGE LAYOUT"

    Private Sub imgViewTypeCBO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles imgViewTypeCBO.SelectedIndexChanged
        '   Changing the layout also marks the data dirty, set it and 
        '   redraw the preview screen
        DataIsDirty = True
        PreviewRefresh(True)
    End Sub

    Private Sub imgRotateCBO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles imgRotateCBO.SelectedIndexChanged
        ' SelectedItem is Nothing when the selection is cleared to index -1, so this handler
        ' relies on an item being selected.
        Dim RotationValue As String

        '   Get the text of the value the user selected
        RotationValue = Me.imgRotateCBO.SelectedItem.ToString

        '   Mark the data dirty and update the preview screen
        DataIsDirty = True
        PreviewRefresh(True)
    End Sub

    Private Sub imgFlipCBO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles imgFlipCBO.SelectedIndexChanged
        Dim FlipValue As String

        '   Get the text of the value the user selected
        FlipValue = Me.imgFlipCBO.SelectedItem.ToString

        '   Mark the data dirty and update the preview screen
        DataIsDirty = True
        PreviewRefresh(True)
    End Sub

    Private Sub imgFrameVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles imgFrameVisible.CheckedChanged
        imgFrameRefresh()
    End Sub

    Private Sub imgFrameColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles imgFrameColor.Click
        Dim ColorDialog As New Windows.Forms.ColorDialog

        '   Display the color dialog
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.imgFrameColor.BackColor = ColorDialog.Color
            If Me.imgFrameVisible.Checked = True Then
                imgFrameRefresh()
            End If
        End If
    End Sub

    Private Sub imgFrameWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles imgFrameWidth.ValueChanged
        If Me.imgFrameVisible.Checked = True Then
            imgFrameRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Any frame change marks the data dirty and redraws, whether or not the frame is visible.
    ''' </summary>
    Private Sub imgFrameRefresh()
        If Me.imgFrameVisible.Checked = True Then
        End If

        DataIsDirty = True
        PreviewRefresh(True)
    End Sub

#End Region
#Region "       VIEW LAYOUT"

    Private Sub zViewLeft_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zViewLeft.Validated
        zLayoutChange(zViewLeft)
    End Sub

    Private Sub zViewLeft_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zViewLeft.Validating
        zValidateTextBox(Me.zViewLeft, e)
    End Sub

    Private Sub zViewLeft_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zViewLeft.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zViewTop_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zViewTop.Validated
        zLayoutChange(zViewTop)
    End Sub

    Private Sub zViewTop_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zViewTop.Validating
        zValidateTextBox(Me.zViewTop, e)
    End Sub

    Private Sub zViewTop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zViewTop.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zViewWidth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zViewWidth.Validated
        ChangedViewSize()
        zLayoutChange(zViewWidth)
    End Sub

    Private Sub zViewWidth_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zViewWidth.Validating
        zValidateTextBox(Me.zViewWidth, e)
    End Sub

    Private Sub zViewWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zViewWidth.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zViewHeight_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zViewHeight.Validated
        ChangedViewSize()
        zLayoutChange(zViewHeight)
    End Sub

    Private Sub zViewHeight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zViewHeight.Validating
        zValidateTextBox(Me.zViewHeight, e)
    End Sub

    Private Sub zViewHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zViewHeight.KeyPress
        zValidateAsDigit(e)
    End Sub

    Private Sub zViewSeptum_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles zViewSeptum.Validated
        zLayoutChange(zViewSeptum)
    End Sub

    Private Sub zViewSeptum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles zViewSeptum.Validating
        zValidateTextBox(Me.zViewSeptum, e)
    End Sub

    Private Sub zViewSeptum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles zViewSeptum.KeyPress
        zValidateAsDigit(e)
    End Sub

#End Region
#Region "       LABEL LAYOUTS"

    '   Writes an empty LabelEx record at the given index
    Private Sub LabelEx_Prep(ByVal LabelsIndex As Integer)
        Dim udtLabelEx As Type_LabelEx
        udtLabelEx = New Type_LabelEx
        If LabelsIndex > mudtProps.Labels.GetLength(0) Then
            LabelsIndex = mudtProps.Labels.GetLength(0)
            ReDim mudtProps.Labels(LabelsIndex)
        End If
        mudtProps.Labels(LabelsIndex) = udtLabelEx
    End Sub

    '   Returns the LabelEx record that prepared to add to our structure
    Private Function LabelEx_Prep( _
    ByVal LabelNum As Integer, ByVal LabelType As Type_Label) As Type_LabelEx
        Dim udtLabelEx As Type_LabelEx
        udtLabelEx = New Type_LabelEx
        udtLabelEx.LabelNum = LabelNum
        udtLabelEx.TypeOfLabel = LabelType
        udtLabelEx.lblLocalCopy = New Label
        ' The empty Tag is needed because CardPageLabel_TextPrep reads Tag.ToString, which throws
        ' on Nothing.
        udtLabelEx.lblLocalCopy.Tag = ""
        ' Numbers outside 1-2 for page labels or 1-4 for card labels leave uiFormLabel and
        ' uiFormEnable as Nothing.
        Select Case udtLabelEx.TypeOfLabel
            Case Type_Label.prnPage
                Select Case udtLabelEx.LabelNum
                    Case 1
                        udtLabelEx.uiFormLabel = Me.PageTitleText1
                        udtLabelEx.uiFormEnable = Me.PageEnableText1Chk
                    Case 2
                        udtLabelEx.uiFormLabel = Me.PageTitleText2
                        udtLabelEx.uiFormEnable = Me.PageEnableText2Chk
                End Select
            Case Type_Label.prnCard
                Select Case udtLabelEx.LabelNum
                    Case 1
                        udtLabelEx.uiFormLabel = Me.crdTitleText1
                        udtLabelEx.uiFormEnable = Me.crdEnableText1Chk
                    Case 2
                        udtLabelEx.uiFormLabel = Me.crdTitleText2
                        udtLabelEx.uiFormEnable = Me.crdEnableText2Chk
                    Case 3
                        udtLabelEx.uiFormLabel = Me.crdTitleText3
                        udtLabelEx.uiFormEnable = Me.crdEnableText3Chk
                    Case 4
                        udtLabelEx.uiFormLabel = Me.crdTitleText4
                        udtLabelEx.uiFormEnable = Me.crdEnableText4Chk
                End Select
        End Select

        Return udtLabelEx
    End Function

    '   Gets the index number of the LabelEx record given its ID and type
    Private Function LabelEx_GetIndex( _
    ByVal LabelNum As Integer, ByVal LabelType As Type_Label) As Integer
        ' A lookup always returns a valid index because a missing LabelNum and LabelType pair is
        ' appended. This means even the PageLabel and CardLabel getters can grow the array. If
        ' duplicates exist, the first match wins. Labels must not be Nothing, or GetLength throws.
        Dim i As Integer
        Dim udtLabelEx As Type_LabelEx
        Dim iUpper As Integer = (mudtProps.Labels.GetLength(0) - 1)
        For i = 0 To iUpper
            udtLabelEx = mudtProps.Labels(i)
            If udtLabelEx.LabelNum = LabelNum And udtLabelEx.TypeOfLabel = LabelType Then
                Exit For
            End If
        Next i

        '   If the record doesn't exist then this is a new record.  Write 
        '   an empty record at that location for now
        If i > iUpper Then
            ' Reaching here means the For loop ran to the end, which leaves i one past iUpper.
            ' That is exactly the new last index. An empty array gives iUpper = -1 and i = 0, so
            ' the first lookup creates a one-element array.
            ReDim Preserve mudtProps.Labels(i)
            udtLabelEx = LabelEx_Prep(LabelNum, LabelType)
            mudtProps.Labels(i) = udtLabelEx
        End If
        Return i
    End Function

    '   Returns the current LabelEx record given its ID and type
    Private Function LabelEx_Get( _
    ByVal LabelNum As Integer, ByVal LabelType As Type_Label) As Type_LabelEx
        Dim i As Integer = LabelEx_GetIndex(LabelNum, LabelType)
        Return mudtProps.Labels(i)
    End Function

    '   Standard text resides on the Page
    Default Public Property PageLabel(ByVal LabelNum As Integer) As Label
        Get
            Return LabelEx_Get(LabelNum, Type_Label.prnPage).lblLocalCopy
        End Get
        Set(ByVal Value As Label)
            Dim i As Integer = LabelEx_GetIndex(LabelNum, Type_Label.prnPage)
            ' The record is fetched, changed and stored back so that the array holds the new label
            ' even when the fetched record is a copy.
            Dim udtLabelEx As Type_LabelEx = mudtProps.Labels(i)
            udtLabelEx.lblLocalCopy = Value
            mudtProps.Labels(i) = udtLabelEx
            '   Copy value of the property to the local variable
            '   used for the display of the textbox mockups
            Select Case LabelNum
                ' Only labels 1 and 2 have mockup controls. Other numbers are stored but not
                ' shown. The checkbox becomes usable once a label has been set.
                Case 1
                    CardPageLabel_TextPrep(Me.PageTitleText1, Value)
                    Me.PageEnableText1Chk.Enabled = True
                    Me.PageEnableText1Chk.Checked = Value.Enabled
                Case 2
                    CardPageLabel_TextPrep(Me.PageTitleText2, Value)
                    Me.PageEnableText2Chk.Enabled = True
                    Me.PageEnableText2Chk.Checked = Value.Enabled
            End Select
            '   Refresh the screen
            ChangedLabels(True)
        End Set
    End Property

    '   Standard text resides on the Card
    Public Property CardLabel(ByVal LabelNum As Integer) As Label
        Get
            Return LabelEx_Get(LabelNum, Type_Label.prnCard).lblLocalCopy
        End Get
        Set(ByVal Value As Label)
            Dim i As Integer = LabelEx_GetIndex(LabelNum, Type_Label.prnCard)
            Dim udtLabelEx As Type_LabelEx = mudtProps.Labels(i)
            udtLabelEx.lblLocalCopy = Value
            mudtProps.Labels(i) = udtLabelEx
            '   Copy value of the property to the local variable
            '   used for the display of the textbox mockups
            Select Case LabelNum
                ' Only card labels 1 to 4 are mirrored to the mockups. Any other number is stored
                ' only.
                Case 1
                    CardPageLabel_TextPrep(Me.crdTitleText1, Value)
                    Me.crdEnableText1Chk.Enabled = True
                    Me.crdEnableText1Chk.Checked = Value.Enabled
                Case 2
                    CardPageLabel_TextPrep(Me.crdTitleText2, Value)
                    Me.crdEnableText2Chk.Enabled = True
                    Me.crdEnableText2Chk.Checked = Value.Enabled
                Case 3
                    CardPageLabel_TextPrep(Me.crdTitleText3, Value)
                    Me.crdEnableText3Chk.Enabled = True
                    Me.crdEnableText3Chk.Checked = Value.Enabled
                Case 4
                    CardPageLabel_TextPrep(Me.crdTitleText4, Value)
                    Me.crdEnableText4Chk.Enabled = True
                    Me.crdEnableText4Chk.Checked = Value.Enabled
            End Select
            '   Refresh the screen
            ChangedLabels(True)
        End Set
    End Property

    '   Takes the current values in the Value portion of a label and copies
    '   them to the FormLabel control.
    Private Sub CardPageLabel_TextPrep(ByRef mockup As Label, ByVal value As Label)
        ' The mockup text comes from the label's Tag, not its Text. Every label passed in here
        ' must therefore carry a non-Nothing Tag.
        With mockup
            '   Copy the text values that can be changed during End User operation
            .Enabled = True
            .Text = value.Tag.ToString
            .ForeColor = value.ForeColor
            .BackColor = value.BackColor
            .Font = value.Font
        End With
    End Sub

    '   gets called after the user clicks OK or Cancel with the 
    '   edit PrintText window
    Private Sub mfPrintText__Changed() Handles mfPrintText._Changed
        '   Set the property to reflect the user changes, the property then
        '   raises its own changed event
        Select Case mEditTextMode
            ' Under mode None, or any mode without a case, nothing is stored, but the preview is
            ' still redrawn. Each assignment goes through the PageLabel or CardLabel setter, which
            ' mirrors the mockups and marks the data dirty.
            Case Type_EditTextMode.PageText1
                PageLabel(1) = mfPrintText._Label
            Case Type_EditTextMode.PageText2
                PageLabel(2) = mfPrintText._Label
            Case Type_EditTextMode.CardText1
                Me.CardLabel(1) = mfPrintText._Label
            Case Type_EditTextMode.CardText2
                Me.CardLabel(2) = mfPrintText._Label
            Case Type_EditTextMode.CardText3
                Me.CardLabel(3) = mfPrintText._Label
            Case Type_EditTextMode.CardText4
                Me.CardLabel(4) = mfPrintText._Label
        End Select

        '   Redraw the preview
        PreviewRefresh(True)
    End Sub

#End Region
#End Region
#Region "   IMPLEMENTATION - Control Validation"

    Private Function zValidateTextBox( _
    ByRef tb As TextBox, ByRef e As System.ComponentModel.CancelEventArgs) As Boolean
        '   A size or position is a whole number of hundredths of an inch; anything else keeps the
        '   focus in the box and marks it
        Dim Value As Integer
        If Integer.TryParse(tb.Text, Globalization.NumberStyles.None, Nothing, Value) Then
            ErrorProvider.SetError(tb, "")
            Return True
        End If
        ErrorProvider.SetError(tb, "Enter a whole number (hundredths of an inch)")
        e.Cancel = True
        Return False
    End Function

    ''' <summary>
    ''' The KeyPress handlers ignore the return value, so only e.Handled filters the input.
    ''' </summary>
    Private Function zValidateAsDigit( _
    ByRef e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        '   The numbers 48-57 are digits 0-9, Asc(8) indicates a backspace
        If e.KeyChar = ControlChars.Back Or Char.IsDigit(e.KeyChar) Then
            Return True
        End If
        ' Marking the key handled keeps it out of the textbox. Backspace is let through above so
        ' the user can still delete.
        e.Handled = True
        Return False
    End Function

    ''' <summary>
    ''' Applies the same rule to a single character, with no event to cancel.
    ''' </summary>
    Private Function zValidateAsDigit( _
    ByVal c As Char) As Boolean
        '   The numbers 48-57 are digits 0-9, Asc(8) indicates a backspace
        If c = ControlChars.Back Or Char.IsDigit(c) Then
            Return True
        End If
        Return False
    End Function

    '   Prepares object for change.  Sets up status to add a new item
    Private Sub zLayoutChange(ByVal flgDataNowDirty As Boolean)
        ' The preview is redrawn even when the data did not become dirty.
        If flgDataNowDirty = True Then
            mflgLayoutChanged = True
            DataIsDirty = True
        End If

        PreviewRefresh(True)
    End Sub

    ''' <summary>
    ''' A box the user edited changes the layout. Boxes validated unedited, as all are when the form
    ''' closes, redraw nothing.
    ''' </summary>
    Private Sub zLayoutChange(ByVal tb As TextBox)
        If tb.Modified Then
            tb.Modified = False
            zLayoutChange(True)
        End If
    End Sub

    '   Mark the data dirty and refresh the preview screen
    Private Sub ChangedLabels(ByVal flgDataNowDirty As Boolean)
        ' Unlike zLayoutChange, this passes False to PreviewRefresh and leaves mflgLayoutChanged
        ' untouched.
        If flgDataNowDirty = True Then
            DataIsDirty = True
        End If

        PreviewRefresh(False)
    End Sub

    '   Normalizes the hidden field 
    Private Sub ChangedPageSize()
        '   Fields don't hold aspect ratio, images do, 
        '   we don't need to validate or enforce images
        '   aspect
    End Sub

    Private Sub ChangedCardSize()
        Dim sText As String

        '   Reflect the new size of the card on the screen
        sText = zCardWidth.Text & "x" & zCardHeight.Text
        ' A card 300 wide and 200 high reads "card size is 300x200". The text is taken from the
        ' textboxes as typed.
        Me.crdTitleCard.Text = "card size is " & sText
        '   Notify the user
        Me.zViewLblCardSize.Text = "View lies within the card size " & sText
    End Sub

    Private Sub ChangedViewSize()
        Me.crdTitleView.Text = "view size is " & Me.zViewWidth.Text & "x" & Me.zViewHeight.Text
    End Sub
#End Region
#Region "   DATA - Slide properties"

    Private Sub DataSelectorCBO_SelectedIndexChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DataSelectorCBO.SelectedIndexChanged
        Dim sText As String
        '   Nothing is selected once the list is reloaded or the style removed
        If DataID < 0 Then Exit Sub
        sText = Me.DataSelectorCBO.SelectedItem.ToString
        DataLoad(DataID)
    End Sub

    Private Sub DataSelectorCBO_TextChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DataSelectorCBO.TextChanged
        ' This runs on every keystroke, so each edit renames the data and marks it dirty.
        DataName = Me.DataSelectorCBO.Text
        DataIsDirty = True
    End Sub

    Private Sub DataGroupingCBO_SelectedIndexChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DataGroupingCBO.SelectedIndexChanged
        ' Every item in DataGroupingCBO must be a NumNameValue, or the CType below throws
        ' InvalidCastException.
        Dim NumGroup As NumNameValue

        '   Grab the selection that the user made
        NumGroup = CType(Me.DataGroupingCBO.SelectedItem, NumNameValue)
        '   Its slides are the ones to start with
        Me.DataStartingSlideCBO.Items.Clear()
        For i As Integer = 1 To CInt(NumGroup.Value)
            Me.DataStartingSlideCBO.Items.Add(i)
        Next
        If Me.DataStartingSlideCBO.Items.Count > 0 Then Me.DataStartingSlideCBO.SelectedIndex = 0
        Preview_PrepPageCount()
        PreviewRefresh(True)
    End Sub

    Private Sub DataStartingSlideCBO_SelectedIndexChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DataStartingSlideCBO.SelectedIndexChanged
        Preview_PrepPageCount()
        PreviewRefresh(True)
    End Sub

    Private Sub DataCopy_ValueChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DataCopy.ValueChanged
        '   Reflect the new total number of pages and
        '   redraw the preview screen
        Preview_PrepPageCount()
        ' The number of copies shifts which copy starts each page (see Get_1stGroupSlideOnPage),
        ' so both the total and the preview change.
        PreviewRefresh(True)
    End Sub

    Private Sub DataSelectedOnly_CheckedChanged( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DataSelectedOnly.CheckedChanged
        '   Reflect the new total number of pages and
        '   redraw the preview screen
        Preview_PrepPageCount()
        PreviewRefresh(True)
    End Sub

    Public ReadOnly Property DataID() As Integer
        Get
            '   The print style's place in the selector
            Return Me.DataSelectorCBO.SelectedIndex
        End Get
    End Property

    Public Property DataName() As String
        Get
            Return mudtProps.Name
        End Get
        Set(ByVal value As String)
            ' pp_Name writes the same field but leaves the tab title alone. Only this setter keeps
            ' the two in step.
            TabTitle.Text = value
            mudtProps.Name = value
        End Set
    End Property

#End Region

End Class
