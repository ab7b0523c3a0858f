' Lays out a page holding two cards, top and bottom, and saves and restores that arrangement as
' XML. The constructor clones the inherited default card twice into objCards, index 0 for top and
' index 1 for bottom. It tags the bitmaps, cards and views with Type_TopBottom, then applies the
' AmazingCard layout. Each initLayout method sets up the page, the default card and the default
' view first, then copies the default card and view into both cards, so that order must hold. The
' objCard and objView properties map Type_TopBottom to those objects, and State_Load and
' State_Save use them to reach every part under prefixed keys.
Option Strict On

Imports belleroLib
Imports PresData.a_EVBEVELType

Public Class outPageManager_TwinCard
	Inherits outPageManager


	''' <summary>
	''' Selects which card a lookup means: Top is objCards(0), Bot is objCards(1) and DefTopBot is
	''' the inherited default card.
	''' </summary>
	Enum Type_TopBottom
		DefTopBot
		Top
		Bot
	End Enum
	''' <summary>
	''' XML node names under which State_Load and State_Save keep each group of settings; dummyVar
	''' exists because a Visual Basic structure must declare at least one instance member.
	''' </summary>
	Private Structure StateProps
		Public Const node_page As String = "pageSettings"
		Public Const node_card As String = "cardSettings"
		Public Const node_view As String = "viewSettings"
		Public Const node_overlay As String = "overlays"
		Dim dummyVar As Integer
	End Structure

	Private mobjBM_Top As New Bitmap_GDI
	Private mobjBM_Bot As New Bitmap_GDI

	Public Sub New()
		mobjBM_Top.Tag = Type_TopBottom.Top
		mobjBM_Bot.Tag = Type_TopBottom.Bot

		Dim card As outCard

		' Both cards start as clones of the default card. The Tag on card and view tells top from
		' bottom, and the Add order puts top at index 0 and bottom at index 1, which objCard
		' relies on.
		card = objDefaultCard.Clone
		card.Tag = Type_TopBottom.Top
		card.objView.Tag = Type_TopBottom.Top
		Me.objCards.Add(card)
		card = objDefaultCard.Clone
		card.Tag = Type_TopBottom.Bot
		card.objView.Tag = Type_TopBottom.Bot
		Me.objCards.Add(card)

		Me.initLayout_AmazingCard()
	End Sub

	''' <summary>
	''' Reads the screen DPI through a throwaway form's Graphics, X from DpiX and Y from DpiY; both
	''' objects are disposed before returning.
	''' </summary>
	Private Function getDisplayResolution() As PointF
		Dim frm As New Form
		Dim g As Graphics = frm.CreateGraphics
		getDisplayResolution = New PointF(g.DpiX, g.DpiY)
		g.Dispose()
		frm.Dispose()
	End Function

	''' <summary>
	''' All sizes here are in inches, matching the Inch render units set below.
	''' </summary>
	Public Sub initLayout_AmazingCard()
		Dim numCol As Integer
		Dim pageSize As SizeF
		Dim pageMargin As out_Margin
		Dim cardSize As SizeF
		Dim cardMargin As out_Margin
		Dim spaceSize As SizeF
		Dim viewResolution As PointF

		numCol = 1

		pageSize = New SizeF(5.82!, 3.92!)
		pageMargin = New out_Margin(0.365!, 0.0!, 0.04!, 0.04!)
		cardSize = New SizeF(5.0!, 1.5!)
		cardMargin = New out_Margin(0.0!, 0.0!, 0.05!, 0.05!)
		' The gap height is what remains of the page height after two card heights and the page's
		' top and bottom margins: 3.92 - 2 × 1.5 = 0.92 inch, less those two margins.
		spaceSize = New SizeF(1.0!, pageSize.Height - 2 * cardSize.Height - pageMargin.top - pageMargin.bottom)

		viewResolution = getDisplayResolution()

		With Me.objPage
			.render_Unit = GraphicsUnit.Inch
			.init_Layout(pageSize, pageMargin, cardSize, numCol, spaceSize)
		End With
		With Me.objDefaultCard
			' State_Reset reloads every stored property, bkgColor included, so the current
			' background color is kept aside and put back.
			Dim BackColor As Color = .BackColor
			.State_Reset()
			.BackColor = BackColor
			.render_Unit = GraphicsUnit.Inch
			.init_Layout(cardSize, cardMargin)
			.objView.render_Resolution = viewResolution
		End With
		With Me.objDefaultView
			.render_Unit = GraphicsUnit.Inch
			.view_Type = ViewTypes.Parallel
		End With
		' Each card copies the default card through an XML round trip, then gets its own
		' background color back; this must run after the default card is configured above.
		With Me.objCards(0)
			Dim BackColor As Color = .BackColor
			.State_Load(Me.objDefaultCard)
			.BackColor = BackColor
		End With
		With Me.objCards(1)
			Dim BackColor As Color = .BackColor
			.State_Load(Me.objDefaultCard)
			.BackColor = BackColor
		End With
		' The views of both cards are filled from the default view in the same way, keeping their
		' own background colors.
		With Me.objCards(0).objView
			Dim BackColor As Color = .BackColor
			.State_Load(Me.objDefaultView)
			.BackColor = BackColor
		End With
		With Me.objCards(1).objView
			Dim BackColor As Color = .BackColor
			.State_Load(Me.objDefaultView)
			.BackColor = BackColor
		End With
	End Sub
	''' <summary>
	''' Alternative layout: unlike AmazingCard it uses a fixed 0.45 inch gap, a layout cell (5 ×
	''' 1.7) slightly shorter than the card (5 × 1.75), and no card margin.
	''' </summary>
	Public Sub initLayout_3DPixCard()
		Dim numCol As Integer
		Dim pageSize As SizeF
		Dim pageMargin As out_Margin
		Dim cardSize, spaceSize As SizeF
		Dim cardMargin As out_Margin
		Dim cardLayoutSize As SizeF
		Dim viewResolution As PointF

		numCol = 1
		pageSize = New SizeF(6.0!, 4.0!)
		pageMargin = New out_Margin(0.5!, 0.5!, 0.05!, 0.05!)
		cardLayoutSize = New SizeF(5.0!, 1.7!)
		spaceSize = New SizeF(1.0!, 0.45!)
		cardSize = New SizeF(5.0!, 1.75!)
		cardMargin = New out_Margin(0, 0, 0, 0)

		viewResolution = getDisplayResolution()

		With Me.objPage
			.render_Unit = GraphicsUnit.Inch
			.init_Layout(pageSize, pageMargin, cardSize, numCol, spaceSize)
			.layoutCellSize = cardLayoutSize
		End With

		With Me.objDefaultCard
			Dim BackColor As Color = .BackColor
			.State_Reset()
			.BackColor = BackColor
			.render_Unit = GraphicsUnit.Inch
			.init_Layout(cardSize, cardMargin)
			.objView.render_Resolution = viewResolution
		End With

		With Me.objDefaultView
			.render_Unit = GraphicsUnit.Inch
			.view_Type = ViewTypes.Parallel
		End With

		With Me.objCards(0)
			Dim BackColor As Color = .BackColor
			.State_Load(Me.objDefaultCard)
			.BackColor = BackColor
			' Set after State_Load, because State_Load overwrites RotateFlip with the default
			' card's value; this turns only the top card by 180 degrees.
			.RotateFlip = RotateFlipType.Rotate180FlipNone
		End With
		With Me.objCards(1)
			Dim BackColor As Color = .BackColor
			.State_Load(Me.objDefaultCard)
			.BackColor = BackColor
		End With

		With Me.objCards(0).objView
			Dim BackColor As Color = .BackColor
			.State_Load(Me.objDefaultView)
			.BackColor = BackColor
		End With
		With Me.objCards(1).objView
			Dim BackColor As Color = .BackColor
			.State_Load(Me.objDefaultView)
			.BackColor = BackColor
		End With
	End Sub

	''' <summary>
	''' Default property, so manager(Type_TopBottom.Top) gives the top card's view. DefTopBot yields
	''' the default card's own view, not objDefaultView, and an integer cast outside the enum yields
	''' Nothing.
	''' </summary>
	Default Public ReadOnly Property objView(ByVal TopBotType As Type_TopBottom) As outView
		Get
			Select Case TopBotType
				Case Type_TopBottom.Top, Type_TopBottom.Bot, Type_TopBottom.DefTopBot
					Return Me.objCard(TopBotType).objView
				Case Else
					Return Nothing
			End Select
		End Get
	End Property
	''' <summary>
	''' Any value outside the three enum members returns Nothing, so callers passing an arbitrary
	''' cast value must check for it.
	''' </summary>
	Public ReadOnly Property objCard(ByVal TopBotType As Type_TopBottom) As outCard
		Get
			Select Case TopBotType
				Case Type_TopBottom.Top
					Return Me.objCards(0)
				Case Type_TopBottom.Bot
					Return Me.objCards(1)
				Case Type_TopBottom.DefTopBot
					Return Me.objDefaultCard
				Case Else
					Return Nothing
			End Select
		End Get
	End Property
	ReadOnly Property objBMTop() As Bitmap_GDI
		Get
			Return mobjBM_Top
		End Get
	End Property
	ReadOnly Property objBMBot() As Bitmap_GDI
		Get
			Return mobjBM_Bot
		End Get
	End Property


	Public Sub State_Load(ByVal xDoc As System.Xml.XmlDocument)
		Dim i As Integer
		Dim numOvl As Integer
		Dim overlays() As outOverlay
		Dim Type_Ovl As outOverlay.Type_Overlay
		Dim ovlPrefix As String

		' Load order is page, cards, views, then overlays. The 'def.', 'top.' and 'bot.' prefixes
		' keep the three cards' or views' keys apart inside one shared node.
		Me.objPage.State_Load(xDoc, StateProps.node_page, "page.")

		Me.objCard(Type_TopBottom.DefTopBot).State_Load(xDoc, StateProps.node_card, "def.")
		Me.objCard(Type_TopBottom.Top).State_Load(xDoc, StateProps.node_card, "top.")
		Me.objCard(Type_TopBottom.Bot).State_Load(xDoc, StateProps.node_card, "bot.")

		Me.objView(Type_TopBottom.DefTopBot).State_Load(xDoc, StateProps.node_view, "def.")
		Me.objView(Type_TopBottom.Top).State_Load(xDoc, StateProps.node_view, "top.")
		Me.objView(Type_TopBottom.Bot).State_Load(xDoc, StateProps.node_view, "bot.")

		' numOverlay defaults to 0 when absent; the views then keep whatever overlays they already
		' had.
		State.xml_LoadProp(numOvl, 0, "numOverlay", StateProps.node_overlay, xDoc)
		If numOvl > 0 Then
			ReDim overlays(numOvl - 1)
			For i = 1 To numOvl Step 1
				' Keys are numbered from 1, so the second overlay uses 'ol2.' and lands in
				' overlays(1). Its type is read first so getOverlay can build the matching object
				' before that object loads its own settings.
				ovlPrefix = "ol" & i.ToString & "."
				Type_Ovl = CType(State.xml_GetProp(xDoc, StateProps.node_overlay, ovlPrefix & "overlay_type", -1), outOverlay.Type_Overlay)
				overlays(i - 1) = outOverlay.getOverlay(Type_Ovl)
				overlays(i - 1).State_Load(xDoc, StateProps.node_overlay, ovlPrefix)
			Next
			' The same array is handed to all three views.
			Me.objView(Type_TopBottom.DefTopBot).overlays = overlays
			Me.objView(Type_TopBottom.Top).overlays = overlays
			Me.objView(Type_TopBottom.Bot).overlays = overlays
		End If

	End Sub

	Public Sub State_Save(ByVal xDoc As System.Xml.XmlDocument)
		Me.objPage.State_Save(xDoc, StateProps.node_page, "page.")

		Me.objCard(Type_TopBottom.DefTopBot).State_Save(xDoc, StateProps.node_card, "def.")
		Me.objCard(Type_TopBottom.Top).State_Save(xDoc, StateProps.node_card, "top.")
		Me.objCard(Type_TopBottom.Bot).State_Save(xDoc, StateProps.node_card, "bot.")

		Me.objView(Type_TopBottom.DefTopBot).State_Save(xDoc, StateProps.node_view, "def.")
		Me.objView(Type_TopBottom.Top).State_Save(xDoc, StateProps.node_view, "top.")
		Me.objView(Type_TopBottom.Bot).State_Save(xDoc, StateProps.node_view, "bot.")

		' Only the default view's overlays are written, since State_Load gives all three views the
		' same set. With none, numOverlay is not written, and a later load leaves the views'
		' overlays as they are.
		With Me.objView(Type_TopBottom.DefTopBot)
			If .overlays.Length > 0 Then
				State.xml_SetProp(xDoc, StateProps.node_overlay, "numOverlay", .overlays.Length.ToString)
				For i As Integer = 0 To .overlays.Length - 1 Step 1
					.overlay(i).State_Save(xDoc, StateProps.node_overlay, "ol" & (i + 1).ToString & ".")
				Next
			End If
		End With
	End Sub
End Class
