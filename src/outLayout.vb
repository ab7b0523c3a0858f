Option Explicit On 
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class outLayout : Implements State.IState
  ''' <summary>Defines type of fit for rows or columns</summary>
  Enum Type_Fit
    FitWithin
    PartFit
  End Enum

#Region "Event/Properties"
  Private Structure outCardLayoutProps
    Dim stateNode As String
    Dim StatePrefix As String
    Dim numCols As Integer
    Dim cellSize As SizeF
    Dim cellSpacing As SizeF
  End Structure
  Public Event Changed(sender As Object, e As System.EventArgs)
  ''' <summary>
  ''' numCols starts at Integer.MaxValue so the first init_Layout with a real column count counts as
  ''' a change and raises Changed. cellSpacing starts at zero, so setting zero spacing raises
  ''' nothing.
  ''' </summary>
  Dim mudtProps As New outCardLayoutProps With _
  {.stateNode = "LayoutSettings", .StatePrefix = String.Empty, _
  .numCols = Integer.MaxValue, .cellSize = New SizeF()} ' invalid, so fails first compare

#Region "Set Properties"
  Public Sub init_Layout(NumCol As Integer, cellSize As SizeF, cellSpacing As SizeF)
    Me.numCol = NumCol
    Me.cellSize = cellSize
    Me.cellSpacing = cellSpacing
  End Sub
  Dim mflgEvents As Boolean = True
  Public Property flgEvents As Boolean
    Get
      Return mflgEvents
    End Get
    Set(value As Boolean)
      mflgEvents = value
    End Set
  End Property
#End Region ' set properties

#Region "Properties"
#Region "Layout"
  ''' <summary> Size of an individual cell in the layout (doesn't include spacing)</summary>
  Public Property cellSize As SizeF
    Get
      Return mudtProps.cellSize
    End Get
    Set(ByVal value As SizeF)
      ' A negative width or height is ignored and raises no Changed event. Zero is accepted.
      If value.Width >= 0 And value.Height >= 0 AndAlso value <> mudtProps.cellSize Then
        mudtProps.cellSize = value
        OnChanged()
      End If
    End Set
  End Property

  ''' <summary> Holds space between cells in grid</summary>
  Public Property cellSpacing As SizeF
    Get
      Return mudtProps.cellSpacing
    End Get
    Set(ByVal value As SizeF)
      If value <> mudtProps.cellSpacing Then
        mudtProps.cellSpacing = value
        OnChanged()
      End If
    End Set
  End Property

  ''' <summary> Number of columns in layout</summary>
  Public Property numCol As Integer
    Get
      Return mudtProps.numCols
    End Get
    Set(value As Integer)
      ' Any value is stored. cellRect and cardIndex divide by it, so it must be at least 1 before
      ' they are called.
      If value <> mudtProps.numCols Then
        mudtProps.numCols = value
        OnChanged()
      End If
    End Set
  End Property

#End Region ' layout properties
#End Region ' properties
#End Region ' event/properties

#Region "State/Statics"
  ''' <summary>Size of cell plus spacing with grid</summary>
  Private Function cellSizeExt() As SizeF
    ' The pitch from one cell to the next, e.g. a 200x150 cell with 10x10 spacing gives 210x160.
    Return mudtProps.cellSize + mudtProps.cellSpacing
  End Function
  ''' <summary> Returns rectangle of specified cell</summary>
  ''' <param name="cellIndex">Cell to return the rectangle for</param>
  Public Function cellRect(cellIndex As Integer) As System.Drawing.RectangleF
    If cellIndex < 0 Then Return RectangleF.Empty
    ' Cells run row by row. With 2 columns and a 210x160 pitch, index 5 is row 2, column 1, at
    ' (210, 320).
    Dim r As Integer = Math.Floor(cellIndex / mudtProps.numCols)
    Dim c As Integer = cellIndex - mudtProps.numCols * r
    Dim szExt As SizeF = cellSizeExt()
    Dim x As Single = c * szExt.Width
    Dim y As Single = r * szExt.Height
    ' The rectangle uses cellSize and not the pitch, so the spacing gap lies to the right of and
    ' below each cell.
    Return New RectangleF(New PointF(x, y), mudtProps.cellSize)
  End Function

  ''' <summary> Find the index of cell at passed location</summary>
  ''' <param name="loc">Layout-based coords to find cell at</param>
  Public Function cardIndex(loc As PointF) As Integer
    Dim szExt As SizeF = cellSizeExt()
    Dim c As Integer = Math.Floor(loc.X / szExt.Width)
    Dim r As Integer = Math.Floor(loc.Y / szExt.Height)
    Dim ndx As Integer = r * mudtProps.numCols + c
    ' A column at or past numCols is off the right edge of the grid. A point in the spacing gap
    ' falls in a pitch slot but outside cellRect, so it also gives -1.
    If c < mudtProps.numCols Then
      ' verify the point is inside the cell rectangle...
      ' done by comparing against rect...
      If Not (cellRect(ndx).Contains(loc)) Then
        ndx = -1
      End If
    Else
      ndx = -1
    End If
    Return ndx
  End Function

  ''' <summary>Number of rows in the grid</summary>
  Public Function numRows_Get(pageHeight As Single, _
                              Optional ByVal FitType As Type_Fit = Type_Fit.FitWithin) As Integer
    Dim szExt As SizeF = cellSizeExt()
    Dim cellSz As Single = szExt.Height
    ' One spacing is added because the last row needs no trailing gap. E.g. height 490 with a 150
    ' cell and 10 spacing: 500/160 = 3.125, giving 3 rows for FitWithin and 4 for PartFit.
    pageHeight += mudtProps.cellSpacing.Height
    If FitType = Type_Fit.FitWithin Then
      Return Math.Floor(pageHeight / cellSz)
    Else
      Return Math.Ceiling(pageHeight / cellSz)
    End If
  End Function

  ''' <summary>Number of columns in the grid</summary>
  Public Function numCols_Get(pageWidth As Single, _
                              Optional ByVal FitType As Type_Fit = Type_Fit.FitWithin) As Integer
    Dim szExt As SizeF = cellSizeExt()
    Dim cellSz As Single = szExt.Width
    ' Same as numRows_Get: one spacing is added because the last column has no trailing gap.
    pageWidth += mudtProps.cellSpacing.Width
    If FitType = Type_Fit.FitWithin Then
      Return Math.Floor(pageWidth / cellSz)
    Else
      Return Math.Ceiling(pageWidth / cellSz)
    End If
  End Function

  ''' <summary>Number of cells in the grid</summary>
  Public Function numCells_Get(pageSize As SizeF, _
                               Optional ByVal FitType As Type_Fit = Type_Fit.FitWithin) As Integer
    Dim nc As Integer = numCols_Get(pageSize.Width, FitType)
    Dim nr As Integer = numRows_Get(pageSize.Height, FitType)
    ' The number of cards that fit on one page. outPage.Render uses it to split cards into pages.
    Return nr * nc
  End Function
#End Region ' state/statics

#Region "Render"
  ''' <summary> Renders cells within pageRect, location is where origin is moved to before cell rectangle chosen</summary>
  ''' <param name="g">Graphics to draw to</param>
  ''' <param name="cards">Cards to draw</param>
  ''' <param name="rectView">Rectangle in terms of layout to draw cards within</param>
  Public Sub Render(ByVal g As Graphics, ByVal cards As outCards, ByVal rectView As RectangleF)
    ' State is saved so that changes made by card rendering do not leak to the caller.
    Dim gs As Drawing2D.GraphicsState = g.Save
    Dim szExt As SizeF = cellSizeExt()

    ' Compute first and last row/col to draw
    Dim cStart As Integer = Math.Floor(rectView.Left / szExt.Width)
    Dim cLast As Integer = Math.Floor(rectView.Right / szExt.Width)
    Dim rStart As Integer = Math.Floor(rectView.Top / szExt.Height)
    Dim rLast As Integer = Math.Floor(rectView.Bottom / szExt.Height)

    ' restrict logical cell columns to hardware number
    cLast = Math.Min(cLast, mudtProps.numCols - 1)
    ' restrict logical to avail number of rows...
    rLast = Math.Min(rLast, CInt(cards.Count / mudtProps.numCols))

    Dim maxCardNdx As Integer = cards.Count - 1
    For r As Integer = rStart To rLast
      If r > maxCardNdx Then Exit For   ' past end of cards...
      For c As Integer = cStart To cLast
        Dim cardNdx As Integer = r * mudtProps.numCols + c
        ' Cells are row-major, so once an index passes the last card, the rest of this row has no
        ' cards.
        If cardNdx > maxCardNdx Then Exit For ' no more cards....
        Dim cd As outCard = cards(cardNdx)
        If Not (cd Is Nothing) Then
          ' convert from view to cell local coords...
          Dim rect As RectangleF = cellRect(cardNdx)
          Dim loc As PointF = rect.Location
          ' The location is shifted by the view origin so that the top-left of rectView draws at
          ' 0,0.
          loc.X -= rectView.X
          loc.Y -= rectView.Y
          cd.Render(g, loc)
        End If
      Next
    Next

    g.Restore(gs)
  End Sub
  ''' <summary> Renders cells between start and end</summary>
  ''' <param name="g">Graphics object to draw to</param>
  ''' <param name="ndxCard_first">Index of first card to render</param>
  ''' <param name="ndxCard_last">Index of last card to render</param>
  Public Sub Render(ByVal g As Graphics, ByVal cards As outCards, _
                    ByVal ndxCard_first As Integer, ByVal ndxCard_last As Integer)
    ' Restrict card range to avail cards...
    ndxCard_first = Math.Max(ndxCard_first, 0)
    ' The range is clamped to existing cards, so callers can pass a whole page's range even when
    ' the last page is partly filled.
    ndxCard_last = Math.Min(ndxCard_last, cards.Count - 1)
    For ndxCard As Integer = ndxCard_first To ndxCard_last
      Dim cd As outCard = cards(ndxCard)
      If Not (cd Is Nothing) Then
        ' convert from view to cell local coords...
        Dim rect As RectangleF = cellRect(ndxCard)
        Dim loc As PointF = rect.Location
        ' The location is in layout coordinates. The caller sets any translation on g before
        ' calling.
        cd.Render(g, loc)
      End If
    Next

  End Sub
  ''' <summary> Callers translate so that rect starts at 0,0, draws rect outline for each cell in rectView</summary>
  Public Sub Render_OutlineCells(g As Graphics, rectView As RectangleF)
    Dim p As New Pen(Color.Blue, -1) ' 1 pixel wide
    Dim szExt As SizeF = cellSizeExt()
    ' The same rows and columns as Render draws cards in, restricted to the layout's columns
    Dim cLast As Integer = Math.Min(Math.Floor(rectView.Right / szExt.Width), mudtProps.numCols - 1)
    For r As Integer = Math.Floor(rectView.Top / szExt.Height) To Math.Floor(rectView.Bottom / szExt.Height)
      For c As Integer = Math.Floor(rectView.Left / szExt.Width) To cLast
        Dim rect As RectangleF = cellRect(r * mudtProps.numCols + c)
        g.DrawRectangle(p, rect.X - rectView.X, rect.Y - rectView.Y, rect.Width, rect.Height)
      Next
    Next
    p.Dispose()
  End Sub
  Public Sub Render_OutlineCells(g As Graphics, ndxCard_first As Integer, ndxCard_last As Integer)
    Dim p As New Pen(Color.Blue, -1) ' 1 pixel wide
    ' The range is not clamped, so outlines are drawn for every index given, including cells that
    ' hold no card.
    For ndxCard As Integer = ndxCard_first To ndxCard_last
      Dim rect As RectangleF = cellRect(ndxCard)
      g.DrawRectangle(p, rect.X, rect.Y, rect.Width, rect.Height)
    Next
    p.Dispose()
  End Sub
#End Region ' render

#Region "Load/Save State/Clone"
  ''' <summary> Gets a copy of this layout with all same settings</summary>
  Public Function Clone() As outLayout
    ' Only the grid settings are copied. The state node and key prefix keep their defaults in the
    ' clone.
    Dim cl As New outLayout()
    With cl
      .numCol = mudtProps.numCols
      .cellSize = mudtProps.cellSize
      .cellSpacing = mudtProps.cellSpacing
    End With
    Return cl
  End Function

  ''' <summary>Standard OnChanged, can be overridden by descendant classes</summary>
  Overridable Sub OnChanged()
    ' When flgEvents is False, changes are made silently and no Changed is raised.
    If (mflgEvents) Then
      RaiseEvent Changed(Me, New EventArgs())
    End If
  End Sub

  ''' <summary> Load this state to passed layout</summary>
  Sub State_Load(objLayout As outLayout)
    ' State objects are saved/loaded via xdoc, so just save out layout and load props...
    Dim xDoc = New System.Xml.XmlDocument
    ' Values are saved under objLayout's node and prefix but read back under this layout's, so the
    ' two must match for the values to carry over.
    objLayout.State_Save(xDoc)
    State_Load(xDoc)
  End Sub
  ''' <summary> Load this state to passed Xml Doc</summary>
  Sub State_Load(xDoc As System.Xml.XmlDocument) Implements State.IState.State_Load
    State_Load(xDoc, State_Node, State_keyPrefix)
  End Sub
  ''' <summary> Load this state to passed Xml Doc, sNode=node to load from, keyPrefix=Prefix to use</summary>
  Overridable Sub State_Load(xDoc As System.Xml.XmlDocument, sNode As String, keyPrefix As String) Implements State.IState.State_Load
    ' Loading goes to the fields rather than through the setters, so no Changed event is raised
    ' here. The key names must match those in State_Save.
    State.xml_LoadProp(mudtProps.numCols, 1, keyPrefix & "numCols", sNode, xDoc)
    State.xml_LoadProp(mudtProps.cellSize, New SizeF(1, 1), keyPrefix & "crdSize", sNode, xDoc)
    State.xml_LoadProp(mudtProps.cellSpacing, SizeF.Empty, keyPrefix & "crdSpacing", sNode, xDoc)
  End Sub

  ''' <summary> Save this state to passed Xml Doc</summary>
  Sub State_Save(xDoc As System.Xml.XmlDocument) Implements State.IState.State_Save
    State_Save(xDoc, State_Node, State_keyPrefix)
  End Sub
  ''' <summary> Save this state to passed Xml Doc, sNode=node to save to, keyPrefix=Prefix to use</summary>
  Overridable Sub State_Save(xDoc As System.Xml.XmlDocument, sNode As String, keyPrefix As String) Implements State.IState.State_Save
    ' The key names must match State_Load, including the "crd" prefix for cell size and spacing.
    State.xml_SetProp(xDoc, sNode, keyPrefix & "numCols", mudtProps.numCols)
    State.xml_SetProp(xDoc, sNode, keyPrefix & "crdSize", mudtProps.cellSize)
    State.xml_SetProp(xDoc, sNode, keyPrefix & "crdSpacing", mudtProps.cellSpacing)
  End Sub

  ''' <summary>Implemented for IState, Node state is saved/loaded under</summary>
  Property State_Node As String Implements State.IState.State_Node
    Get
      Return mudtProps.stateNode
    End Get
    Set(value As String)
      mudtProps.stateNode = value
    End Set
  End Property
  ''' <summary>Implemented for IState, prefix used when loading props from state</summary>
  Property State_keyPrefix As String Implements State.IState.State_keyPrefix
    Get
      Return mudtProps.StatePrefix
    End Get
    Set(value As String)
      mudtProps.StatePrefix = value
    End Set
  End Property
#End Region ' load/save state/clone

End Class
