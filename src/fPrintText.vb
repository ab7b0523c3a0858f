''' <summary>
''' Lets the user edit a copy of a label's title, text, position, size, font, colors and alignment.
''' The _Label setter spreads a label's settings across the form's own controls. The getter builds a
''' new Label from whatever those controls hold now, so the controls are the working store, with
''' mLocation and mSize kept only as fallbacks. Font, color and alignment edits come from dialogs
''' and radio buttons that write back through the same properties. OK and Apply both raise _Changed,
''' and a handler can then read _Label to get the edited settings.
''' </summary>
Friend Class fPrintText
    Inherits System.Windows.Forms.Form


    ''' <summary>
    '''   creates the form and loads the settings of the given label
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal lblText As Label)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Init(lblText)

    End Sub

    ''' <summary>
    '''   loads the settings of the given label into the form
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Init(ByVal lblText As Label)

        ' This goes through the _Label setter, which writes into zTitle, zValue and the other
        ' designer controls, so it only works after InitializeComponent has created them.
        _Label = lblText

    End Sub
    ''' <summary>
    '''   RaiseEvent as soon as user hits the OK or Apply button on the form.
    ''' </summary>
    Public Event _Changed()
    Public Property _Label() As Label
        Get
            ' Each read builds a new Label, so changes the caller makes to the returned label
            ' never reach the form.
            Dim lbl As New Label
            With lbl
                ' The title travels in Tag, which matches the setter reading Tag back.
                .Tag = _Title
                .Text = _Text
                .Location = _Location
                .Size = _Size
                .Font = _Font
                .BackColor = _BackColor
                .ForeColor = _ForeColor
                ' The alignment comes from zAlign_lbl, which the radio button handlers keep up to
                ' date.
                .TextAlign = _Align
            End With

            Return lbl
        End Get
        Set(ByVal lbl As Label)
            ' If label has no tag (uninit), thats ok, just blank
            If lbl.Tag Is Nothing Then
                _Title = ""
            Else
                ' a function Label was used.  previous coding
                ' for other labels assumed to be setup correctly
                _Title = lbl.Tag.ToString
            End If
            _Text = lbl.Text
            _Location = lbl.Location
            _Size = lbl.Size
            _Font = lbl.Font
            _BackColor = lbl.BackColor
            _ForeColor = lbl.ForeColor
            ' Alignment is not stored directly here. Checking a radio button fires its
            ' CheckedChanged handler, which sets _Align. If that button is already checked, no
            ' event fires and _Align keeps its current value.
            Select Case lbl.TextAlign
                Case ContentAlignment.TopLeft : zAlignTopLeft.Checked = True
                Case ContentAlignment.TopCenter : zAlignTopCenter.Checked = True
                Case ContentAlignment.TopRight : zAlignTopRight.Checked = True
                Case ContentAlignment.MiddleLeft : zAlignMiddleLeft.Checked = True
                Case ContentAlignment.MiddleCenter : zAlignMiddleCenter.Checked = True
                Case ContentAlignment.MiddleRight : zAlignMiddleRight.Checked = True
                Case ContentAlignment.BottomLeft : zAlignBottomLeft.Checked = True
                Case ContentAlignment.BottomCenter : zAlignBottomCenter.Checked = True
                Case ContentAlignment.BottomRight : zAlignBottomRight.Checked = True
            End Select
        End Set
    End Property
    Public Property _Title() As String
        Get
            ' The title lives only in the zTitle text box, so whatever the user types there is
            ' what the getter returns.
            Return zTitle.Text
        End Get
        Set(ByVal lValue As String)
            Me.zTitle.Text = lValue
        End Set
    End Property
    Public Property _Text() As String
        Get
            Return Me.zValue.Text
        End Get
        Set(ByVal lValue As String)
            Me.zValue.Text = lValue
        End Set
    End Property
    ''' <summary>
    ''' These hold the values last passed to the setters and are the fallback when the matching text
    ''' boxes can't be parsed; the getters never change them.
    ''' </summary>
    Private mLocation As Point
    Private mSize As Size
    Public Property _Location() As Point ' top left hand corner of text field
        Get
            ' This fills the implicit return value. An empty or non-numeric box keeps the last value
            ' loaded into the form, and decimals are rounded to even, so "12.5" gives 12 and "13.5" gives 14.
            Dim lX As Double, lY As Double
            _Location = mLocation
            ' A number beyond the Integer range, such as 3000000000, still parses as a Double, but
            ' CInt then throws an OverflowException.
            If Double.TryParse(zLeft.Text, lX) Then _Location.X = CInt(lX)
            If Double.TryParse(zTop.Text, lY) Then _Location.Y = CInt(lY)
        End Get
        Set(ByVal Location As Point)
            ' Remembers the point so the getter has a value to fall back on.
            mLocation = Location
            zLeft.Text = Location.X.ToString
            zTop.Text = Location.Y.ToString
        End Set
    End Property
    Public Property _Size() As Size ' width and height of text field
        Get
            ' Same as _Location: an empty or non-numeric width or height keeps the last value loaded,
            ' and decimals are rounded to even.
            Dim lW As Double, lH As Double
            _Size = mSize
            ' The width and height are parsed separately, so a valid width with a blank height
            ' gives the typed width and the remembered height.
            If Double.TryParse(zWidth.Text, lW) Then _Size.Width = CInt(lW)
            If Double.TryParse(zHeight.Text, lH) Then _Size.Height = CInt(lH)
        End Get
        Set(ByVal Size As Size)
            ' Remembers the size so the getter has a value to fall back on.
            mSize = Size
            zWidth.Text = Size.Width.ToString
            zHeight.Text = Size.Height.ToString
        End Set
    End Property
    ''' <summary>  gets and sets the font </summary>
    Public Property _Font() As Font
        Get
            ' The font is kept on zValue itself, so the text box also previews it.
            Return zValue.Font
        End Get
        Set(ByVal lValue As Font)
            zValue.Font = lValue
            ' The caption shows the size in points, for example "Font 9.75pt" for a 9.75 point
            ' font.
            zFont.Text = "Font " & lValue.SizeInPoints.ToString & "pt"
            lblFontName.Text = lValue.Name
        End Set
    End Property
    Public Property _ForeColor() As Color
        Get
            ' The button's background doubles as the color swatch and as the stored value; zValue
            ' only previews it.
            Return zForeColorBtn.BackColor
        End Get
        Set(ByVal lValue As Color)
            ' zValue is updated as well, so the preview text shows the new color.
            zValue.ForeColor = lValue
            zForeColorBtn.BackColor = lValue
        End Set
    End Property
    Public Property _BackColor() As Color
        Get
            Return zBackColorBtn.BackColor
        End Get
        Set(ByVal lValue As Color)
            zValue.BackColor = lValue
            zBackColorBtn.BackColor = lValue
        End Set
    End Property
    Public Property _Align() As ContentAlignment
        Get
            ' The getter reads zAlign_lbl.TextAlign, so the value is whatever the last checked
            ' radio button set.
            Return zAlign_lbl.TextAlign
        End Get
        Set(ByVal lValue As ContentAlignment)

            zAlign_lbl.TextAlign = lValue
            ' The caption shows the enum name, for example "MiddleCenter".
            zAlign_lbl.Text = zAlign_lbl.TextAlign.ToString
        End Set
    End Property
    ''' <summary>
    ''' This is the form's caption, not the label's title.
    ''' </summary>
    Public Property txtFormTitle() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal txtFormTitle As String)
            Me.Text = txtFormTitle
        End Set
    End Property
    ''' <summary>
    ''' Only the text of zAreaLbl is changed; no label setting depends on it.
    ''' </summary>
    Public Property txtTextArea() As String
        Get
            Return zAreaLbl.Text
        End Get
        Set(ByVal txtTextArea As String)
            zAreaLbl.Text = txtTextArea
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK raises the same event as Apply; this handler itself does not close the form.
        RaiseEvent _Changed()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        RaiseEvent _Changed()
    End Sub

    ''' <summary>
    ''' No _Changed is raised here, so a listener is not told about edits made since the last OK or
    ''' Apply.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        ' change the font

        Dim lDialog As FontDialog = New FontDialog
        ' The dialog is seeded with the current font so it opens on it; if the dialog is
        ' cancelled, _Font is left untouched.
        lDialog.Font = _Font
        If lDialog.ShowDialog() = DialogResult.OK Then
            _Font = lDialog.Font
        End If
        ' The chosen font has already been passed to _Font, so the dialog can be released here.
        lDialog.Dispose()

    End Sub

    Private Sub zForeColorBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zForeColorBtn.Click

        Dim lDialog As ColorDialog = New ColorDialog
        ' The dialog starts on the current color; only OK writes the new color back through
        ' _ForeColor.
        lDialog.Color = _ForeColor
        If lDialog.ShowDialog() = DialogResult.OK Then
            _ForeColor = lDialog.Color
        End If
        lDialog.Dispose()

    End Sub

    Private Sub zBackColorBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zBackColorBtn.Click

        Dim lDialog As ColorDialog = New ColorDialog
        ' The dialog starts on the current color; only OK writes the new color back through
        ' _BackColor, which also repaints the preview.
        lDialog.Color = _BackColor
        If lDialog.ShowDialog() = DialogResult.OK Then
            _BackColor = lDialog.Color
        End If
        lDialog.Dispose()

    End Sub

    Private Sub zAlignTopLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignTopLeft.CheckedChanged
        ' Checking one radio button unchecks the previous one, and both raise CheckedChanged.
        ' Acting only when the sender is checked stops the button being unchecked from overwriting
        ' the new alignment.
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.TopLeft
    End Sub

    Private Sub zAlignTopCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignTopCenter.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.TopCenter
    End Sub

    Private Sub zAlignTopRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignTopRight.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.TopRight
    End Sub

    Private Sub zAlignMiddleLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignMiddleLeft.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.MiddleLeft
    End Sub

    Private Sub zAlignMiddleCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignMiddleCenter.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.MiddleCenter
    End Sub

    Private Sub zAlignMiddleRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignMiddleRight.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.MiddleRight
    End Sub

    Private Sub zAlignBottomLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignBottomLeft.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.BottomLeft
    End Sub

    Private Sub zAlignBottomCenter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignBottomCenter.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.BottomCenter
    End Sub

    Private Sub zAlignBottomRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zAlignBottomRight.CheckedChanged
        ' Same pattern as the other eight handlers: each button maps to one ContentAlignment
        ' value.
        If DirectCast(sender, RadioButton).Checked Then _Align = ContentAlignment.BottomRight
    End Sub
End Class
