Imports System.Collections
Imports System.ComponentModel

Namespace csLib
Public Class FontComboBox
    Inherits ComboBox

    Sub New()
        ' Owner drawing makes OnDrawItem paint every item. OnFontChanged sets the fixed
        ' ItemHeight.
        Me.DrawMode = DrawMode.OwnerDrawFixed
        ' DropDownList keeps Text equal to a listed font name, which the favourites logic looks
        ' up.
        Me.DropDownStyle = ComboBoxStyle.DropDownList
        maxFavourites = 5
        nonReadableStringFormat.LineAlignment = StringAlignment.Center
        standardStringFormat.FormatFlags = StringFormatFlags.NoWrap
        If Not DesignMode Then
            Using g As Graphics = CreateGraphics()
                GetFonts(g)
            End Using
            '' make sure the name is correct (case & spelling sensitive)
            favourites.Add("Arial") ' default favourite font
            ' Favourites occupy indices 0 to favourites.Count-1 at the top of Items, in the same
            ' order. The index arithmetic in OnSelectedIndexChanged depends on this. Arial is
            ' inserted after GetFonts, so it can also appear in the full list below.
            Items.Insert(0, favourites(0).ToString) ' place in combobox
        End If

    End Sub
    ''
    ' Insert all installed fonts
    ' parameters: g - Graphics object for this control
    '
    Private Sub GetFonts(ByVal g As Graphics)
        Dim fonts As FontFamily() = New System.Drawing.Text.InstalledFontCollection().Families()

        Me.BeginUpdate()

        Dim strFontName As String = ""
        For Each font As FontFamily In fonts
            strFontName = font.Name.Trim
            ' Names are trimmed before the duplicate test, so two families that differ only by
            ' surrounding spaces give one entry.
            If (Not Items.Contains(strFontName)) Then
                Items.Add(strFontName)
            End If
        Next
        Me.EndUpdate()
    End Sub ' GetFonts
    ''
    ' Draws a seperator line between the
    ' favourite fonts and the rest
    '
    ' parameters: g - Graphics object
    '             rect - item's rectangle
    '
    Private Sub DrawSeparator(ByVal g As Graphics, ByVal rect As Rectangle)
        Dim Color As Color = ControlPaint.LightLight(Me.ForeColor)
        Using pen As New Pen(Color)
            g.DrawLine(pen, rect.X + 1, rect.Y + rect.Height - 3, rect.X + rect.Width - 2, rect.Y + rect.Height - 3)
            g.DrawLine(pen, rect.X + 1, rect.Y + rect.Height - 1, rect.X + rect.Width - 2, rect.Y + rect.Height - 1)
        End Using
    End Sub

    ''
    ' Set the Image property to something
    ' other than null to show your own image for all items
    '
    Private mImage As Image = Nothing

    <DefaultValue(CType(Nothing, String))> Public Property Image() As Image
        Get
            Return mImage
        End Get
        Set(ByVal MyValue As Image)
            mImage = MyValue
            Me.Invalidate()
        End Set
    End Property
    ''
    ' Array holding the names of the fonts which show
    ' wrong/no characters under Windows. You can add your
    ' own font names here.
    '
    Private nonreadable As String() = {"CommercialPi BT", "GreekC", "GreekS", "Marlett", _
                                       "Monotype Corsiva", "MS Outlook", "Nokia PC Composer", _
                                       "UniversalMath1 BT", "Symusic", "Symeteo", "Symbol", _
                                       "Symath", "Symap", "Syastro", _
                                       "Webdings", "Wingdings", "Wingdings 2", "Wingdings 3"}
    <Browsable(False)> Public Property NonReadableFonts() As String()
        Get
            Return nonreadable
        End Get
        Set(ByVal MyValue As String())
            nonreadable = MyValue
            Me.Invalidate()
        End Set
    End Property

    Private maxFavourites As Integer
    <DefaultValue(5)> Public Property MaximumFavourites() As Integer
        Get
            Return maxFavourites
        End Get
        Set(ByVal MyValue As Integer)
            maxFavourites = MyValue
            Me.Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' Tahoma 8 draws the names of non-readable fonts and any font that could not be created.
    ''' </summary>
    Private defaultFont As New Font("Tahoma", 8) ' used to draw difficult fonts
    Private favourites As New ArrayList ' holds the favorites
    Private nonReadableStringFormat As New StringFormat ' the format to draw the item's text with
    Private standardStringFormat As New StringFormat


    ''
    ' Does the obvious
    '
    ' parameters: FontName - name of the font in question (case & spelling sensitive)
    '
    Private Function IsNonReadableFont(ByVal FontName As String) As Boolean
        Dim font As String
        For Each font In nonreadable
            If FontName = font Then
                Return True
            End If
        Next
        Return False
    End Function ' IsNonReadableFont
    ''
    ' Do the painting of the items here
    '
    ' parameters: e - DrawItemEventArgs containing info of the item
    '             in question and the control's graphical object
    '
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        If e.Index < 0 Then Return
        Dim g As Graphics = e.Graphics
        Dim fontname As String = Me.Items(e.Index).ToString
        Dim font As Font = Nothing
        Try
            ' If the font cannot be constructed, the item falls back to defaultFont instead of
            ' failing the paint.
            font = New Font(fontname, Me.Font.Size) ' font to draw text with
        Catch
            font = defaultFont
        End Try
        Dim brush As New SolidBrush(e.ForeColor) ' text color
        e.DrawBackground()
        Dim imageRect As Rectangle
        If Not (mImage Is Nothing) Then
            imageRect = New Rectangle(e.Bounds.X, e.Bounds.Y, mImage.Width, mImage.Height)
        Else
            imageRect = New Rectangle(e.Bounds.X, e.Bounds.Y, 0, 0)
        End If
        ' the area the text shall be drawn in
        Dim textRect As New Rectangle(imageRect.X + imageRect.Width + 2, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)
        If Not (mImage Is Nothing) Then
            g.DrawImage(mImage, imageRect)
        End If
        If IsNonReadableFont(fontname) Then
            g.DrawString(fontname, defaultFont, brush, textRect, nonReadableStringFormat)
            ' if a non readable font is detected by its NAME under *Windows*
            ' draw its name in the default font and then the name in
            ' its own font
            Dim size As Size = g.MeasureString(fontname, defaultFont).ToSize
            ' The sample in the font itself starts after the readable name. For example, a name
            ' measuring 80 px puts the sample at textRect.X + 80.
            Dim xOffs As Integer = size.Width
            g.DrawString(fontname, font, brush, New Rectangle(textRect.X + xOffs, textRect.Y, e.Bounds.Width, e.Bounds.Height), standardStringFormat)
        Else
            g.DrawString(fontname, font, brush, textRect, standardStringFormat)
            ' draw the item's text itself in the item's font
        End If
        ' The separator is drawn after the focus rectangle, below the last favourite only.
        e.DrawFocusRectangle()

        'Insert dividing line after the favourites
        If (favourites.Count - 1 = e.Index) Then DrawSeparator(g, e.Bounds)
        brush.Dispose()
        If font IsNot defaultFont Then font.Dispose()
    End Sub ' OnDrawItem

    ''
    ' Favourites logic etc.
    '
    ' parameters: e - EventArgs, unused
    '
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)

        Dim fontname As String = Me.Text
        ' Text is empty when nothing is selected, so nothing changes.
        If (fontname = "") Then Exit Sub
        Me.BeginUpdate()

        ' Because favourites mirror the top of Items, this index is also the item's index in
        ' Items.
        Dim index As Integer = favourites.IndexOf(fontname)
        If (index = -1) Then
            ' not in favourites
            If (maxFavourites > favourites.Count) Then ' add it to fav list
                ' Inserting at 0 leaves the font's entry further down, so it then appears twice.
                favourites.Insert(0, fontname)
                Items.Insert(0, fontname)
            Else ' bump out last element of favorite fonts and add the new one
                ' This branch runs once the list is full. For example, with maximum 5 and
                ' favourites A–E, picking F removes E at index 4 and puts F at index 0.
                favourites.RemoveAt(maxFavourites - 1)
                favourites.Insert(0, fontname)
                Items.RemoveAt(maxFavourites - 1)
                Items.Insert(0, fontname)
            End If
        Else
            ' is/was in favorites
            If (favourites.Count > 1) Then
                ' Moves the chosen favourite to the top. With a single favourite there is nothing
                ' to reorder.
                favourites.RemoveAt(index) ' remove and re-add it at the 
                favourites.Insert(0, fontname) ' top of the favourites list
                Items.RemoveAt(index)
                Items.Insert(0, fontname)
            End If
        End If
        Me.EndUpdate()
    End Sub ' OnSelectedIndexChanged

    ''
    ' Adjust the height of the drop down window's items
    '
    ' parameters: e - EventArgs, unused
    '
    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        ' Items get 3 px above the font height, so a 13 px font gives 16 px items.
        ItemHeight = Me.Font.Height + 3
    End Sub ' OnFontChanged

    ''
    ' Determine if we are in design mode
    '
    ' returns: true if in design mode, otherwise false
    '
    Public ReadOnly Property DesignMode() As Boolean
        Get
            ' This is true only when the host process is devenv. It hides the inherited
            ' DesignMode, which the constructor checks.
            Return (Process.GetCurrentProcess().ProcessName = "devenv")
        End Get
    End Property

End Class
End Namespace
