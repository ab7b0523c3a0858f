' Provides the common base for pages, cards, views and overlays: layout properties, change events,
' a render frame and XML persistence. outRoot keeps all persisted values in one outRoot_props
' instance. Most setters raise Changed only when the value really changes and flgEvents is on.
' Render_Begin saves the Graphics state and applies units, clip, background, translation, margin
' and rotate/flip; it must be paired with Render_End, which draws overlays and an optional layout
' grid and then restores that state. State_Load and State_Save store each property under keyPrefix
' plus a name in a given XML node, and State_Load(outRoot) copies another object through a
' save-then-load round trip.
Option Strict On

Imports PresData
Imports System.Collections

''' <summary>
''' Holds every property an outRoot persists; outRootProps can replace or hand out the whole set at
''' once.
''' </summary>
Public Class outRoot_props
	Public outType As outRoot.Type_out
	Public stateNode, statePrefix As String
	Public name As String = String.Empty
	Public bkgColor As Color
	Public Loc As PointF
	Public Size As SizeF
	Public Margin As New out_Margin
	Public RotateFlip As RotateFlipType
	Public render_Unit As GraphicsUnit
	Public render_Scaling As Single = 1

	''' <summary>
	''' Copies field by field; Margin goes through its own Clone rather than being shared by
	''' reference, while the other fields are value types or strings.
	''' </summary>
	Public Function clone() As outRoot_props
		clone = New outRoot_props
		With clone
			.outType = Me.outType
			.stateNode = Me.stateNode
			.statePrefix = Me.statePrefix
			.name = Me.name
			.bkgColor = Me.bkgColor
			.Loc = Me.Loc
			.Size = Me.Size
			.Margin = Me.Margin.Clone
			.RotateFlip = Me.RotateFlip
			.render_Unit = Me.render_Unit
			.render_Scaling = Me.render_Scaling
		End With

	End Function
End Class


Public MustInherit Class outRoot
	Implements State.IState
	Enum Type_out
		page
		card
		view
		overlay
	End Enum
	Public Event BackColorChanged(ByVal sender As Object, ByVal e As EventArgs)
	Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)

	''' <summary>
	''' Store behind almost every property here; only the outRootProps setter replaces it wholesale.
	''' </summary>
	Private moutProps As New outRoot_props
	Private mOverlays As New ArrayList()
	Private mobjTag As Object
	''' <summary>
	''' Gates only the Changed event; BackColorChanged is raised regardless of it.
	''' </summary>
	Private mflgEvents As Boolean
	Private mflgLayoutGrid As Boolean
	''' <summary>
	''' Saved by Render_Begin and restored by Render_End. Because it is one field, each Begin on an
	''' object must be closed by its End before the next Begin, or the earlier state is lost.
	''' </summary>
	Private mgState As Drawing2D.GraphicsState

	MustOverride Sub Render(ByVal g As Graphics)

	Protected Sub New(ByVal outType As Type_out)

		With Me.moutProps
			.outType = outType
			.stateNode = "outSettings"
			' Default XML location: for Type_out.card the prefix is 'outcard.', so its background
			' color key is 'outcard.bkgColor' under 'outSettings'.
			.statePrefix = "out" & outType.ToString & "."

			.render_Unit = GraphicsUnit.Pixel
			.render_Scaling = 1.0!
		End With
		Me.mflgEvents = True
	End Sub


	''' <summary>
	''' The getter hands out the live props object, so edits made through it raise no events. The
	''' setter stores a clone and raises Changed, but not BackColorChanged.
	''' </summary>
	Public Property outRootProps() As outRoot_props
		Get
			Return moutProps
		End Get
		Set(ByVal Value As outRoot_props)
			moutProps = Value.clone
			Me.OnChanged()
		End Set
	End Property
	Public Property Location() As PointF
		Get
			Return moutProps.Loc
		End Get
		Set(ByVal Value As PointF)
			If Value <> moutProps.Loc Then
				moutProps.Loc = Value
				Me.OnChanged()
			End If
		End Set
	End Property
	Public Property Size() As SizeF
		Get
			Return moutProps.Size
		End Get
		Set(ByVal Value As SizeF)
			If Value <> moutProps.Size Then
				moutProps.Size = Value
				Me.OnChanged()
			End If
		End Set
	End Property
	Public Property Margin() As out_Margin
		Get
			Return moutProps.Margin
		End Get
		Set(ByVal Value As out_Margin)
			If Value <> moutProps.Margin Then
				moutProps.Margin = Value
				Me.OnChanged()
			End If
		End Set
	End Property
	''' <summary>
	''' The setter writes left and top straight from the rectangle and derives right and bottom from
	''' Size. With Size 5 × 1.5, setting (0.1, 0.05)-(4.9, 1.45) gives right 5 - 4.9 = 0.1 and
	''' bottom 1.5 - 1.45 = 0.05. It edits the margin in place, raises no Changed, and needs Size
	''' set first.
	''' </summary>
	Public Property MarginedBounds As RectangleF
		Get
			Return moutProps.Margin.ToRectF(moutProps.Size)
		End Get
		Set(ByVal Value As RectangleF)
			With moutProps.Margin
				.left = Value.Left
				.top = Value.Top
				.right = moutProps.Size.Width - Value.Right
				.bottom = moutProps.Size.Height - Value.Bottom
			End With
		End Set
	End Property
	Public Property RotateFlip() As RotateFlipType
		Get
			Return moutProps.RotateFlip
		End Get
		Set(ByVal Value As RotateFlipType)
			If Not Value = moutProps.RotateFlip Then
				moutProps.RotateFlip = Value
				Me.OnChanged()
			End If
		End Set
	End Property
	Public Property BackColor() As System.Drawing.Color
		Get
			Return moutProps.bkgColor
		End Get
		Set(ByVal Value As System.Drawing.Color)
			If Value <> moutProps.bkgColor Then
				moutProps.bkgColor = Value
				RaiseEvent BackColorChanged(Me, New EventArgs)
				Me.OnChanged()
			End If
		End Set
	End Property
	Public Property render_Unit() As System.Drawing.GraphicsUnit
		Get
			Return moutProps.render_Unit
		End Get
		Set(ByVal Value As System.Drawing.GraphicsUnit)
			If Not moutProps.render_Unit = Value Then
				moutProps.render_Unit = Value
				Me.OnChanged()
			End If
		End Set
	End Property
	Public Property render_Scaling() As Single
		Get
			Return moutProps.render_Scaling
		End Get
		Set(ByVal Value As Single)
			' Unlike the other layout setters, a new scaling raises no Changed.
			If Not Value = moutProps.render_Scaling Then
				moutProps.render_Scaling = Value
			End If
		End Set
	End Property
	Public Overridable Property flgEvents() As Boolean
		Get
			Return mflgEvents
		End Get
		Set(ByVal Value As Boolean)
			mflgEvents = Value
		End Set
	End Property
	Public ReadOnly Property outType() As Type_out
		Get
			Return moutProps.outType
		End Get
	End Property
	Public Property name() As String
		Get
			Return moutProps.name
		End Get
		Set(ByVal Value As String)
			moutProps.name = Value
		End Set
	End Property
	Public Property Tag() As Object
		Get
			Return mobjTag
		End Get
		Set(ByVal Value As Object)
			mobjTag = Value
		End Set
	End Property
	Public Property flgLayoutGrid() As Boolean
		Get
			Return mflgLayoutGrid
		End Get
		Set(ByVal Value As Boolean)
			If mflgLayoutGrid <> Value Then
				mflgLayoutGrid = Value
				Me.OnChanged()
			End If
		End Set
	End Property
	''' <summary>
	''' Applies the margin to the box placed at Loc with Size, giving the inner rectangle in the
	''' parent's coordinates.
	''' </summary>
	Public Function viewRect_get() As RectangleF
		With moutProps
			Return .Margin.ToRectF(New RectangleF(.Loc, .Size))
		End With
	End Function

	''' <summary>
	''' The two shorter overloads fill in Loc, and then a rectangle of Loc and Size plus this
	''' object's Margin, so all drawing setup runs through the three-argument form.
	''' </summary>
	Protected Sub Render_Begin(ByVal g As Graphics)
		Me.Render_Begin(g, moutProps.Loc)
	End Sub
	Protected Overridable Sub Render_Begin(ByVal g As Graphics, ByVal loc As PointF)
		'margin
		Me.Render_Begin(g, New RectangleF(loc, moutProps.Size), moutProps.Margin)
	End Sub
	Protected Overridable Sub Render_Begin(ByVal g As Graphics, _
							ByVal destRect As RectangleF, _
							ByVal margin As out_Margin)

		' Saved before any change so Render_End can undo unit, scale, clip and transform together.
		mgState = g.Save

		'PAGE SCALING SET
		g.PageUnit = moutProps.render_Unit
		g.PageScale = moutProps.render_Scaling

		' Unit and scale are set before the clip, so destRect and the margin are taken in render
		' units.
		g.SetClip(ClipPath(destRect), Drawing2D.CombineMode.Intersect)

		'color
		If Not moutProps.bkgColor.IsEmpty Then
			g.Clear(moutProps.bkgColor)
		End If

		'Begining relative to start loc 
		g.TranslateTransform(destRect.X, destRect.Y)

		'MARGIN
		If Not margin.IsEmpty Then
			' The margin rectangle is computed from destRect's size in the already translated
			' frame; it is clipped and becomes the new origin, so content draws from (0,0) at the
			' margin's top-left.
			Dim marginRect As RectangleF = margin.ToRectF(destRect.Size)
			g.SetClip(ClipPath(marginRect), Drawing2D.CombineMode.Intersect)
			g.TranslateTransform(marginRect.Left, marginRect.Top)
		End If

		'rotateFlip stuff
		If Me.RotateFlip <> RotateFlipType.RotateNoneFlipNone Then
			' Rotation pivots on the centre of Size: move there, put the rotate/flip matrix ahead
			' of the current transform, then move back. With a matrix turning (x, y) into (-x, -y)
			' on a 5 × 1.75 box, (0,0) maps to (5, 1.75), so content stays inside the same box.
			Dim xHalf As Single = Me.Size.Width / 2
			Dim yHalf As Single = Me.Size.Height / 2
			g.TranslateTransform(xHalf, yHalf)
			Dim mx As Drawing2D.Matrix = a_EVBEVELType.RF_GetTransformMatrix(Me.RotateFlip)
			mx.Multiply(g.Transform, Drawing2D.MatrixOrder.Append)
			g.Transform = mx
			g.TranslateTransform(-xHalf, -yHalf)
		End If

	End Sub
	''' <summary>
	''' Clips are set as paths and the rotate/flip is set as the whole transform: on Mono, a clip
	''' rectangle under a rotation or flip comes out empty, and MultiplyTransform moves a clip
	''' already set.
	''' </summary>
	Private Shared Function ClipPath(ByVal rect As RectangleF) As Drawing2D.GraphicsPath
		ClipPath = New Drawing2D.GraphicsPath
		ClipPath.AddRectangle(rect)
	End Function
	Protected Overridable Sub Render_End(ByVal g As Graphics)
		'Overlays
		Dim oOvl As outOverlay
		' Overlays and the grid draw inside the frame Render_Begin set up, before the state is
		' restored.
		For Each oOvl In mOverlays
			oOvl.Render(g)
		Next

		If mflgLayoutGrid Then
			Render_LayoutGrid(g)
		End If

		g.Restore(mgState)
	End Sub

	''' <summary>
	''' Draws nested gray rectangles 0.1 unit apart over the whole Size, each labelled with its
	''' inset, then the margin rectangle in red. When there is a margin, it first undoes
	''' Render_Begin's margin translation and clip, and restores both at the end.
	''' </summary>
	Private Sub Render_LayoutGrid(ByVal g As Graphics)
		Dim sThis As String

		Dim clipOld As Region
		Dim outRect As RectangleF
		Dim outRectM As RectangleF

		With moutProps
			clipOld = g.Clip
			outRect = New RectangleF(PointF.Empty, .Size)
			outRectM = outRect
			Dim spaceSize As New SizeF(0.1!, 0.1!)

			Dim GridPen As New Pen(Color.DarkGray, -1)

			If Not .Margin.IsEmpty Then
				outRectM = .Margin.ToRectF(.Size)
				g.TranslateTransform(-outRectM.Left, -outRectM.Top)
				g.ResetClip()
			End If
			Dim pLoc As PointF = outRect.Location
			Dim pSize As SizeF = outRect.Size
			Dim shrinkStep As SizeF = SizeF.Add(spaceSize, spaceSize)
			Dim fnt As Font = System.Windows.Forms.Control.DefaultFont
			' Shifts labels slightly right and up by half a font height, measured in the current
			' page unit.
			Dim LabelOffset As New SizeF(spaceSize.Width / 4, -fnt.GetHeight(g) / 2)
			' Each pass insets by 0.1 per side and shrinks by 0.2, so a 5 × 1.5 box gets heights
			' 1.5, 1.3, 1.1 and so on, stopping once width or height is no longer above 0.1.
			While pSize.Width > spaceSize.Width And pSize.Height > spaceSize.Height
				sThis = pLoc.X.ToString("0.#")

				g.DrawRectangle(GridPen, pLoc.X, pLoc.Y, pSize.Width, pSize.Height)
				g.DrawString(sThis, fnt, System.Drawing.Brushes.Black, PointF.Add(pLoc, LabelOffset))
				pLoc = PointF.Add(pLoc, spaceSize)
				pSize = SizeF.Subtract(pSize, shrinkStep)
			End While

			GridPen.Color = Color.Red
			GridPen.DashStyle = Drawing2D.DashStyle.Solid

			sThis = Me.outType.ToString & " margin"
			g.DrawRectangle(GridPen, outRectM.X, outRectM.Y, outRectM.Width, outRectM.Height)
			g.DrawString(sThis, fnt, System.Drawing.Brushes.Red, PointF.Add(outRectM.Location, LabelOffset))

			If Not .Margin.IsEmpty Then
				g.Clip = clipOld
				g.TranslateTransform(outRectM.Left, outRectM.Top)
			End If
			GridPen.Dispose()

		End With
	End Sub
	''' <summary>
	''' Copies only background, size, margin and render unit, through the public setters, so the
	''' target may raise BackColorChanged and Changed; location, rotate/flip, scaling and name are
	''' not copied.
	''' </summary>
	Protected Sub Clone_fill(ByRef objOutRoot As outRoot)
		With objOutRoot
			.BackColor = moutProps.bkgColor
			.Size = moutProps.Size
			.Margin = moutProps.Margin.Clone
			.render_Unit = moutProps.render_Unit
		End With
	End Sub
	''' <summary>
	''' Changed is raised only from here, and only while flgEvents is True.
	''' </summary>
	Public Overridable Sub OnChanged()
		If mflgEvents Then
			RaiseEvent Changed(Me, New EventArgs)
		End If
	End Sub
	''' <summary>
	''' Falls back to the type name, such as 'card', while no name is set.
	''' </summary>
	Public Overrides Function ToString() As String
		With moutProps
			If name = String.Empty Then
				Return Me.moutProps.outType.ToString
			Else
				Return Me.moutProps.name
			End If
		End With
	End Function

	Public Sub State_Reset()
		' Any key the prepared document lacks falls back to the defaults in State_Load, which also
		' raises Changed.
		Me.State_Load(State.xml_xDocPrep)
	End Sub
	''' <summary>
	''' The source saves under its own State_Node and State_keyPrefix and this object loads under
	''' its own, so the copy depends on both sharing the same node and prefix, as two cards with
	''' default prefixes do.
	''' </summary>
	Public Sub State_Load(ByVal objOutRoot As outRoot)
		Dim xDoc As Xml.XmlDocument = State.xml_xDocPrep
		objOutRoot.State_Save(xDoc)
		Me.State_Load(xDoc)
	End Sub
	Public Sub State_Load(ByVal xDoc As Xml.XmlDocument) Implements State.IState.State_Load
		Me.State_Load(xDoc, State_Node, State_keyPrefix)
	End Sub
	''' <summary>
	''' Values are written to the props object directly, so one Changed is raised at the end;
	''' BackColorChanged is raised only if the loaded color differs from the old one.
	''' </summary>
	Public Overridable Sub State_Load(ByVal xDoc As Xml.XmlDocument, _
								ByVal sNode As String, _
								ByVal keyPrefix As String) Implements State.IState.State_Load

		Dim oldBkgColor As Color

		With Me.moutProps
			oldBkgColor = .bkgColor
			State.xml_LoadProp(.bkgColor, Color.Empty, keyPrefix & "bkgColor", sNode, xDoc)

			If Not oldBkgColor.Equals(.bkgColor) Then
				RaiseEvent BackColorChanged(Me, New EventArgs)
			End If

			' Missing keys fall back to an empty location, size and margin, and to a scaling of 1.
			State.xml_LoadProp(.Loc, PointF.Empty, keyPrefix & "loc", sNode, xDoc)
			State.xml_LoadProp(.Size, SizeF.Empty, keyPrefix & "size", sNode, xDoc)
			State.xml_LoadProp(.Margin, out_Margin.Empty, keyPrefix & "margin", sNode, xDoc)

			State.xml_LoadProp(.render_Scaling, 1.0!, keyPrefix & "render_scaling", sNode, xDoc)
			.RotateFlip = CType(State.xml_GetProp(xDoc, sNode, keyPrefix & "rotateflip", RotateFlipType.RotateNoneFlipNone), RotateFlipType)
			' A missing render_unit falls back to Pixel, as the constructor sets.
			.render_Unit = CType(State.xml_GetProp(xDoc, sNode, keyPrefix & "render_unit", GraphicsUnit.Pixel), GraphicsUnit)

		End With
		Me.OnChanged()

	End Sub
	Public Sub State_Save(ByVal xDoc As Xml.XmlDocument) Implements State.IState.State_Save
		Me.State_Save(xDoc, State_Node, State_keyPrefix)
	End Sub
	Public Overridable Sub State_Save(ByVal xDoc As Xml.XmlDocument, _
								ByVal sNode As String, _
								ByVal keyPrefix As String) Implements State.IState.State_Save

		State.xml_SetProp(xDoc, sNode, keyPrefix & "bkgColor", Me.moutProps.bkgColor)
		State.xml_SetProp(xDoc, sNode, keyPrefix & "loc", Me.moutProps.Loc)
		State.xml_SetProp(xDoc, sNode, keyPrefix & "size", Me.moutProps.Size)
		State.xml_SetProp(xDoc, sNode, keyPrefix & "margin", Me.moutProps.Margin)
		' Enums are stored as integers, which State_Load turns back with CType.
		State.xml_SetProp(xDoc, sNode, keyPrefix & "rotateflip", CInt(Me.moutProps.RotateFlip))
		State.xml_SetProp(xDoc, sNode, keyPrefix & "render_scaling", Me.moutProps.render_Scaling)
		State.xml_SetProp(xDoc, sNode, keyPrefix & "render_unit", CInt(Me.moutProps.render_Unit))

	End Sub

	''' <summary>
	''' Changing node or prefix changes where the one-argument State_Load and State_Save read and
	''' write.
	''' </summary>
	Public Property State_Node() As String Implements State.IState.State_Node
		Get
			Return Me.moutProps.stateNode
		End Get
		Set(ByVal Value As String)
			Me.moutProps.stateNode = Value
		End Set
	End Property
	Public Property State_keyPrefix() As String Implements State.IState.State_keyPrefix
		Get
			Return Me.moutProps.statePrefix
		End Get
		Set(ByVal Value As String)
			Me.moutProps.statePrefix = Value
		End Set
	End Property
End Class
