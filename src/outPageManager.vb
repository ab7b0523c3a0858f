Imports System.Drawing.Printing
Imports System.IO

''' <summary> Manages a single Page along with sourcing of its cards</summary>
Public Class outPageManager

  Private Structure pageManagerProps
    Dim n As Integer
  End Structure
  Dim mudtProps As New pageManagerProps()
  Private moutPage As New outPage

#Region "Construction"
  Public Sub New()
  End Sub
#End Region ' constr

#Region "Init"
  ''' <summary>Loads all stereo pictures from passed path into the page as cards</summary>
  Sub LoadDir(pth As String)
    ' Get all files from current directory
    Dim objF As FileItem = FileItem.GetFileItem(pth)
    Dim alItms As ArrayList = objF.CShItem.GetFiles()

    ' for each file...
    Dim alPths As New ArrayList
    For Each shItm As ExpTreeLib.CShItem In alItms
      ' only add .jps
      If String.Equals(Path.GetExtension(shItm.Path), ".jps", StringComparison.OrdinalIgnoreCase) Then
        alPths.Add(shItm.Path)
      End If
    Next

    ' Load each picture into page...
    moutPage.init_Paths(CType(alPths.ToArray(GetType(String)), String()))

  End Sub
#End Region ' init

  Public ReadOnly Property objPage As outPage
    Get
      Return moutPage
    End Get
  End Property
  Public ReadOnly Property objDefaultCard As outCard
    Get
      Return moutPage.objDefaultCard
    End Get
  End Property
  Public ReadOnly Property objDefaultView As outView
    Get
      Return moutPage.objDefaultCard.objView
    End Get
  End Property
  Public ReadOnly Property objCards As outCards
    Get
      Return moutPage.objCards
    End Get
  End Property

#Region "Set Bkg Color"
  Public Property bkgColor_Page As Color
    Get
      Return moutPage.BackColor
    End Get
    Set(value As Color)
      moutPage.BackColor = value
    End Set
  End Property
  Public Sub bkgColor_Card_SetAll(ByVal bkgColor As Color)
    ' tell page to set for all
    moutPage.bkgColor_Card_SetAll(bkgColor)
  End Sub
  Public Sub bkgColor_view_SetAll(ByVal bkgColor As Color)
    ' tell page to set for all
    moutPage.bkgColor_view_SetAll(bkgColor)
  End Sub
#End Region ' bkg color

#Region "Obsolete"
  ''' <summary>Initialize a simple test page to render into PageSize</summary>
  ''' <remarks>Obsolete, should remove</remarks>
  Sub init_TestPage(PageSize As SizeF)
    ' inset on page
    Dim insetPos As New PointF(10, 10)
    ' This gives an inset of 10 on every side of the page.
    Dim insetSz As SizeF = New SizeF(PageSize.Width - insetPos.X * 2, PageSize.Height - insetPos.Y * 2)
    Dim inset As New RectangleF(insetPos, insetSz)
    ' card sizes
    Dim cardSize As New SizeF(200, 150)
    Dim cardSpacing As New SizeF(10, 10)
    ' numCol fixed at 2 for now ...
    Dim numCol As Integer = 2
    moutPage.init_Layout(PageSize, inset, cardSize, numCol, cardSpacing)
  End Sub

  ''' <summary>Initialize a simple test page to render into PageSize</summary>
  ''' <remarks>Obsolete, should remove</remarks>
  Sub init_TestPage2(PageSize As SizeF)
    ' Restore page default card settings
    Me.bkgColor_Page = Color.BlueViolet

    Me.objDefaultCard.BackColor = Color.Gold
    Me.objDefaultView.BackColor = Color.Green
    Me.objDefaultView.view_Type = PresData.a_EVBEVELType.ViewTypes.Parallel

    ' margins
    Dim pageMargin As New out_Margin(10)
    Dim cardMargin As New out_Margin(4)
    Dim cardSpacing As New SizeF(10, 10)

    ' for Page ------ start
    ' NumCol to 2
    Dim numCol As Integer = 2
    ' NumRow to 3
    Dim numRow As Integer = 3
    ' FitLayout sets the default card size from the column and row counts, so it must come before
    ' the default card is relaid below.
    FitLayout(numCol, numRow, PageSize, pageMargin, cardSpacing)
    ' for page ---- end

    ' for DefaultCard
    Me.objDefaultCard.init_Layout(objDefaultCard.Size, cardMargin)

  End Sub
#End Region ' obsolete
  Public Sub FitLayout(NumCol As Integer, NumRow As Integer, pageSize As SizeF, pageMargin As out_Margin, cardSpacing As SizeF)
    moutPage.init_Layout_FitNumColRow(pageSize, pageMargin, NumCol, NumRow, cardSpacing)
  End Sub
  Public Sub FitLayout(PageSize As SizeF, pageMargin As out_Margin, CardSize As SizeF, cardSpacing As SizeF)
    moutPage.init_Layout_FitCardSize(PageSize, pageMargin, CardSize, cardSpacing)
  End Sub

  ''' <summary>Render passed PageNum</summary>
  Sub Render(g As Graphics, Optional PageNum As Integer = 1)
    ' PageNum is 1-based, and page 1 starts at the first card.
    moutPage.Render(g, PageNum)
  End Sub
#Region "PrintRect"
  Sub Render_printRect(g As Graphics)
    ' hatched pen
    Dim brHatch As New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.DottedGrid, Color.White)
    Dim pn As New Pen(brHatch, 1)
    Dim rect As New Rectangle(20, 30, 40, 50)
    g.DrawRectangle(pn, rect)
    pn.Dispose()
    brHatch.Dispose()
  End Sub
#End Region ' rprint

End Class
