Option Explicit On 

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO

Public Class outPage : Inherits outRoot
  Private Structure outPageProps
    'View Layout properties
    Dim CardLayout_viewloc As PointF
  End Structure

  Dim mudtProps As New outPageProps()

  Public Event ChangedPage()
  Private moutCards As New outCards
  Private moutDefCard As New outCard

  ''' <summary>
  ''' WithEvents ties moutLayout.Changed to moutLayout_Changed. Assigning a new layout moves the
  ''' handler to the new object.
  ''' </summary>
  Private WithEvents moutLayout As New outLayout

  Public Sub New()
    MyBase.New(outRoot.Type_out.page)
  End Sub

  ''' <summary> Load all passed image paths into page as cards</summary>
  Sub init_Paths(ByVal paths As String())
    ' One bitmap is reused for every file and is disposed once after the loop.
    Dim b As New belleroLib.Bitmap_GDI
    For Each file As String In paths
      ' Each file has its own Try, so a missing or failing file is skipped and the remaining paths
      ' still load.
      Try
        ' If file path doesn't exist throw exception
        If Not IO.File.Exists(file) Then
          Throw New System.Exception("Source file does not exist")
        End If

        ' Add new default card to end of slideshow, set it to dimensions specified
        Dim card As outCard = moutDefCard.Clone
        ' load/render in background...
        If b.Load_WithStereoAutoDetect(file) Then
          card.objView.LoadRenderToBuff(b)
        End If

        ' add to cards...
        moutCards.Add(card)
      Catch ex As System.Exception
      End Try
    Next
    b.Dispose()
  End Sub
  ''' <summary>Initializes layout to fit in pageSize, inside margin, cards of cardSize</summary>
  Sub init_Layout(PageSize As SizeF, pageMargin As out_Margin, _
                      cardSize As SizeF, numCol As Integer, cellSpacing As SizeF)
    Me.Size = PageSize
    Me.Margin = pageMargin
    ' The default card is sized to the same cardSize as the layout cell, so each card fills its
    ' cell.
    moutDefCard.init_Layout(cardSize)
    moutLayout.init_Layout(numCol, cardSize, cellSpacing)
  End Sub
  ''' <summary>Initialize layout to fit within passed LayoutRect on page using passed numCol, </summary>
  Sub init_Layout(PageSize As SizeF, LayoutRect As RectangleF, _
                  cardSize As SizeF, numCol As Integer, cellSpacing As SizeF)
    init_Layout(PageSize, New out_Margin(PageSize, LayoutRect), cardSize, numCol, cellSpacing)
  End Sub
  ''' <summary> Layout cell size based on pageSize, pageMargin, NumCol, NumRow and cardSpacing</summary>
  Sub init_Layout_FitNumColRow(pageSize As SizeF, pageMargin As out_Margin, NumCol As Integer, NumRow As Integer, cardSpacing As SizeF)
    ' First compute page size by subtracting margins...
    Dim rect As RectangleF = pageMargin.ToRectF(pageSize)

    ' Then compute size of a card from pageSize, numCol/Row and cardSpacing
    ' Adding one spacing before dividing makes n cells plus n-1 gaps fill the inner rectangle.
    ' E.g. 580x470 inside, spacing 10, 2x3 gives (590/2-10, 480/3-10) = 285x150. NumCol and NumRow
    ' must be non-zero.
    Dim cellSz As SizeF = rect.Size + cardSpacing ' get cell size, which includes spacing 
    ' then add factor in
    cellSz.Width = cellSz.Width / NumCol
    cellSz.Height = cellSz.Height / NumRow
    ' remove spacing from card size
    cellSz -= cardSpacing
    ' then set initial layout
    init_Layout(pageSize, pageMargin, cellSz, NumCol, cardSpacing)
  End Sub
  Sub init_Layout_FitCardSize(pageSize As SizeF, pageMargin As out_Margin, _
                              cardSize As SizeF, cardSpacing As SizeF)
    ' Lay out cards of cardSize, then take as many columns as fit within the page's inner width
    init_Layout(pageSize, pageMargin, cardSize, 1, cardSpacing)
    moutLayout.numCol = moutLayout.numCols_Get(pageMargin.ToRectF(pageSize).Width)
  End Sub
  Public ReadOnly Property objDefaultCard As outCard
    Get
      Return moutDefCard
    End Get
  End Property
  Public Sub objDefaultCard_Set(ByRef objCard As outCard)
    ' The passed object is held, not copied, so later changes by the caller show up in this page.
    moutDefCard = objCard
  End Sub
  Public ReadOnly Property objCards As outCards
    Get
      Return moutCards
    End Get
  End Property
  Public Sub objCards_Set(ByRef objCards As outCards)
    moutCards = objCards
  End Sub
  Private Sub objLayout_Set(ByRef objLayout As outLayout)
    moutLayout = objLayout
  End Sub
#Region "base"
  ' flgEvents is propagated to sub-objects here
  Public Overrides Property flgEvents As Boolean
    Get
      Return MyBase.flgEvents
    End Get
    Set(value As Boolean)
      ' Only the objects held at this moment get the flag. Objects set later through the _Set
      ' methods keep their own setting.
      MyBase.flgEvents = value
      moutDefCard.flgEvents = value
      moutCards.flgEvents = value
      moutLayout.flgEvents = value
    End Set
  End Property
#End Region ' base

#Region "Layout"
  Public Property layoutCellSize As SizeF  ' size of grid cell for each card to go into...
    Get
      Return moutLayout.cellSize
    End Get
    Set(value As SizeF)
      moutLayout.cellSize = value
    End Set
  End Property

  Public Property layoutCellSpacing As SizeF ' space between cells in grid
    Get
      Return moutLayout.cellSpacing
    End Get
    Set(value As SizeF)
      moutLayout.cellSpacing = value
    End Set
  End Property

  ''' <summary>Number of columns</summary>
  Public Property numCol As Integer
    Get
      Return moutLayout.numCol
    End Get
    Set(value As Integer)
      moutLayout.numCol = value
    End Set
  End Property

#Region "layout view loc"
  Public Property CardLayout_viewloc As PointF
    Get
      Return mudtProps.CardLayout_viewloc
    End Get
    Set(ByVal value As PointF)
      If value <> mudtProps.CardLayout_viewloc Then
        mudtProps.CardLayout_viewloc = value
        OnChanged()
      End If
    End Set
  End Property
#End Region ' viewloc
#End Region ' layout

  ''' <summary>
  ''' The default card is set as well, so cards added later by init_Paths (cloned from it) get the
  ''' same colour.
  ''' </summary>
  Public Sub bkgColor_Card_SetAll(ByVal bkgColor As Color)
    ' set default card color...
    Me.moutDefCard.BackColor = bkgColor
    ' and all current cards....
    For Each card As outCard In moutCards
      card.BackColor = bkgColor
    Next
  End Sub
  Public Sub bkgColor_view_SetAll(ByVal bkgColor As Color)
    ' set default view color...
    Me.moutDefCard.objView.BackColor = bkgColor
    ' set all current cards...
    For Each card As outCard In moutCards
      card.objView.BackColor = bkgColor
    Next
  End Sub

#Region "Render"
  ''' <summary>Render using PageSize</summary>
  Public Overrides Sub Render(g As Graphics)
    Render(g, 1)
  End Sub
  ''' <summary> Renders using Page Size for passed page num</summary>
  Public Overloads Sub Render(g As Graphics, PageNum As Integer)
    Render_Begin(g)

    ' compute view region...
    Dim rectView As RectangleF = Me.Margin.ToRectF(Me.Size)
    Dim numCells As Integer
    numCells = moutLayout.numCells_Get(rectView.Size)
    Dim ncStart, ncLast As Integer
    ' PageNum is 1-based. E.g. with 6 cells per page, page 2 covers cards 6 to 11.
    ncStart = (PageNum - 1) * numCells
    ncLast = PageNum * numCells - 1
    If ncLast >= 0 And ncStart < moutCards.Count Then
      ' This shifts the drawing up by the top of the page's first cell, so that row draws at the
      ' top. E.g. with a 160 pitch and 2 columns, page 2 starts at row 3, y = 480.
      g.TranslateTransform(0, -moutLayout.cellRect(ncStart).Top)
      moutLayout.Render(g, moutCards, ncStart, ncLast)
    End If

    If Me.flgLayoutGrid Then
      moutLayout.Render_OutlineCells(g, ncStart, ncLast)
    End If

    ' end
    MyBase.Render_End(g)
  End Sub
#End Region ' render

#Region "State/..."
  ''' <summary>Return a copy of this page with all current settings</summary>
  Overloads Function Clone(Optional flgWithCards As Boolean = False) As outPage
    Dim ci As New outPage()
    ' clone base settings...
    Me.Clone_fill(ci)
    With ci
      ' We set/copy settings here 
      .CardLayout_viewloc = Me.mudtProps.CardLayout_viewloc
      ' objLayout_Set goes through the WithEvents field, so the cloned layout's Changed reaches
      ' the clone and not this page.
      .objLayout_Set(Me.moutLayout.Clone())
      .objDefaultCard_Set(Me.moutDefCard.Clone)
      ' Without flgWithCards, the clone has an empty card list.
      If flgWithCards Then
        For Each cd As outCard In Me.moutCards
          .objCards.Add(cd.Clone)
        Next
      End If
    End With

    Return ci
  End Function
  Private Sub moutLayout_Changed(sender As Object, e As EventArgs) Handles moutLayout.Changed
    ' A change to the layout is reported as a change to the page.
    MyBase.OnChanged()
  End Sub
  ''' <summary> Load from passed outPage</summary>
  Public Overloads Sub State_Load(ByVal objPage As outPage)
    MyBase.State_Load(objPage)
  End Sub
  Public Overrides Sub State_Load(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
    MyBase.State_Load(xDoc, sNode, keyPrefix)
    ' Carry down keyPrefix with additional prefix of sub-object, here "Layout_"
    moutLayout.State_Load(xDoc, sNode, keyPrefix & "Layout_")
    ' The key must match the one written in State_Save.
    State.xml_LoadProp(mudtProps.CardLayout_viewloc, PointF.Empty, keyPrefix & "Layout_ViewLoc", sNode, xDoc)
  End Sub

  Public Overrides Sub State_Save(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
    MyBase.State_Save(xDoc, sNode, keyPrefix)
    moutLayout.State_Save(xDoc, sNode, keyPrefix & "Layout_")
    State.xml_SetProp(xDoc, sNode, keyPrefix & "Layout_ViewLoc", mudtProps.CardLayout_viewloc)
  End Sub
#End Region ' state/...
End Class
