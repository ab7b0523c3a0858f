' Keeps one cursor position for a stereo view held by a View3D, stored as fractions of a single
' view so that the left and right images each get the icon at the matching spot. Loc3D turns a
' control pixel into those fractions by finding which of View_Rect's left or right rectangles
' holds it, and Loc2D turns fractions back into a pixel inside a chosen rectangle. Setting
' Location or Location_Frac3D goes through Cursor_MoveTo. When Visible is on, Cursor_MoveTo
' repaints the View3D buffer onto its control, which erases the old icons, and then draws the icon
' twice. The View3D given to the constructor supplies the view size, view type, buffer bitmap and
' control for every call.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports PresData.a_EVBEVELType

Public Class StereoCursor

	'------------------------------------------------------------------------------

	Private Enum Type_CursorTwin
		mono
		twin_Hor
		twin_HorReversed
		twin_Vert
		twin_VertFlipped
	End Enum
	''' <summary>
	''' State of the cursor: its fractional position, the last pixel spots of its two icons, and
	''' whether it is drawn.
	''' </summary>
	Private Structure Bitmap3DProps
		Dim TwinType As Type_CursorTwin
		Dim Location3D As PointF
		Dim loc_Left As Point
		Dim loc_Right As Point
		Dim flgVisible As Boolean
	End Structure

	'------------------------------------------------------------------------------

	Private mudtProps As Bitmap3DProps
	Private mCursorIcon As Icon
	Private mbmBuffL, mbmBuffR As Bitmap

	Private mV3D As View3D

	Public Sub New(ByVal v3D As View3D)
		mV3D = v3D
		' The Icon(Type, String) constructor reads "Cursor.ico" from the resources embedded beside
		' this type.
		mCursorIcon = New Icon(Me.GetType, "Cursor.ico")
		' These two buffers are the size of the icon, one for each eye.
		mbmBuffL = New Bitmap(mCursorIcon.Width, mCursorIcon.Height)
		mbmBuffR = New Bitmap(mCursorIcon.Width, mCursorIcon.Height)
	End Sub
	'------------------------------------------------------------------------------
	Private Function CursorFromView(ByVal view As ViewTypes) As Type_CursorTwin
		' Parallel and CrossEye give a horizontal pair and PenginL or PenginR give a reversed
		' horizontal pair. Any other view type gives a single cursor.
		Select Case view
			Case ViewTypes.Parallel, ViewTypes.CrossEye
				Return Type_CursorTwin.twin_Hor
			Case ViewTypes.PenginL, ViewTypes.PenginR
				Return Type_CursorTwin.twin_HorReversed
			Case Else
				Return Type_CursorTwin.mono
		End Select
	End Function
	'------------------------------------------------------------------------------
	Public Function Loc3D(ByVal loc As Point) As PointF
		' Uses the current size and view type of the View3D.
		Return Loc3D(loc, mV3D.View_Size, mV3D.ViewType)
	End Function
	Public Function Loc3D(ByVal loc As Point, ByVal ViewSize As Size, ByVal ViewType As ViewTypes) As PointF
		Dim rect As Rectangle
		rect = New Rectangle(New Point(0, 0), ViewSize)
		' A point outside the whole view returns (0, 0).
		If Not rect.Contains(loc) Then
			Return New PointF
		End If

		With Loc3D
			' The left view is tried first, then the right. A point in neither, such as one in the
			' gap between them, returns (0, 0).
			rect = View_Rect(ViewSize, ViewType, ViewLeftOrRight.Left)
			If Not rect.Contains(loc) Then
				rect = View_Rect(ViewSize, ViewType, ViewLeftOrRight.Right)
			End If
			If rect.Contains(loc) Then
				' For example, with the right rectangle at (400, 0) and 300 x 250 in size, the
				' pixel (475, 125) gives X = 75 / 300 = 0.25 and Y = 125 / 250 = 0.5.
				.X = CSng((loc.X - rect.X) / rect.Width)
				.Y = CSng((loc.Y - rect.Y) / rect.Height)
				Return New PointF(.X, .Y)
			End If
		End With
	End Function
	Public Function Loc2D(ByVal loc3D As PointF, ByVal LeftOrRight As ViewLeftOrRight, ByVal ViewSize As Size, ByVal ViewType As ViewTypes) As Point
		Dim rect As Rectangle
		rect = View_Rect(ViewSize, ViewType, LeftOrRight)

		Loc2D = rect.Location
		With Loc2D
			' This is the inverse of Loc3D. For example, 0.25 in a left rectangle at x 50 and 300
			' wide gives 50 + 75 = 125. CInt rounds half values to even.
			.X += CInt(loc3D.X * rect.Width)
			.Y += CInt(loc3D.Y * rect.Height)
		End With

		Return Loc2D
	End Function

	Private ReadOnly Property Cursor_BufferBM(ByVal LeftOrRight As ViewLeftOrRight) As Bitmap
		Get
			Return Nothing
		End Get
	End Property
	Private Sub Cursor_Hide(ByVal gDest As Graphics)
		gDest.DrawImageUnscaled(mbmBuffL, mudtProps.loc_Left)
		gDest.DrawImageUnscaled(mbmBuffR, mudtProps.loc_Right)
	End Sub
	Private Sub Cursor_MoveTo(ByVal loc3D As PointF)
		' An unchanged position neither repaints nor redraws.
		If loc3D.Equals(mudtProps.Location3D) Then
			Return
		End If

		If mudtProps.flgVisible Then
			Dim ViewSize As Size
			Dim ViewType As ViewTypes
			Dim loc As Point
			Dim g As Graphics
			Dim bm As Bitmap

			ViewSize = mV3D.View_Size
			ViewType = mV3D.ViewType

			g = mV3D.objViewCtrl.CreateGraphics

			bm = mV3D.bmBuffer
			' The whole view buffer is painted over the control, which removes the icons drawn at
			' the last position.
			g.DrawImageUnscaled(bm, 0, 0)

			loc = Loc2D(loc3D, ViewLeftOrRight.Left, ViewSize, ViewType)
			g.DrawIcon(mCursorIcon, loc.X, loc.Y)
			' The pixel spots are kept for Cursor_Hide, which paints the two buffers back at them.
			mudtProps.loc_Left = loc
			loc = Loc2D(loc3D, ViewLeftOrRight.Right, ViewSize, ViewType)
			g.DrawIcon(mCursorIcon, loc.X, loc.Y)
			mudtProps.loc_Right = loc

			g.Dispose()
		End If

		' The position is stored even while hidden. Setting Visible only changes the flag, so
		' icons appear at the next move to a different position.
		mudtProps.Location3D = loc3D

	End Sub
	Public Property Visible() As Boolean
		Get
			Return mudtProps.flgVisible
		End Get
		Set(ByVal Value As Boolean)
			If mudtProps.flgVisible = Value Then Return

			mudtProps.flgVisible = Value
		End Set
	End Property
	Public Property Location_Frac3D() As PointF
		Get
			Return mudtProps.Location3D
		End Get
		Set(ByVal locSet As PointF)
			Cursor_MoveTo(locSet)
		End Set
	End Property

	Public WriteOnly Property Location() As Point
		Set(ByVal Value As Point)
			Location_Frac3D = Loc3D(Value)
		End Set
	End Property

End Class
